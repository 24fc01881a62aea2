' Drives the main window's startup, its menu and toolbar commands, CSV data logging, and a single
' measurement-clear command to the instrument. At load the form can run three setup wizards in a
' fixed order and then shows connection state and operating mode. Clicking Start/Stop Datalog
' flips DatalogInProcessing by reading the menu text, then DatalogProcess either creates a new
' timestamped file and starts myDatalogTimer, or stops the timer. Each timer tick writes one CSV
' row from DataCollection, but only when NewDatalogDataAvailable is set, and then clears that
' flag. The datalog routines share the stream field sw, DatalogFileFullPath and Time, and read
' Time right after calling StampClock.
Imports System
Imports System.IO
Imports System.Threading
Imports NationalInstruments.VisaNS

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

#Region " MEMBERS "

#End Region ' MEMBERS

#Region " FORMLOAD "
    ''' <summary>
    ''' Startup quick start: the three wizards are shown modally on their default instances, so each
    ''' one closes before the next opens, always in the order communication, input, parameter.
    ''' </summary>
    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ToolsMenu.Enabled = True

        ' Only English and ChineseSimplified set a menu check and offer the quick start. Any other
        ' value skips both.
        Select Case MainForm.ChosenLanguage
            Case Language.English
                EnglishToolStripMenuItem.Checked = True
                ChineseSimplifiedToolStripMenuItem.Checked = False
                ' Button1 (Yes) is the default, so Enter starts the wizards; No leaves the Select
                ' and skips all three.
                If MessageBox.Show("Run quick start?", "PM1000+ Software", _
                                       MessageBoxButtons.YesNo, _
                                       MessageBoxIcon.Question, _
                                       MessageBoxDefaultButton.Button1) _
                                       = Windows.Forms.DialogResult.No Then
                    Exit Select
                Else
                    form_CommunicationWizard.ShowDialog()
                    form_InputWizard.ShowDialog()
                    form_ParameterWizard.ShowDialog()
                End If
            Case Language.ChineseSimplified
                EnglishToolStripMenuItem.Checked = False
                ChineseSimplifiedToolStripMenuItem.Checked = True

                If MessageBox.Show("运行快速设置向导吗?     ", "PM1000+ 软件", _
                                       MessageBoxButtons.YesNo, _
                                       MessageBoxIcon.Question, _
                                       MessageBoxDefaultButton.Button1) _
                                       = Windows.Forms.DialogResult.No Then
                    Exit Select
                Else
                    form_CommunicationWizard.ShowDialog()
                    form_InputWizard.ShowDialog()
                    form_ParameterWizard.ShowDialog()
                End If
        End Select

        ' Only Connected and NotConnected update the status label; any other value leaves the
        ' designer's text and image in place.
        If MainForm.ConnectStatus = Connect_Status.Connected Then
            ToolStripStatusLabel_ConnectState.Text = "Connection state: [Connected]"
            ToolStripStatusLabel_ConnectState.Image = My.Resources.status_ok
        ElseIf MainForm.ConnectStatus = Connect_Status.NotConnected Then
            ToolStripStatusLabel_ConnectState.Text = "Connection state: [NotConnected]"
            ToolStripStatusLabel_ConnectState.Image = My.Resources.info1
        End If

        ' These checks are independent and each sets the whole title, so a mode not listed here
        ' keeps the designer's title.
        If MainForm.OperatingMode = Operating_Mode.Normal Then
            Me.Text = "PM1000+ Software - Operating Mode: [Normal]"
        End If

        If MainForm.OperatingMode = Operating_Mode.Ballast Then
            Me.Text = "PM1000+ Software - Operating Mode: [Ballast]"
        End If

        If MainForm.OperatingMode = Operating_Mode.Inrush Then
            Me.Text = "PM1000+ Software - Operating Mode: [Inrush]"
        End If

        If MainForm.OperatingMode = Operating_Mode.Standby Then
            Me.Text = "PM1000+ Software - Operating Mode: [Standby]"
        End If

        If MainForm.OperatingMode = Operating_Mode.Integrator Then
            Me.Text = "PM1000+ Software - Operating Mode: [Integrator]"
        End If

    End Sub
#End Region ' FORMLOAD

#Region " TOOLS MENU "
    Private Sub CommunicationWizardToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles CommunicationWizardToolStripMenuItem.Click, ToolStripButton_CommunicationWizard.Click
        ' DoEvents lets pending UI messages run before the modal dialog blocks. A new instance is
        ' made on every click, so the wizard opens fresh rather than reusing the default instance
        ' shown at load.
        Application.DoEvents()
        myform_CommunicationWizard = New form_CommunicationWizard
        myform_CommunicationWizard.StartPosition = FormStartPosition.CenterParent
        myform_CommunicationWizard.ShowDialog()
    End Sub

    Private Sub InputWizardToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles InputWizardToolStripMenuItem.Click, ToolStripButton_InputWizard.Click
        Application.DoEvents()
        myform_InputWizard = New form_InputWizard
        myform_InputWizard.StartPosition = FormStartPosition.CenterParent
        myform_InputWizard.ShowDialog()
    End Sub

    Private Sub ParameterWizardToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles ParameterWizardToolStripMenuItem.Click, ToolStripButton_ParameterWizard.Click
        Application.DoEvents()
        myform_ParameterWizard = New form_ParameterWizard
        myform_ParameterWizard.StartPosition = FormStartPosition.CenterParent
        myform_ParameterWizard.ShowDialog()
    End Sub

    Private Sub DatalogToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles DatalogToolStripMenuItem.Click
        Application.DoEvents()
        myform_DataLogSetup = New form_DataLogSetup
        myform_DataLogSetup.StartPosition = FormStartPosition.CenterParent
        myform_DataLogSetup.ShowDialog()

    End Sub

#End Region ' TOOLS MENU

#Region " RUN MENU "

    ''' <summary>
    ''' Run, Start and Stop all share this one handler; whichever is clicked, RunStatusChanged alone
    ''' decides what follows.
    ''' </summary>
    Private Sub RunToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles RunToolStripMenuItem.Click, ToolStripButton_Run.Click, ToolStripButton_Stop.Click

        RunStatusChanged()

    End Sub

    Private Sub StartDatalogToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles StartDatalogToolStripMenuItem.Click, ToolStripButton_StartDatalog.Click

        ' Any language other than English and ChineseSimplified leaves the state as it is, but
        ' DatalogProcess still runs with the current flag.
        Select Case MainForm.ChosenLanguage
            Case Language.English
                ' The menu text is the only record of the toggle state, so it must match these
                ' literals exactly; text matching neither case changes nothing.
                Select Case StartDatalogToolStripMenuItem.Text
                    Case "&Start Datalog"
                        StartDatalogToolStripMenuItem.Text = "&Stop Datalog"
                        DatalogInProcessing = True
                        StartDatalogToolStripMenuItem.Image = My.Resources.PauseRecorderHS
                        ToolStripButton_StartDatalog.Image = My.Resources.PauseRecorderHS
                        ToolStripButton_StartDatalog.ToolTipText = "Stop Datalog"
                    Case "&Stop Datalog"
                        StartDatalogToolStripMenuItem.Text = "&Start Datalog"
                        DatalogInProcessing = False
                        StartDatalogToolStripMenuItem.Image = My.Resources.RecordHS
                        ToolStripButton_StartDatalog.Image = My.Resources.RecordHS
                        ToolStripButton_StartDatalog.ToolTipText = "Start Datalog"

                End Select
            Case Language.ChineseSimplified
                Select Case StartDatalogToolStripMenuItem.Text
                    Case "开始保存数据"
                        StartDatalogToolStripMenuItem.Text = "结束保存数据"
                        DatalogInProcessing = True
                        StartDatalogToolStripMenuItem.Image = My.Resources.PauseRecorderHS
                        ToolStripButton_StartDatalog.Image = My.Resources.PauseRecorderHS
                        ToolStripButton_StartDatalog.ToolTipText = "Stop Datalog"
                    Case "结束保存数据"
                        StartDatalogToolStripMenuItem.Text = "开始保存数据"
                        DatalogInProcessing = False
                        StartDatalogToolStripMenuItem.Image = My.Resources.RecordHS
                        ToolStripButton_StartDatalog.Image = My.Resources.RecordHS
                        ToolStripButton_StartDatalog.ToolTipText = "Start Datalog"
                End Select
        End Select


        ' Runs on every click, so Start always creates a new file and Stop always stops the timer.
        DatalogProcess(DatalogInProcessing)

    End Sub

#End Region ' RUN MENU

#Region " WINDOW MENU "
    Private Sub ResetToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResetToolStripMenuItem.Click
        LayoutMdi(MdiLayout.Cascade)
    End Sub

#End Region ' WINDOW MENU

#Region " DATALOG "
    ''' <summary>
    ''' True creates the log file and starts periodic logging; False stops the timer and leaves the
    ''' file as written, so the next start opens a new file.
    ''' </summary>
    Public Sub DatalogProcess(ByVal _datalog_in_processing As Boolean)
        Select Case _datalog_in_processing
            Case True
                StampClock()
                ' The name is "<Today>-<Time>-<last five of serial>.csv", e.g. serial "AB12345678"
                ' gives "...-45678.csv"; because Time is read after StampClock, two starts with
                ' the same stamped time and serial reuse the name.
                DatalogFileName = getFileName(Today, Time, PM1000plusInfo.SerialNumber)
                CreateDirectory(DatalogFileLocation)
                ' Joined without a separator, so DatalogFileLocation is expected to end with a
                ' path separator.
                DatalogFileFullPath = DatalogFileLocation & DatalogFileName
                CreateDatalogFile(DatalogFileFullPath)

                ' DatalogTimeSlice is in seconds and Interval in milliseconds: a slice of 5 gives
                ' 5000 ms between rows.
                myDatalogTimer.Interval = DatalogTimeSlice * 1000
                myDatalogTimer.Start()

                Exit Sub
            Case False
                myDatalogTimer.Stop()
                DatalogInProcessing = False
                Exit Sub
        End Select
    End Sub
    ''' <summary>
    ''' Writes one row per tick, only when fresh data is flagged and DataCollection has items; a
    ''' tick without new data writes nothing, so rows can be further apart than the interval.
    ''' </summary>
    Private Sub myDatalogTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles myDatalogTimer.Tick
        Try
            Dim DataItem As Data
            If NewDatalogDataAvailable = True Then
                If DataCollection.Count <> 0 Then
                    StampClock()
                    ' The row starts with the time in quotes, with dashes turned into colons; it
                    ' has no line end until the empty WriteLine below closes the row.
                    File.AppendAllText(DatalogFileFullPath, """" & Time.Replace("-", ":") & """")
                    For Each DataItem In DataCollection
                        ' Each item adds three quoted fields: Type, Value and Element. A
                        ' non-numeric value is written as "---" so the columns stay aligned.
                        If Not IsNumeric(DataItem.Value) Then
                            File.AppendAllText(DatalogFileFullPath, ",""" & DataItem.Type & """,""" & "---" & """,""" & DataItem.Element & """")
                        ElseIf IsNumeric(DataItem.Value) Then
                            ' Formats to at most three decimals with no grouping: 12.34567 becomes
                            ' "12.346", 0.0004 becomes "0". The formatted text is assigned back to
                            ' DataItem.Value before it is written.
                            DataItem.Value = Format(Double.Parse(DataItem.Value), "##0.###")
                            File.AppendAllText(DatalogFileFullPath, ",""" & DataItem.Type & """,""" & DataItem.Value & """,""" & DataItem.Element & """")
                        End If
                    Next

                    sw = File.AppendText(DatalogFileFullPath)
                    sw.WriteLine("")
                    sw.Flush()
                    sw.Close()
                End If
            End If
            ' Cleared after every tick so the same reading is not logged twice; the producer of
            ' DataCollection has to set it again.
            NewDatalogDataAvailable = False
        Catch ex As Exception
            ' PerformClick goes back through the Start/Stop handler, which sees the "Stop" text,
            ' flips it back and calls DatalogProcess(False), stopping the timer a second time.
            myDatalogTimer.Stop()
            DatalogInProcessing = False
            ' Datalog stops: the menu and button go back to Start Datalog and the error is shown.
            StartDatalogToolStripMenuItem.PerformClick()
            MessageBox.Show(ex.Message, "myDatalogTimer_Tick Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' A header is written only when the file does not exist yet: a Time line, a Date line and, if
    ''' data is waiting, a column row. After that the first data row is appended in the same format
    ''' the timer uses.
    ''' </summary>
    Private Sub CreateDatalogFile(ByVal filepath As String)

        If File.Exists(filepath) = False Then
            sw = File.CreateText(filepath)
            sw.WriteLine("""Time: """ & ",""" & Time.Replace("-", ":") & """")
            sw.WriteLine("""Date: """ & ",""" & Today & """")
            sw.Flush()
            sw.Close()
            ' The column row depends on data being ready at this moment; without it the file holds
            ' only the Time and Date lines.
            If NewDatalogDataAvailable = True Then
                If DataCollection.Count <> 0 Then
                    ' The appends use DatalogFileFullPath, which DatalogProcess sets to this same
                    ' path just before the call.
                    File.AppendAllText(DatalogFileFullPath, """Time""")
                    ' Adds one Type/Value/Element group per item; with two items the header is
                    ' "Time","Type","Value","Element","Type","Value","Element".
                    For i = 1 To DataCollection.Count Step 1
                        File.AppendAllText(DatalogFileFullPath, ",""Type"",""Value"",""Element""")
                    Next
                    sw = File.AppendText(DatalogFileFullPath)
                    sw.WriteLine("")
                    sw.Flush()
                    sw.Close()
                End If
            End If
        End If
        ' Writes the first data row immediately, so the file has a reading before the first timer
        ' tick; it clears NewDatalogDataAvailable just as a tick does.
        Try
            Dim DataItem As Data
            If NewDatalogDataAvailable = True Then
                If DataCollection.Count <> 0 Then
                    File.AppendAllText(DatalogFileFullPath, """" & Time.Replace("-", ":") & """")
                    For Each DataItem In DataCollection
                        If Not IsNumeric(DataItem.Value) Then
                            File.AppendAllText(DatalogFileFullPath, ",""" & DataItem.Type & """,""" & "---" & """,""" & DataItem.Element & """")
                        ElseIf IsNumeric(DataItem.Value) Then
                            DataItem.Value = Format(Double.Parse(DataItem.Value), "##0.###")
                            File.AppendAllText(DatalogFileFullPath, ",""" & DataItem.Type & """,""" & DataItem.Value & """,""" & DataItem.Element & """")
                        End If
                    Next
                    sw = File.AppendText(DatalogFileFullPath)
                    sw.WriteLine("")
                    sw.Flush()
                    sw.Close()
                End If
            End If
            NewDatalogDataAvailable = False
        Catch ex As Exception
            myDatalogTimer.Stop()
            DatalogInProcessing = False
        End Try
    End Sub
    ''' <summary>
    ''' Errors are shown in a message box and not passed on, so the caller keeps going and tries to
    ''' create the file anyway.
    ''' </summary>
    Private Sub CreateDirectory(ByVal dirpath As String)
        Try
            If Directory.Exists(dirpath) Then Exit Sub
            Directory.CreateDirectory(dirpath)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    Private Function getFileName(ByVal _date As String, ByVal _time As String, ByVal uutserialno As String) As String
        Return _date & "-" & _time & "-" & GetLastFiveUUTSerialNo(uutserialno) & ".csv"
    End Function
    ''' <summary>
    ''' Returns the last five characters of the serial, e.g. "AB12345678" gives "45678". A serial
    ''' shorter than five characters gives the fixed "0000x".
    ''' </summary>
    Private Function GetLastFiveUUTSerialNo(ByVal uutserialno As String) As String
        Dim uutserialnofiveno As String = Nothing
        Dim uutserialnolength As Integer = uutserialno.Length
        If uutserialnolength >= 5 Then
            uutserialnofiveno = uutserialno.Substring(uutserialnolength - 5)
        Else : uutserialnofiveno = "0000x"
        End If
        Return uutserialnofiveno
    End Function
#End Region ' DATALOG

#Region " MEASURE PROCESS "

    ''' <summary>
    ''' Sends the clear command once through a session opened just for this call. A serial resource,
    ''' whose name contains "ASRL", gets a line-feed terminator added.
    ''' </summary>
    Public Sub ClearMeasurement()
        Dim command As String = Nothing
        command = ":SEL:CLR"
        command = command.ToUpper
        If ResourceName.Contains("ASRL") Then
            command &= vbLf
        End If
        Try
            ' The session is closed on both success and failure, and the exception is passed on to
            ' the caller.
            OpenSession(ResourceName)
            mbSession.Write(command)
            CloseSession()
        Catch ex As Exception
            CloseSession()
            Throw ex
        End Try
    End Sub

#End Region ' MEASURE PROCESS

End Class
