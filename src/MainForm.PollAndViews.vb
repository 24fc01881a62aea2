' Polls a measuring instrument on each timer tick and turns its two comma-separated replies into
' Data items in DataCollection: one reply lists item types, the other lists the matching values.
' Each successful tick then raises the New...Available flags that mark fresh readings. The other
' handlers drive the MDI window: they open or close view child forms from checkable menu items,
' print a captured form image through myPrintDocument, rebuild the whole form for a new UI
' culture, export DataCollection to a CSV file and start or stop the instrument's integrator.
' Instrument traffic goes through OpenSession, mbSession and CloseSession with ResourceName. The
' timer's error path and the integrator handler treat a menu item's current caption, in the chosen
' language, as the state that decides what to do next.
Imports System.Globalization
Imports System.Threading
Imports System.IO

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' A tick does work only when a resource name is set and at least one of the five measurement
    ''' index lists has entries; otherwise it returns without touching the instrument. Any exception
    ''' raised while querying reaches the outer Catch, which may stop the run.
    ''' </summary>
    Private Sub myTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles myTimer.Tick
        '----------------------------------------------------------------------------------------------------------------------
        Try
            ' VB's And and Or evaluate both operands, so every Count here is read even when
            ' ResourceName is empty.
            Dim bConnection As Boolean = (ResourceName <> "") And (MeasurementIndices.Count <> 0 Or MeasurementIndices_BallastMode.Count <> 0 Or MeasurementIndices_InrushMode.Count <> 0 Or MeasurementIndices_IntegratorMode.Count <> 0 Or MeasurementIndices_StandbyMode.Count <> 0)
            If bConnection Then

                ' ########## get Data from PM1000+ ##########
                Dim aryTypes() As String = {""}
                Dim aryValues() As String = {""}
                Try
                    ' CloseSession runs before OpenSession, so each query starts on a newly opened
                    ' session.
                    CloseSession()
                    OpenSession(ResourceName)
                    ' The reply to this query is split into aryTypes, so it fixes how many Data
                    ' items this tick builds.
                    Dim comm As String = ":FRF?"
                    comm = comm.ToUpper
                    ' Resource names containing ASRL are VISA serial ports; only for those is a
                    ' line feed, Chr(10), appended as the command terminator.
                    If ResourceName.Contains("ASRL") Then
                        comm += Chr(10)
                    End If

                    Dim str As String = mbSession.Query(comm)

                    ' VB strings have no escape sequences, so the check below compares against the
                    ' two-character text backslash-n and removes exactly two characters: "V1,A1\n"
                    ' becomes "V1,A1".
                    str = InsertCommonEscapeSequences(str)
                    If str.EndsWith("\n") Then str = str.Remove(str.Length - 2)

                    ' Splitting always yields at least one element; an empty reply gives a single
                    ' empty string.
                    aryTypes = str.Split(",")

                    ' #######################################################################################################
                    CloseSession()
                    OpenSession(ResourceName)
                    ' This reply becomes aryValues, and element z of it is paired with element z
                    ' of aryTypes. Both lists must therefore use the same order, and the values
                    ' list must be at least as long as the types list.
                    comm = ":FRD?"
                    comm = comm.ToUpper
                    If ResourceName.Contains("ASRL") Then
                        comm += Chr(10)
                    End If

                    str = mbSession.Query(comm)
                    ' The session is closed straight after the second query, so none stays open
                    ' between ticks.
                    CloseSession()

                    str = InsertCommonEscapeSequences(str)

                    If str.EndsWith("\n") Then str = str.Remove(str.Length - 2)

                    aryValues = str.Split(",")

                Catch ex As Exception
                    'show detail error info
                    CloseSession()
                    ' Closing here before rethrowing means the outer Catch starts with no open
                    ' session.
                    Throw ex
                End Try

                ' DataCollection is emptied and refilled on every successful tick, so it holds
                ' only the latest set of readings, one item per entry in aryTypes.
                DataCollection.Clear()
                Dim z As Integer = 0
                For z = 0 To aryTypes.Length - 1
                    ' A fresh Data object is built for each index before it is added to the
                    ' collection.
                    myData = New Data

                    myData.Type = aryTypes.GetValue(z)
                    myData.Value = aryValues.GetValue(z)

                    ' GetElement gets the item with Type and Value already set, and its return
                    ' value is what gets stored.
                    myData = GetElement(myData)

                    DataCollection.Add(myData)
                Next

                Dim bNewData As Boolean = aryTypes.Length <> 0 And aryValues.Length <> 0
                If bNewData Then
                    ' These flags are raised here and not cleared anywhere in this file;
                    ' ExportResults reads NewDataAvailable.
                    NewDataAvailable = True

                    NewDatalogDataAvailable = True
                    NewFundDataAvailable = True
                    ' ##########
                    For Each d As Data In DataCollection
                        ' The harmonic flags rise only when the reading includes a V1m or A1m
                        ' item. For example, types "V,A,V1m" set them, while "V,A" leaves them as
                        ' they were.
                        If (d.Type = "V1m" Or d.Type = "A1m") Then
                            NewHarmDataAvailable = True
                            NewHarmGraphicDataAvailable = True
                        End If
                    Next d
                    ' ##########
                    Dim bTrendItems As Boolean = (TrendMeasurementItems IsNot Nothing) Or (TrendMeasurementItems_BallastMode IsNot Nothing) Or (TrendMeasurementItems_InrushMode IsNot Nothing) Or (TrendMeasurementItems_IntegratorMode IsNot Nothing) Or (TrendMeasurementItems_StandbyMode IsNot Nothing)
                    ' The trend flag rises when any of the five trend item lists exists, whether
                    ' or not it has entries.
                    If bTrendItems Then
                        NewTrendDataAvailable = True
                    End If
                End If
            End If
        Catch Exp As Exception
            ' What gets undone depends on the language and on the Run menu caption. With the stop
            ' caption showing, the run is shut down; with the run caption showing, nothing
            ' changes. In every case the message box below appears.
            Select Case ChosenLanguage
                Case MainForm.Language.English
                    Select Case Me.RunToolStripMenuItem.Text
                        Case "&Run"

                        Case "&Stop"
                            ' Shutting down the run means closing the session, restoring the Run
                            ' caption and icon, ending datalogging if it is active and stopping
                            ' the timer, in that order.
                            CloseSession()

                            Me.RunToolStripMenuItem.Text = "&Run"
                            Me.RunToolStripMenuItem.Image = My.Resources.PlayHS

                            ' The datalog is ended only while its menu shows the stop caption. The
                            ' flag is cleared first, so DatalogProcess receives False.
                            If Me.StartDatalogToolStripMenuItem.Text = "&Stop Datalog" Then
                                Me.StartDatalogToolStripMenuItem.Image = My.Resources.RecordHS
                                Me.ToolStripButton_StartDatalog.Image = My.Resources.RecordHS

                                Me.ToolStripButton_StartDatalog.ToolTipText = "Start Datalog"
                                Me.StartDatalogToolStripMenuItem.Text = "&Start Datalog"

                                DatalogInProcessing = False
                                DatalogProcess(DatalogInProcessing)
                            End If

                            Me.progressBarStrip.Visible = False
                            ' Only this branch stops the timer; while the run caption shows,
                            ' polling is left running.
                            myTimer.Stop()

                            ' The controls return to the idle layout: setup, the wizards and Run
                            ' are enabled, while Stop and the datalog controls are disabled.
                            Me.SetupToolStripMenuItem.Enabled = True
                            Me.StartDatalogToolStripMenuItem.Enabled = False
                            Me.ToolStripButton_CommunicationWizard.Enabled = True
                            Me.ToolStripButton_InputWizard.Enabled = True
                            Me.ToolStripButton_ParameterWizard.Enabled = True
                            Me.ToolStripButton_StartDatalog.Enabled = False
                            Me.ToolStripButton_Run.Enabled = True
                            Me.ToolStripButton_Stop.Enabled = False

                    End Select
                ' These are the same steps as the English branch, matched against the Chinese
                ' captions. A caption that matches neither case leaves everything as it is apart
                ' from the message box.
                Case MainForm.Language.ChineseSimplified
                    Select Case Me.RunToolStripMenuItem.Text
                        Case "运行"

                        Case "停止"
                            CloseSession()

                            Me.RunToolStripMenuItem.Text = "运行"
                            Me.RunToolStripMenuItem.Image = My.Resources.PlayHS

                            If Me.StartDatalogToolStripMenuItem.Text = "结束保存数据" Then
                                Me.StartDatalogToolStripMenuItem.Image = My.Resources.RecordHS
                                Me.ToolStripButton_StartDatalog.Image = My.Resources.RecordHS

                                Me.ToolStripButton_StartDatalog.ToolTipText = "开始保存数据"
                                Me.StartDatalogToolStripMenuItem.Text = "开始保存数据"

                                DatalogInProcessing = False
                                DatalogProcess(DatalogInProcessing)
                            End If

                            Me.progressBarStrip.Visible = False
                            myTimer.Stop()

                            Me.SetupToolStripMenuItem.Enabled = True
                            Me.StartDatalogToolStripMenuItem.Enabled = False
                            Me.ToolStripButton_CommunicationWizard.Enabled = True
                            Me.ToolStripButton_InputWizard.Enabled = True
                            Me.ToolStripButton_ParameterWizard.Enabled = True
                            Me.ToolStripButton_StartDatalog.Enabled = False
                            Me.ToolStripButton_Run.Enabled = True
                            Me.ToolStripButton_Stop.Enabled = False

                    End Select
            End Select

            ' The message is always shown in English, and Chr(13) & Chr(10) splits it across two
            ' lines.
            MessageBox.Show("Communication Interruption occurs" & Chr(13) & Chr(10) & " between PC and PM1000+!", "Communication Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ResultsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ResultsToolStripMenuItem.Click
        '-------------------------------------------------------------------------------------------------------------------------------
        ' Unchecked closes the view opened last, and checked always creates a new one.
        Select Case Me.ResultsToolStripMenuItem.Checked
            Case False
                ' The toolbar button is set to follow the menu item's Checked state as it stands
                ' when the click is handled.
                Me.ResultsToolStripButton.Checked = False
                myform_ViewResults.Close()
            Case True
                Me.ResultsToolStripButton.Checked = True
                '#######################################################################################################
                myform_ViewResults = New form_ViewResults
                ' Setting MdiParent makes the view a child of this form, so SetLocale finds it in
                ' MdiChildren. m_ChildFormNumber goes up once for every view opened.
                myform_ViewResults.MdiParent = Me
                m_ChildFormNumber += 1
                myform_ViewResults.StartPosition = FormStartPosition.WindowsDefaultLocation
                myform_ViewResults.Show()

        End Select
    End Sub

    ''' <summary>
    ''' This follows the same toggle as the results view, applied to the fundamental results form:
    ''' unchecked closes the stored form, and checked creates and shows a new child.
    ''' </summary>
    Private Sub FundamentalResultsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FundamentalResultsToolStripMenuItem.Click
        '-------------------------------------------------------------------------------------------------------------------------------
        Select Case Me.FundamentalResultsToolStripMenuItem.Checked
            Case False
                Me.FundamentalResultsToolStripButton.Checked = False
                myform_ViewFundamentalResults.Close()
            Case True
                Me.FundamentalResultsToolStripButton.Checked = True
                '#######################################################################################################
                myform_ViewFundamentalResults = New form_ViewFundamentalResults
                myform_ViewFundamentalResults.MdiParent = Me

                m_ChildFormNumber += 1
                myform_ViewFundamentalResults.StartPosition = FormStartPosition.WindowsDefaultLocation
                myform_ViewFundamentalResults.Show()

        End Select
    End Sub

    ''' <summary>
    ''' This follows the same toggle, bound to HarmonicTableToolStripMenuItem and keeping
    ''' HarmonicsTableToolStripButton in step.
    ''' </summary>
    Private Sub HarmonicsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HarmonicTableToolStripMenuItem.Click
        '-------------------------------------------------------------------------------------------------------------------------------
        Select Case Me.HarmonicTableToolStripMenuItem.Checked
            Case False
                Me.HarmonicsTableToolStripButton.Checked = False
                myform_ViewHarmonics.Close()
            Case True
                Me.HarmonicsTableToolStripButton.Checked = True
                '########################################################################################################
                myform_ViewHarmonics = New form_ViewHarmonicTable
                myform_ViewHarmonics.MdiParent = Me
                m_ChildFormNumber += 1
                myform_ViewHarmonics.StartPosition = FormStartPosition.WindowsDefaultLocation
                myform_ViewHarmonics.Show()

        End Select
    End Sub

    ''' <summary>
    ''' DoEvents processes queued window messages first, so pending repaints finish before the form
    ''' is printed. Only the form held in ChildFormActivated is printed, and nothing happens when it
    ''' is Nothing.
    ''' </summary>
    Private Sub PrintToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripButton.Click
        '-----------------------------------------------------------------------------------------------------------------
        System.Windows.Forms.Application.DoEvents()

        If ChildFormActivated IsNot Nothing Then
            PrintFormStuff.PrintForm(ChildFormActivated, True)
        End If
    End Sub

    Private Sub PrintToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripMenuItem.Click
        '-----------------------------------------------------------------------------------------------------------------
        System.Windows.Forms.Application.DoEvents()

        If ChildFormActivated IsNot Nothing Then
            ' The captured image goes into myPrintBitmap, which myPrintDocument_PrintPage draws.
            ' With no ChildFormActivated, whatever bitmap an earlier capture left, if any, is
            ' printed.
            myPrintBitmap = PrintFormStuff.GetFormImage(ChildFormActivated, True)
        End If

        ' The dialog offers no page range and shows a Help button. Print runs only on OK, and it
        ' raises PrintPage.
        myPrintDialog.AllowSomePages = False
        myPrintDialog.ShowHelp = True
        myPrintDialog.Document = myPrintDocument

        Dim myResult As DialogResult = myPrintDialog.ShowDialog()
        If myResult = Windows.Forms.DialogResult.OK Then
            myPrintDocument.Print()
        End If
    End Sub

    Private Sub PrintAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintAllToolStripMenuItem.Click
        '---------------------------------------------------------------------------------------------------------------
        System.Windows.Forms.Application.DoEvents()

        ' This captures the main form itself rather than one child, then uses the same dialog and
        ' print path.
        myPrintBitmap = PrintFormStuff.GetFormImage(Me, True)

        myPrintDialog.AllowSomePages = False
        myPrintDialog.ShowHelp = True
        myPrintDialog.Document = myPrintDocument

        Dim myResult As DialogResult = myPrintDialog.ShowDialog()
        If myResult = Windows.Forms.DialogResult.OK Then
            myPrintDocument.Print()
        End If
    End Sub

    ''' <summary>
    ''' Prints myPrintBitmap on a single page, and prints nothing when the bitmap is Nothing.
    ''' </summary>
    Private Sub myPrintDocument_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles myPrintDocument.PrintPage
        '-----------------------------------------------------------------------------------------------------------------------------------------
        If myPrintBitmap IsNot Nothing Then
            ' An image that fits inside the margins is centred. With margin X=100, width 650 and
            ' image width 450, X = 100 + (650 - 450) / 2 = 200. The "/" gives a Double that CInt
            ' rounds, so a margin width of 651 gives 100.5, which becomes 100 and leaves X at 200.
            If myPrintBitmap.Width <= e.MarginBounds.Width And myPrintBitmap.Height <= e.MarginBounds.Height Then
                Dim X As Integer = CInt(e.MarginBounds.X + (e.MarginBounds.Width - myPrintBitmap.Width) / 2)
                Dim Y As Integer = CInt(e.MarginBounds.Y + (e.MarginBounds.Height - myPrintBitmap.Height) / 2)
                e.Graphics.DrawImage(myPrintBitmap, X, Y)
                e.HasMorePages = False
            Else
                ' A larger image is drawn at full size from the page's top-left corner (0,0),
                ' ignoring the margins.
                e.Graphics.DrawImage(myPrintBitmap, 0, 0)
                e.HasMorePages = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' The saved language sets both thread cultures before InitializeComponent, so the designer
    ''' resources load in that culture. The stored text "Nothing" shows form_Language modally first;
    ''' any other stored value leaves the cultures and ChosenLanguage unchanged.
    ''' </summary>
    Public Sub New()
        '-------------------------
        MyBase.New()

        ' This call is required by the Windows Form Designer.
        '############################ retrieve the saved language  ############################################
        Dim myform_Language As New form_Language

        Select Case My.Settings.Language
            Case "English"
                Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
                Thread.CurrentThread.CurrentUICulture = New CultureInfo("en-US")
                ChosenLanguage = MainForm.Language.English
            Case "Chinese"
                Thread.CurrentThread.CurrentCulture = New CultureInfo("zh-CN")
                Thread.CurrentThread.CurrentUICulture = New CultureInfo("zh-CN")
                ChosenLanguage = MainForm.Language.ChineseSimplified
            Case "Nothing"
                myform_Language.ShowDialog()
        End Select
        '######################################################################
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The choice is stored in My.Settings and SetLocale then rebuilds the form. The Select
    ''' afterwards is what leaves the language items checked correctly, since the rebuild resets
    ''' Checked to designer values.
    ''' </summary>
    Private Sub EnglishToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EnglishToolStripMenuItem.Click
        '---------------------------------------------------------------------------------------------------------------------------------------
        My.Settings.Language = "English"

        ChosenLanguage = MainForm.Language.English
        EnglishToolStripMenuItem.Checked = True
        ChineseSimplifiedToolStripMenuItem.Checked = False
        SetLocale("en-US")

        Select Case ChosenLanguage
            Case Language.English
                EnglishToolStripMenuItem.Checked = True
                ChineseSimplifiedToolStripMenuItem.Checked = False
            Case Language.ChineseSimplified
                EnglishToolStripMenuItem.Checked = False
                ChineseSimplifiedToolStripMenuItem.Checked = True
        End Select
    End Sub

    ''' <summary>
    ''' This mirrors the English handler: the setting is stored as "Chinese", the form is rebuilt
    ''' for zh-CN, and the checks are applied again afterwards from ChosenLanguage.
    ''' </summary>
    Private Sub ChineseSimplifiedToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChineseSimplifiedToolStripMenuItem.Click
        '---------------------------------------------------------------------------------------------------------------------------------------------------------
        My.Settings.Language = "Chinese"

        ChosenLanguage = MainForm.Language.ChineseSimplified
        EnglishToolStripMenuItem.Checked = False
        ChineseSimplifiedToolStripMenuItem.Checked = True
        SetLocale("zh-CN")

        Select Case ChosenLanguage
            Case Language.English
                EnglishToolStripMenuItem.Checked = True
                ChineseSimplifiedToolStripMenuItem.Checked = False
            Case Language.ChineseSimplified
                EnglishToolStripMenuItem.Checked = False
                ChineseSimplifiedToolStripMenuItem.Checked = True
        End Select
    End Sub

    ''' <summary>
    ''' The Static flag keeps its value between calls, so a call arriving while a rebuild is under
    ''' way returns at once.
    ''' </summary>
    Private Sub SetLocale(ByVal locale_name As String)
        '-----------------------------------------
        Static in_setLocale As Boolean = False
        If in_setLocale Then Return
        in_setLocale = True

        ' Load the resources for this locale.
        Dim new_culture As New CultureInfo(locale_name)
        ' Both cultures are changed before InitializeComponent runs, so the rebuilt controls load
        ' the new locale's resources.
        Thread.CurrentThread.CurrentUICulture = new_culture
        Thread.CurrentThread.CurrentCulture = new_culture

        ' Disposing components and clearing Controls before InitializeComponent recreates every
        ' designer control. Any caption, Checked or Enabled state set at run time falls back to
        ' the designer value for the new culture. The view windows live in the MDI client that
        ' Controls.Clear removes, so they are closed first; their Disposed handlers uncheck their
        ' items and lower m_ChildFormNumber.
        For Each Child As Form In MdiChildren
            ' MdiChildren returns an array, so closing children inside the loop does not disturb
            ' the iteration.
            Child.Close()
        Next
        ' components is disposed only when the designer created it.
        If components IsNot Nothing Then components.Dispose()
        Controls.Clear()

        ' Reload the form.
        InitializeComponent()

        in_setLocale = False
    End Sub

    Private Sub ContentsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ContentsToolStripMenuItem.Click
        '----------------------------------------------------------------------------------------------------------------------------------------
        System.Windows.Forms.Application.DoEvents()
        ' The three help handlers open the same compiled HTML help file: this one opens the
        ' contents, the next opens the index (also from the toolbar help button), and the third
        ' opens the search tab.
        Help.ShowHelp(Me, "PM1000+ Software Help.chm")
    End Sub

    Private Sub IndexToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IndexToolStripMenuItem.Click, HelpToolStripButton.Click
        '-------------------------------------------------------------------------------------------------------------------------------------------
        System.Windows.Forms.Application.DoEvents()
        Help.ShowHelpIndex(Me, "PM1000+ Software Help.chm")
    End Sub

    Private Sub SearchToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SearchToolStripMenuItem.Click
        '--------------------------------------------------------------------------------------------------------------------------------------------
        System.Windows.Forms.Application.DoEvents()
        ' HelpNavigator.Find opens the help file's search tab, and the empty string means no
        ' search term is filled in.
        Help.ShowHelp(Me, "PM1000+ Software Help.chm", HelpNavigator.Find, "")
    End Sub

    Private Sub ExportResultsToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ExportResultsToolStripMenuItem.Click
        '---------------------------------------------------------------------------------------------------------------------------------------------
        System.Windows.Forms.Application.DoEvents()

        ' The dialog starts in My Documents with a default CSV name. Cancelling writes nothing,
        ' and an export failure is reported in a message box instead of leaving this handler.
        Dim saveFileDialog1 As New SaveFileDialog()

        saveFileDialog1.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        saveFileDialog1.Filter = "CSV (MS-DOS) (*.csv)|*.csv|All Files (*.*)|*.*"
        saveFileDialog1.FileName = "PM1000+ExportResults.csv"

        If saveFileDialog1.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Dim sFilePath As String = saveFileDialog1.FileName
            Try
                ExportResults(sFilePath)
            Catch Exp As Exception
                MessageBox.Show(Exp.Message, "Can not export results!", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Writes a quoted CSV file: the device name, serial number and firmware, then date and time, a
    ''' blank line, a header row and one row per Data item. File.CreateText replaces any existing
    ''' file at that path.
    ''' </summary>
    Private Sub ExportResults(ByVal filepath As String)
        '------------------------------------------------------
        StampClock()
        sw = File.CreateText(filepath)

        sw.WriteLine("""" & PM1000plusInfo.Name & """" & "," & """" & PM1000plusInfo.SerialNumber & """" & "," & """" & PM1000plusInfo.Firmware & """")
        ' Hyphens in Time become colons, so "14-05-33" is written as "14:05:33".
        sw.WriteLine("""" & Today & """" & "," & """" & Time.Replace("-", ":") & """")
        sw.WriteLine()
        sw.WriteLine("""" & "Type" & """" & "," & """" & "Value" & """" & "," & """" & "Element" & """")

        ' Data rows are written only when NewDataAvailable is set and the collection has items;
        ' otherwise the file ends after the header row.
        If NewDataAvailable Then
            If DataCollection.Count <> 0 Then
                Dim d As Data
                For Each d In DataCollection
                    ' A non-numeric value is exported as "---", keeping its type and element.
                    If Not IsNumeric(d.Value) Then
                        sw.WriteLine("""" & d.Type & """" & "," & """" & "---" & """" & "," & """" & d.Element & """")
                    End If
                    If IsNumeric(d.Value) Then
                        ' The pattern "##0.###" rounds to at most three decimals and keeps at
                        ' least one integer digit, so "12.34567" becomes "12.346", "0.0004"
                        ' becomes "0" and "1500" stays "1500". Double.Parse and Format both use
                        ' the current culture, and the result is written back into d.Value before
                        ' the row is written.
                        d.Value = Format(Double.Parse(d.Value), "##0.###")

                        sw.WriteLine("""" & d.Type & """" & "," & """" & d.Value & """" & "," & """" & d.Element & """")
                    End If
                Next d

            End If
        End If

        ' Flush and then Close push any buffered text into the file and release it.
        sw.Flush()
        sw.Close()
    End Sub

    Private Sub RegistrationToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles RegistrationToolStripMenuItem.Click
        '----------------------------------------------------------------------------------------------------------------------------------------------
        myform_Registration = New form_Registration
        myform_Registration.StartPosition = FormStartPosition.CenterParent
        myform_Registration.ShowDialog()
    End Sub

    Private Sub AboutToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        '------------------------------------------------------------------------------------------------------------------------
        AboutBox_PM1000plusSoftware.ShowDialog()
    End Sub

    ''' <summary>
    ''' This follows the same toggle pattern, applied to the harmonic bar chart view and its toolbar
    ''' button.
    ''' </summary>
    Private Sub HarmonicBarchartToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HarmonicBarchartToolStripMenuItem.Click
        '--------------------------------------------------------------------------------------------------------------------------------------------------------
        Select Case Me.HarmonicBarchartToolStripMenuItem.Checked
            Case False
                Me.HarmonicBarchartToolStripButton.Checked = False
                myform_ViewHarmonicBarchart.Close()
            Case True
                Me.HarmonicBarchartToolStripButton.Checked = True
                '########################################################################################################
                myform_ViewHarmonicBarchart = New form_ViewHarmonicBarchart
                myform_ViewHarmonicBarchart.MdiParent = Me
                m_ChildFormNumber += 1
                myform_ViewHarmonicBarchart.StartPosition = FormStartPosition.WindowsDefaultLocation
                myform_ViewHarmonicBarchart.Show()

        End Select
    End Sub

    ''' <summary>
    ''' This follows the same toggle pattern, applied to the trend view and its toolbar button.
    ''' </summary>
    Private Sub TrendToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrendToolStripMenuItem.Click
        '--------------------------------------------------------------------------------------------------------------------------
        Select Case Me.TrendToolStripMenuItem.Checked
            Case False
                Me.TrendToolStripButton.Checked = False
                myform_ViewTrend.Close()
            Case True
                Me.TrendToolStripButton.Checked = True
                '#############################################################################################################
                myform_ViewTrend = New form_ViewTrend
                myform_ViewTrend.MdiParent = Me
                m_ChildFormNumber += 1
                myform_ViewTrend.StartPosition = FormStartPosition.WindowsDefaultLocation
                myform_ViewTrend.Show()

        End Select
    End Sub

    ''' <summary>
    ''' The menu item and the toolbar button both route here, and the menu item's caption holds the
    ''' integrator state. Start switches the caption, sends ":INT:MAN:RUN" and disables Reset; Stop
    ''' reverses this with ":INT:MAN:STOP". A caption that matches no case sends nothing.
    ''' </summary>
    Private Sub StartIntegratorToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles StartIntegratorToolStripMenuItem.Click, ToolStripButton_IntegratorStart.Click
        '--------------------------------------------------------------------------------------------------------------------------------------------------------
        Dim comm As String = Nothing

        Select Case ChosenLanguage
            Case Language.English
                Select Case Me.StartIntegratorToolStripMenuItem.Text
                    Case "&Start"  ' using begin integration
                        Me.StartIntegratorToolStripMenuItem.Text = "&Stop"
                        Me.StartIntegratorToolStripMenuItem.Image = My.Resources.myResource.stopInt

                        comm = ":INT:MAN:RUN"
                        comm = comm.ToUpper
                        If ResourceName.Contains("ASRL") Then
                            comm += Chr(10)
                        End If
                        Try
                            ' A session is opened just for this one write and closed straight
                            ' after it.
                            OpenSession(ResourceName)
                            mbSession.Write(comm)
                            CloseSession()
                        Catch ex As Exception
                            'show detail error info
                            CloseSession()
                            ' The session is closed before the exception is rethrown, so the click
                            ' fails with no session left open.
                            Throw ex
                        End Try

                        ' Reset stays disabled while the integrator runs and is enabled again by
                        ' the stop branch.
                        Me.ResetIntegratorToolStripMenuItem.Enabled = False
                        Me.ToolStripButton_IntegratorReset.Enabled = False
                        Me.ToolStripButton_IntegratorStart.Image = My.Resources.myResource.stopInt
                        Me.ToolStripButton_IntegratorStart.ToolTipText = "Stop Integrator"

                    Case "&Stop"
                        Me.StartIntegratorToolStripMenuItem.Text = "&Start"
                        Me.StartIntegratorToolStripMenuItem.Image = My.Resources.myResource.startInt

                        comm = ":INT:MAN:STOP"
                        comm = comm.ToUpper
                        If ResourceName.Contains("ASRL") Then
                            comm += Chr(10)
                        End If
                        Try
                            OpenSession(ResourceName)
                            mbSession.Write(comm)
                            CloseSession()
                        Catch ex As Exception
                            'show detail error info
                            CloseSession()
                            Throw ex
                        End Try

                        Me.ResetIntegratorToolStripMenuItem.Enabled = True
                        Me.ToolStripButton_IntegratorReset.Enabled = True
                        Me.ToolStripButton_IntegratorStart.Image = My.Resources.myResource.startInt
                        Me.ToolStripButton_IntegratorStart.ToolTipText = "Start Integrator"
                End Select

            ' The Chinese branch sends the same commands, matched on the Chinese captions, and its
            ' tooltips reuse the caption text.
            Case Language.ChineseSimplified
                Select Case Me.StartIntegratorToolStripMenuItem.Text
                    Case "开始积分"  ' using begin integration
                        Me.StartIntegratorToolStripMenuItem.Text = "停止积分"
                        Me.StartIntegratorToolStripMenuItem.Image = My.Resources.myResource.stopInt

                        comm = ":INT:MAN:RUN"
                        comm = comm.ToUpper
                        If ResourceName.Contains("ASRL") Then
                            comm += Chr(10)
                        End If
                        Try
                            OpenSession(ResourceName)
                            mbSession.Write(comm)
                            CloseSession()
                        Catch ex As Exception
                            'show detail error info
                            CloseSession()
                            Throw ex
                        End Try

                        Me.ResetIntegratorToolStripMenuItem.Enabled = False
                        Me.ToolStripButton_IntegratorReset.Enabled = False
                        Me.ToolStripButton_IntegratorStart.Image = My.Resources.myResource.stopInt
                        Me.ToolStripButton_IntegratorStart.ToolTipText = "停止积分"

                    Case "停止积分"
                        Me.StartIntegratorToolStripMenuItem.Text = "开始积分"
                        Me.StartIntegratorToolStripMenuItem.Image = My.Resources.myResource.startInt

                        comm = ":INT:MAN:STOP"
                        comm = comm.ToUpper
                        If ResourceName.Contains("ASRL") Then
                            comm += Chr(10)
                        End If
                        Try
                            OpenSession(ResourceName)
                            mbSession.Write(comm)
                            CloseSession()
                        Catch ex As Exception
                            'show detail error info
                            CloseSession()
                            Throw ex
                        End Try

                        Me.ResetIntegratorToolStripMenuItem.Enabled = True
                        Me.ToolStripButton_IntegratorReset.Enabled = True
                        Me.ToolStripButton_IntegratorStart.Image = My.Resources.myResource.startInt
                        Me.ToolStripButton_IntegratorStart.ToolTipText = "开始积分"
                End Select
        End Select
    End Sub

End Class
