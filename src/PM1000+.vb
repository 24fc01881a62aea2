' Drives a measuring instrument from the main MDI form and holds the small data types the rest of
' the program shares. Toolbar and menu handlers send commands over a VISA message-based session,
' open and close child view windows, and switch the UI between its stopped and running states. The
' handlers depend on shared state: ResourceName selects the instrument, OperatingMode and the
' per-mode index lists decide whether polling starts, and RunStatus records which half of the run
' toggle comes next. Enums name the connection, run and operating states and the list positions of
' each mode's measurements, and simple holder types carry result strings and instrument details.
Imports System.Threading

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The integrator reset handler opens this session with OpenSession just before a write and
    ''' releases it with CloseSession right after, so it is live only for that one command.
    ''' </summary>
    Public mbSession As NationalInstruments.VisaNS.MessageBasedSession
    ''' <summary>
    ''' VISA resource string of the chosen instrument. A name containing "ASRL" marks a serial
    ''' resource, whose commands get a line feed appended. An empty value makes RunStatusChanged
    ''' skip its polling setup.
    ''' </summary>
    Public ResourceName As String
    Private myform_ViewResults As form_ViewResults
    Private myform_ViewFundamentalResults As form_ViewFundamentalResults
    Private myform_ViewHarmonics As form_ViewHarmonicTable
    ''' <summary>
    ''' Declared as Object, so the MdiParent, StartPosition, Show and Close calls on it are resolved
    ''' at run time rather than checked at compile time.
    ''' </summary>
    Private myform_ViewHarmonicBarchart As Object
    Private myform_ViewTrend As Object
    ''' <summary>
    ''' WithEvents lets handlers in this class subscribe to the wizard's events through Handles
    ''' clauses.
    ''' </summary>
    Private WithEvents myform_TrendParameterWizard As form_TrendParameterWizard
    ''' <summary>
    ''' Cleared when a run stops and then passed to DatalogProcess, so stopping also ends any
    ''' datalog in progress.
    ''' </summary>
    Public DatalogInProcessing As Boolean
    ''' <summary>
    ''' Counts the child views opened. The view handlers here only ever increment it and never
    ''' decrement it when a view closes.
    ''' </summary>
    Public m_ChildFormNumber As Integer

    Friend WithEvents StartDatalogToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HarmonicBarchartToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FundamentalResultsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IntegratorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripButton_IntegratorStart As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator_Integrator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton_IntegratorReset As System.Windows.Forms.ToolStripButton
    Friend WithEvents TrendToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripStatusLabel_ConnectState As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripButton_CommunicationWizard As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton_Run As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton_Stop As System.Windows.Forms.ToolStripButton
    Friend WithEvents progressBarStrip As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents ToolStripButton_InputWizard As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton_ParameterWizard As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton_StartDatalog As System.Windows.Forms.ToolStripButton
    Friend WithEvents NoParameterStrip As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ResultsToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents FundamentalResultsToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents HarmonicsTableToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents HarmonicBarchartToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents TrendToolStripButton As System.Windows.Forms.ToolStripButton

    ''' <summary>
    ''' Shared by the toolbar button and the menu item. It sends one integrator reset command in its
    ''' own short open-write-close session.
    ''' </summary>
    Private Sub ToolStripButton_IntegratorReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton_IntegratorReset.Click, ResetIntegratorToolStripMenuItem.Click


        Dim myCmd As String = Nothing
        'Reset INT
        myCmd = ":INT:RESET"


        ' Upper-casing leaves ":INT:RESET" unchanged but keeps any edited command in the same
        ' case.
        myCmd = myCmd.ToUpper

        ' Serial resources need a line-feed terminator, so ":INT:RESET" is sent as ":INT:RESET"
        ' followed by vbLf. Other resources get the bare command. ResourceName must not be Nothing
        ' here, or Contains throws.
        If ResourceName.Contains("ASRL") = True Then

            myCmd = myCmd & vbLf

        End If

        ' The session is closed on both paths, so a failed write does not leave it open. The
        ' exception is then rethrown to the click event's caller.
        Try
            OpenSession(ResourceName)
            mbSession.Write(myCmd)
            CloseSession()
        Catch ex As Exception
            CloseSession()
            Throw ex
        End Try

    End Sub

    Private Sub TrendParameterWizardToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrendParameterWizardToolStripMenuItem.Click

        ' Lets queued window messages be processed before the modal dialog takes over the message
        ' loop.
        Application.DoEvents()

        'Declare a new ChildForm object.
        myform_TrendParameterWizard = New form_TrendParameterWizard
        myform_TrendParameterWizard.StartPosition = FormStartPosition.CenterParent

        ' Blocks until the dialog closes. A new wizard is built on every click and the field keeps
        ' the latest one, so only that instance's events reach this form.
        myform_TrendParameterWizard.ShowDialog()


    End Sub


    ''' <summary>
    ''' Shows the status in brackets, for example "Connection state: [Connected]". Only the exact
    ''' string "Connected" gets the OK icon, and any other text, an empty string included, gets the
    ''' info icon.
    ''' </summary>
    Public Sub ChangeConnectStatus(ByVal status As String) Handles myform_CommunicationWizard.ConnectStatusChanged

        ToolStripStatusLabel_ConnectState.Text = "Connection state: [" & status & "]"

        If status = "Connected" Then

            ToolStripStatusLabel_ConnectState.Image = My.Resources.status_ok

        Else

            ToolStripStatusLabel_ConnectState.Image = My.Resources.info1


        End If

    End Sub

    ''' <summary>
    ''' For an optmode of "Integrator", the title ends in "Operating Mode: [Integrator]".
    ''' </summary>
    Public Sub ChangeOperatingMode(ByVal optmode As String) Handles myform_InputWizard.OperatingModeChanged

        Me.Text = "PM1000+ Software - Operating Mode: " & "[" & optmode & "]"

    End Sub


    ''' <summary>
    ''' Shows the integrator menu, both integrator buttons and their separator only in Integrator
    ''' mode and hides them in the other four named modes. NotSet has no case, so it leaves their
    ''' visibility as it was.
    ''' </summary>
    Public Sub OperationModeStatusChanged()

        Select Case OperatingMode

            Case Operating_Mode.Normal
                IntegratorToolStripMenuItem.Visible = False
                ToolStripButton_IntegratorStart.Visible = False
                ToolStripButton_IntegratorReset.Visible = False
                ToolStripSeparator_Integrator.Visible = False

            Case Operating_Mode.Ballast
                IntegratorToolStripMenuItem.Visible = False
                ToolStripButton_IntegratorStart.Visible = False
                ToolStripButton_IntegratorReset.Visible = False
                ToolStripSeparator_Integrator.Visible = False

            Case Operating_Mode.Inrush
                IntegratorToolStripMenuItem.Visible = False
                ToolStripButton_IntegratorStart.Visible = False
                ToolStripButton_IntegratorReset.Visible = False
                ToolStripSeparator_Integrator.Visible = False

            Case Operating_Mode.Integrator
                IntegratorToolStripMenuItem.Visible = True
                ToolStripButton_IntegratorStart.Visible = True
                ToolStripButton_IntegratorReset.Visible = True
                ToolStripSeparator_Integrator.Visible = True

            Case Operating_Mode.Standby
                IntegratorToolStripMenuItem.Visible = False
                ToolStripButton_IntegratorStart.Visible = False
                ToolStripButton_IntegratorReset.Visible = False
                ToolStripSeparator_Integrator.Visible = False

        End Select


    End Sub


    ''' <summary>
    ''' Flips RunStatus instead of setting it, so each call moves to the other state and two calls
    ''' return to the start. Going to Running locks the setup controls and may start polling. Going
    ''' to Stoped stops polling, unlocks setup and ends datalogging.
    ''' </summary>
    Public Sub RunStatusChanged()

        If RunStatus = Run_Status.Stoped Then
            RunStatus = Run_Status.Running

            RunToolStripMenuItem.Image = My.Resources.StopHS

            SetupToolStripMenuItem.Enabled = False

            StartDatalogToolStripMenuItem.Enabled = True

            Me.ToolStripButton_CommunicationWizard.Enabled = False
            Me.ToolStripButton_InputWizard.Enabled = False
            Me.ToolStripButton_ParameterWizard.Enabled = False
            Me.ToolStripButton_StartDatalog.Enabled = True
            ToolStripButton_Run.Enabled = False
            ToolStripButton_Stop.Enabled = True

            ' Polling starts only when an instrument is chosen and the current mode's index list
            ' has entries. An empty list shows NoParameterStrip and stops the timer instead. With
            ' no ResourceName, the timer and both strips are left untouched.
            If ResourceName <> "" Then
                ' Each mode checks its own index list, so parameters picked in Normal mode do not
                ' make Ballast mode poll.
                Select Case OperatingMode

                    Case Operating_Mode.Normal

                        If MeasurementIndices.Count <> 0 Then

                            progressBarStrip.Visible = True
                            NoParameterStrip.Visible = False

                            myTimer.Start()

                        Else
                            progressBarStrip.Visible = False
                            NoParameterStrip.Visible = True

                            myTimer.Stop()

                        End If

                    Case Operating_Mode.Ballast

                        If MeasurementIndices_BallastMode.Count <> 0 Then

                            progressBarStrip.Visible = True
                            NoParameterStrip.Visible = False

                            myTimer.Start()

                        Else
                            progressBarStrip.Visible = False
                            NoParameterStrip.Visible = True

                            myTimer.Stop()

                        End If

                    Case Operating_Mode.Inrush

                        If MeasurementIndices_InrushMode.Count <> 0 Then

                            progressBarStrip.Visible = True
                            NoParameterStrip.Visible = False

                            myTimer.Start()

                        Else
                            progressBarStrip.Visible = False
                            NoParameterStrip.Visible = True

                            myTimer.Stop()

                        End If

                    Case Operating_Mode.Integrator

                        If MeasurementIndices_IntegratorMode.Count <> 0 Then

                            progressBarStrip.Visible = True
                            NoParameterStrip.Visible = False

                            myTimer.Start()

                        Else
                            progressBarStrip.Visible = False
                            NoParameterStrip.Visible = True

                            myTimer.Stop()

                        End If

                    Case Operating_Mode.Standby

                        If MeasurementIndices_StandbyMode.Count <> 0 Then

                            progressBarStrip.Visible = True
                            NoParameterStrip.Visible = False

                            myTimer.Start()

                        Else
                            progressBarStrip.Visible = False
                            NoParameterStrip.Visible = True

                            myTimer.Stop()

                        End If


                End Select


            End If

            ' Only the two listed languages have captions. Any other ChosenLanguage value keeps
            ' the previous menu text.
            Select Case ChosenLanguage

                Case Language.English

                    RunToolStripMenuItem.Text = "&Stop"

                Case Language.ChineseSimplified

                    RunToolStripMenuItem.Text = "停止"

            End Select


        ElseIf RunStatus = Run_Status.Running Then
            RunStatus = Run_Status.Stoped

            ' The timer is stopped first, so no further poll ticks run while the controls are
            ' being reset.
            myTimer.Stop()

            RunToolStripMenuItem.Image = My.Resources.PlayHS

            progressBarStrip.Visible = False
            NoParameterStrip.Visible = False

            SetupToolStripMenuItem.Enabled = True

            StartDatalogToolStripMenuItem.Enabled = False

            Me.ToolStripButton_CommunicationWizard.Enabled = True
            Me.ToolStripButton_InputWizard.Enabled = True
            Me.ToolStripButton_ParameterWizard.Enabled = True
            Me.ToolStripButton_StartDatalog.Enabled = False
            ToolStripButton_Run.Enabled = True
            ToolStripButton_Stop.Enabled = False

            StartDatalogToolStripMenuItem.Image = My.Resources.RecordHS
            ToolStripButton_StartDatalog.Image = My.Resources.RecordHS
            ' The flag is forced off and passed on, so DatalogProcess is told to stop even when no
            ' datalog was running.
            DatalogInProcessing = False
            DatalogProcess(DatalogInProcessing)

            Select Case ChosenLanguage

                Case Language.English

                    RunToolStripMenuItem.Text = "&Run"

                    ' The datalog captions are reset only if the menu item still shows the stop
                    ' caption. This swaps both the item text and the button tooltip back to their
                    ' start captions.
                    If StartDatalogToolStripMenuItem.Text = ("&Stop Datalog") Then

                        ToolStripButton_StartDatalog.ToolTipText = "Start Datalog"

                        StartDatalogToolStripMenuItem.Text = ("&Start Datalog")


                    End If

                Case Language.ChineseSimplified

                    RunToolStripMenuItem.Text = "运行"

                    If StartDatalogToolStripMenuItem.Text = ("结束保存数据") Then

                        ToolStripButton_StartDatalog.ToolTipText = "开始保存数据"

                        StartDatalogToolStripMenuItem.Text = ("开始保存数据")


                    End If

            End Select


        End If


    End Sub

    Private Sub ResultsToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResultsToolStripButton.Click

        ' The button's Checked value decides what happens. Unchecked closes the current results
        ' view, and checked builds a fresh one, so reopening never reuses the closed form. The
        ' matching menu item's check mark is kept in step with the button.
        Select Case ResultsToolStripButton.Checked

            Case False

                ResultsToolStripMenuItem.Checked = False
                myform_ViewResults.Close()

            Case True

                ResultsToolStripMenuItem.Checked = True

                'Declare a new ChildForm object.
                myform_ViewResults = New form_ViewResults
                ' Setting MdiParent makes the view an MDI child shown inside this form's client
                ' area.
                myform_ViewResults.MdiParent = Me
                m_ChildFormNumber += 1
                myform_ViewResults.StartPosition = FormStartPosition.WindowsDefaultLocation

                'Display the new form.
                myform_ViewResults.Show()

        End Select

    End Sub

    Private Sub FundamentalResultsToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FundamentalResultsToolStripButton.Click

        ' Same open and close pattern as the results button, applied to the fundamental results
        ' view.
        Select Case FundamentalResultsToolStripButton.Checked

            Case False

                FundamentalResultsToolStripMenuItem.Checked = False
                myform_ViewFundamentalResults.Close()

            Case True

                FundamentalResultsToolStripMenuItem.Checked = True

                'Declare a new ChildForm object.
                myform_ViewFundamentalResults = New form_ViewFundamentalResults
                myform_ViewFundamentalResults.MdiParent = Me
                m_ChildFormNumber += 1
                myform_ViewFundamentalResults.StartPosition = FormStartPosition.WindowsDefaultLocation

                'Display the new form.
                myform_ViewFundamentalResults.Show()

        End Select

    End Sub


    Private Sub HarmonicsTableToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HarmonicsTableToolStripButton.Click

        ' Same open and close pattern, applied to the harmonic table view and its menu item.
        Select Case HarmonicsTableToolStripButton.Checked

            Case False

                HarmonicTableToolStripMenuItem.Checked = False
                myform_ViewHarmonics.Close()

            Case True

                HarmonicTableToolStripMenuItem.Checked = True

                'Declare a new ChildForm object.
                myform_ViewHarmonics = New form_ViewHarmonicTable
                myform_ViewHarmonics.MdiParent = Me
                m_ChildFormNumber += 1
                myform_ViewHarmonics.StartPosition = FormStartPosition.WindowsDefaultLocation

                'Display the new form.
                myform_ViewHarmonics.Show()

        End Select

    End Sub


    Private Sub HarmonicBarchartToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HarmonicBarchartToolStripButton.Click

        ' Same pattern, but the field is typed Object, so each member call on the barchart view is
        ' bound late.
        Select Case HarmonicBarchartToolStripButton.Checked

            Case False

                HarmonicBarchartToolStripMenuItem.Checked = False
                myform_ViewHarmonicBarchart.Close()

            Case True

                HarmonicBarchartToolStripMenuItem.Checked = True

                'Declare a new ChildForm object.
                myform_ViewHarmonicBarchart = New form_ViewHarmonicBarchart
                myform_ViewHarmonicBarchart.MdiParent = Me
                m_ChildFormNumber += 1
                myform_ViewHarmonicBarchart.StartPosition = FormStartPosition.WindowsDefaultLocation

                'Display the new form.
                myform_ViewHarmonicBarchart.Show()

        End Select

    End Sub


    Private Sub TrendToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrendToolStripButton.Click

        ' Same pattern for the trend view, which is also held in an Object field and bound late.
        Select Case TrendToolStripButton.Checked

            Case False

                TrendToolStripMenuItem.Checked = False
                myform_ViewTrend.Close()

            Case True

                TrendToolStripMenuItem.Checked = True

                'Declare a new ChildForm object.
                myform_ViewTrend = New form_ViewTrend
                myform_ViewTrend.MdiParent = Me
                m_ChildFormNumber += 1
                myform_ViewTrend.StartPosition = FormStartPosition.WindowsDefaultLocation

                'Display the new form.
                myform_ViewTrend.Show()

        End Select

    End Sub

    ''' <summary>
    ''' Explicit values fix each member's integer, so stored or compared numbers stay stable if
    ''' members are reordered.
    ''' </summary>
    Public Enum Connect_Status As Integer
        Connected = 0
        NotConnected = 1
    End Enum

    Public Enum Frequency_Source As Integer
        Voltage = 0
        Current = 1
    End Enum

    Public Enum Harmonic_Sequence As Integer
        Odd_and_Even = 0
        Odd_Only = 1
    End Enum

    Public Enum Language As Integer
        English = 0
        ChineseSimplified = 1
    End Enum

    ''' <summary>
    ''' NotSet (5) has no branch in OperationModeStatusChanged or RunStatusChanged, so in that mode
    ''' neither method changes the integrator controls or the polling.
    ''' </summary>
    Public Enum Operating_Mode As Integer
        Normal = 0
        Ballast = 1
        Inrush = 2
        Standby = 3
        Integrator = 4
        NotSet = 5
    End Enum

    ''' <summary>
    ''' RunStatusChanged reads this value to choose which way to toggle. The member name Stoped must
    ''' be used exactly as spelled.
    ''' </summary>
    Public Enum Run_Status As Integer
        Running = 0
        Stoped = 1
    End Enum

    Public Enum ShuntMode As Integer
        InternalShunt = 0
        ExternalShunt = 1
    End Enum

    ''' <summary>
    ''' Positions in this mode's measurement check list, in the order IndicesToItems lists them.
    ''' </summary>
    Public Enum MeasurementIndex_Meter As Integer
        Vrms = 0
        Arms = 1
        Watt = 2
        VA = 3
        VAr = 4
        Freq = 5
        PF = 6
        VpkPlus = 7
        VpkMinus = 8
        ApkPlus = 9
        ApkMinus = 10
        Vdc = 11
        Adc = 12
        Vcf = 13
        Acf = 14
        Vthd = 15
        Athd = 16
        Z = 17
        R = 18
        X = 19
        VHarm = 20
        AHarm = 21
        ''' <summary>
        ''' The same measurement name maps to a different number in each mode's enum. For example,
        ''' Vrng is 22 here, 12 in Pulse, 19 in Scope, 6 in Snap and 10 in Trend, so an index must
        ''' be read with the enum of its own mode.
        ''' </summary>
        Vrng = 22
        Arng = 23
    End Enum

    ''' <summary>
    ''' Positions in this mode's measurement check list, in the order IndicesToItems lists them.
    ''' </summary>
    Public Enum MeasurementIndex_Pulse As Integer
        Vrms = 0
        Arms = 1
        Watt = 2
        VA = 3
        VAr = 4
        Freq = 5
        PF = 6
        ''' <summary>
        ''' Positions 7 to 11 occur only in this enum. Vrng and Arng therefore move down to 12 and
        ''' 13.
        ''' </summary>
        Hrs = 7
        Whr = 8
        VAhr = 9
        VArhr = 10
        Ahr = 11
        Vrng = 12
        Arng = 13
    End Enum

    ''' <summary>
    ''' Positions in this mode's measurement check list, in the order IndicesToItems lists them.
    ''' </summary>
    Public Enum MeasurementIndex_Scope As Integer
        Vrms = 0
        Arms = 1
        Watt = 2
        VA = 3
        VAr = 4
        Freq = 5
        PF = 6
        VpkPlus = 7
        VpkMinus = 8
        ApkPlus = 9
        ApkMinus = 10
        Vdc = 11
        Adc = 12
        Vcf = 13
        Acf = 14
        Vthd = 15
        Athd = 16
        ''' <summary>
        ''' Z, R and X are absent here, so VHarm through Arng sit three places lower than in the
        ''' Meter enum (17 against 20).
        ''' </summary>
        VHarm = 17
        AHarm = 18
        Vrng = 19
        Arng = 20
    End Enum

    ''' <summary>
    ''' Positions in this mode's measurement check list, in the order IndicesToItems lists them.
    ''' </summary>
    Public Enum MeasurementIndex_Snap As Integer
        Vrms = 0
        ''' <summary>
        ''' This list has only eight entries, with Freq at 1 instead of 5 as in most of the other
        ''' modes.
        ''' </summary>
        Freq = 1
        VpkPlus = 2
        VpkMinus = 3
        ApkPlus = 4
        ApkMinus = 5
        Vrng = 6
        Arng = 7
    End Enum

    ''' <summary>
    ''' Positions in this mode's measurement check list, in the order IndicesToItems lists them.
    ''' </summary>
    Public Enum MeasurementIndex_Trend As Integer
        Vrms = 0
        Arms = 1
        Watt = 2
        VA = 3
        VAr = 4
        Freq = 5
        PF = 6
        ''' <summary>
        ''' Peak and dc entries are dropped here, so Vcf is 7 against 13 in the Meter and Scope
        ''' enums.
        ''' </summary>
        Vcf = 7
        Vthd = 8
        VHarm = 9
        Vrng = 10
        Arng = 11
    End Enum

End Class

''' <summary>
''' Carries one result as three strings. Each property just reads or writes the public field beside
''' it, so either can be used. As a structure it is copied on assignment, so changing a copy leaves
''' the original unchanged.
''' </summary>
Public Structure Data

    Public DataType As String

    Public Property Type() As String

        Get
            Return DataType
        End Get
        Set(ByVal value As String)

            DataType = value

        End Set
    End Property


    Public DataValue As String

    Public Property Value() As String

        Get
            Return DataValue
        End Get
        Set(ByVal value As String)

            DataValue = value

        End Set
    End Property


    Public DataElement As String

    Public Property Element() As String

        Get
            Return DataElement
        End Get
        Set(ByVal value As String)

            DataElement = value

        End Set
    End Property


End Structure

''' <summary>
''' Holds one harmonic's values as strings. Vmag, Amag and Wmag each have a phase value, and every
''' value has a companion Element string, all stored and returned unchanged.
''' </summary>
Public Class HarmonicData


    ''' <summary>
    ''' Stored as Integer behind a String property, so the setter converts its text. "3" is stored
    ''' as 3 and read back as "3", "3.6" rounds to 4, and non-numeric text throws
    ''' InvalidCastException.
    ''' </summary>
    Private HarmOrder As Integer

    Property Order() As String

        Get
            Return HarmOrder
        End Get
        Set(ByVal value As String)

            HarmOrder = value

        End Set
    End Property


    Private HarmVmag As String

    Property Vmag() As String

        Get
            Return HarmVmag
        End Get
        Set(ByVal value As String)

            HarmVmag = value

        End Set
    End Property

    Private HarmVmagElement As String

    Property VmagElement() As String

        Get
            Return HarmVmagElement
        End Get
        Set(ByVal value As String)

            HarmVmagElement = value

        End Set
    End Property


    Private HarmVphase As String

    Property Vphase() As String

        Get
            Return HarmVphase
        End Get
        Set(ByVal value As String)

            HarmVphase = value

        End Set
    End Property

    Private HarmVphaseElement As String

    Property VphaseElement() As String

        Get
            Return HarmVphaseElement
        End Get
        Set(ByVal value As String)

            HarmVphaseElement = value

        End Set
    End Property

    Private HarmAmag As String

    Property Amag() As String

        Get
            Return HarmAmag
        End Get
        Set(ByVal value As String)

            HarmAmag = value

        End Set
    End Property


    Private HarmAmagElement As String

    Property AmagElement() As String

        Get
            Return HarmAmagElement
        End Get
        Set(ByVal value As String)

            HarmAmagElement = value

        End Set
    End Property

    Private HarmAphase As String

    Property Aphase() As String

        Get
            Return HarmAphase
        End Get
        Set(ByVal value As String)

            HarmAphase = value

        End Set
    End Property

    Private HarmAphaseElement As String

    Property AphaseElement() As String

        Get
            Return HarmAphaseElement
        End Get
        Set(ByVal value As String)

            HarmAphaseElement = value

        End Set
    End Property


    Private HarmWmag As String

    Property Wmag() As String

        Get
            Return HarmWmag
        End Get
        Set(ByVal value As String)

            HarmWmag = value

        End Set
    End Property


    Private HarmWmagElement As String

    Property WmagElement() As String

        Get
            Return HarmWmagElement
        End Get
        Set(ByVal value As String)

            HarmWmagElement = value

        End Set
    End Property


    Private HarmWphase As String

    Property Wphase() As String

        Get
            Return HarmWphase
        End Get
        Set(ByVal value As String)

            HarmWphase = value

        End Set
    End Property


    Private HarmWphaseElement As String

    Property WphaseElement() As String

        Get
            Return HarmWphaseElement
        End Get
        Set(ByVal value As String)

            HarmWphaseElement = value

        End Set
    End Property


End Class

''' <summary>
''' Describes the connected instrument. Each property reads or writes its own private field
''' unchanged.
''' </summary>
Public Class InstrumentsInfo

    Private _producer As String
    Private _name As String
    Private _serial_number As String
    Private _firmware_version As String

    ''' <summary>
    ''' Fills every field with fixed default strings, so the getters return text even before any
    ''' setter runs.
    ''' </summary>
    Public Sub New()
        _producer = "Mellato"
        _name = "PM1000+"
        _serial_number = "1000082000xx"
        _firmware_version = "Ver.x.xx"
    End Sub


    Public Property Producer As String

        Get
            Return _producer
        End Get
        Set(ByVal value As String)
            _producer = value
        End Set
    End Property

    Public Property Name As String

        Get
            Return _name
        End Get
        Set(ByVal value As String)
            _name = value
        End Set
    End Property

    Public Property SerialNumber As String

        Get
            Return _serial_number
        End Get
        Set(ByVal value As String)
            _serial_number = value
        End Set
    End Property

    Public Property Firmware As String

        Get
            Return _firmware_version
        End Get
        Set(ByVal value As String)
            _firmware_version = value
        End Set
    End Property


End Class

'ref:http://www.codeproject.com/KB/cpp/vista_listview_control.aspx
Public Class OptimizedListView
	Inherits ListView

	''' <summary>
	''' Painting goes through an off-screen buffer first, which cuts flicker when the list redraws
	''' often.
	''' </summary>
	Public Sub New()
		SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
	End Sub

End Class
