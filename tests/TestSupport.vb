Imports System.Reflection
Imports System.Threading
Imports NationalInstruments.VisaNS

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts each test from the program's first-start state in English, as a user who picked English
''' in the language dialog, with a fresh MainForm and a simulated analyzer reading this test's own
''' signal: 100 V and 2 A in phase at 50 Hz, with a 3rd harmonic of 10 V and 0.5 A.
''' </summary>
Public MustInherit Class ProgramTest
    Implements IDisposable

    Protected Const Resource As String = "ASRL1::INSTR"
    Protected ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "pm1000-tests-" & Guid.NewGuid().ToString("N"))
    Friend ReadOnly Analyzer As SimulatedAnalyzer

    Protected Sub New()
        PM1000__Software.My.MySettings.Default.Language = "English"
        Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US")
        Thread.CurrentThread.CurrentUICulture = New Globalization.CultureInfo("en-US")
        For Each Field As FieldInfo In GetType(MainForm).GetFields(BindingFlags.Public Or BindingFlags.Static)
            If Field.FieldType Is GetType(Collection) Then Field.SetValue(Nothing, New Collection)
        Next
        MainForm.ChosenLanguage = MainForm.Language.English
        MainForm.OperatingMode = MainForm.Operating_Mode.NotSet
        MainForm.ConnectStatus = MainForm.Connect_Status.NotConnected
        MainForm.RunStatus = MainForm.Run_Status.Stoped
        MainForm.PM1000plusInfo = New InstrumentsInfo()
        MainForm.NewDataAvailable = False
        MainForm.NewDatalogDataAvailable = False
        MainForm.NewHarmGraphicDataAvailable = False
        PM1000__Software.My.MyProject.Forms.MainForm = Nothing

        Directory.CreateDirectory(Folder)
        Dim Signal As String = Path.Combine(Folder, "signal.txt")
        File.WriteAllLines(Signal, {"resources=" & Resource & ",GPIB0::5::INSTR", "producer=Test Producer", "model=PM1000+",
                                    "serial=TS0098765", "firmware=2.10", "frequency=50", "v1=100,0", "a1=2,0", "v3=10,0", "a3=0.5,0"})
        Analyzer = New SimulatedAnalyzer(Signal)
        SimulatedAnalyzer.Instance = Analyzer
    End Sub

    ''' <summary>The program's main window, as every page and wizard reaches it.</summary>
    Protected ReadOnly Property Main As MainForm
        Get
            Return PM1000__Software.My.MyProject.Forms.MainForm
        End Get
    End Property

    ''' <summary>Lets the window messages and timers of the forms run for a while.</summary>
    Protected Shared Sub Pump(ByVal milliseconds As Integer)
        Dim Watch As Stopwatch = Stopwatch.StartNew()
        Do
            Application.DoEvents()
            Thread.Sleep(10)
        Loop While Watch.ElapsedMilliseconds < milliseconds
    End Sub

    ''' <summary>Pumps like Pump, closing each message box that opens meanwhile; returns their captions.</summary>
    Protected Shared Function PumpClosingMessages(ByVal milliseconds As Integer) As List(Of String)
        Dim Captions As New List(Of String)
        Using Closer As New Windows.Forms.Timer With {.Interval = 100}
            AddHandler Closer.Tick, Sub()
                                        For Each Box As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType().Name = "MessageBoxForm").ToList()
                                            Captions.Add(Box.Text)
                                            Box.Close()
                                        Next
                                    End Sub
            Closer.Start()
            Pump(milliseconds)
        End Using
        Return Captions
    End Function

    ''' <summary>Connects MainForm to the simulated analyzer and selects these Normal-mode items there.</summary>
    Protected Sub SelectOnAnalyzer(ByVal ParamArray Items As String())
        MainForm.OperatingMode = MainForm.Operating_Mode.Normal
        Main.ResourceName = Resource
        MainForm.MeasurementItems = New Collection
        For Each Item As String In Items
            MainForm.MeasurementItems.Add(Item)
        Next
        MainForm.MeasurementIndices = Main.ItemsToIndices(MainForm.MeasurementItems)
        Main.SendMeasurementSelection()
    End Sub

    ''' <summary>Starts Run and waits for a poll or two.</summary>
    Protected Sub RunAndPoll()
        Main.RunStatusChanged()
        Pump(1300)
    End Sub

    ''' <summary>The polled result of this type.</summary>
    Protected Shared Function Result(ByVal Type As String) As Data
        Return MainForm.DataCollection.Cast(Of Data).Single(Function(d) d.Type = Type)
    End Function

    Public Overridable Sub Dispose() Implements IDisposable.Dispose
        Main.myTimer.Stop()
        Main.myDatalogTimer.Stop()
        PM1000__Software.My.MyProject.Forms.MainForm = Nothing
        Try
            Directory.Delete(Folder, True)
        Catch
        End Try
    End Sub
End Class
