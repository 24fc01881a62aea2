' Simulated PM1000+ power analyzer behind the stand-in for NI-VISA's .NET API (VisaNS.vb).
' It keeps the analyzer's settings across sessions and computes every result from the signal file
' (pm1000plus-signal.txt, or the file named by PM1000PLUS_SIGNAL). The protocol it follows is
' described by the comments in pm1000plus-signal.txt and the command handling in this file.
Imports System.Globalization
Imports System.IO
Imports System.Runtime.CompilerServices

<Assembly: InternalsVisibleTo("tests")>

Namespace NationalInstruments.VisaNS

    ''' <summary>The signal as the signal file describes it (unscaled).</summary>
    Friend Class Signal
        Public Resources As String() = {}
        Public Producer As String = ""
        Public Model As String = ""
        Public Serial As String = ""
        Public Firmware As String = ""
        Public Frequency As Double
        Public VoltageDc As Double
        Public CurrentDc As Double
        ''' <summary>Harmonic order -> {rms magnitude, phase in degrees}.</summary>
        Public Voltage As New Dictionary(Of Integer, Double())
        Public Current As New Dictionary(Of Integer, Double())

        ''' <summary>Reads a signal file; throws VisaException naming the first line it cannot use.</summary>
        Public Shared Function Load(ByVal path As String) As Signal
            Dim s As New Signal
            Dim haveResources As Boolean = False, haveFrequency As Boolean = False
            Dim lines As String() = File.ReadAllLines(path)
            For lineNumber As Integer = 1 To lines.Length
                Dim line As String = lines(lineNumber - 1)
                If line.Contains("#") Then line = line.Substring(0, line.IndexOf("#"c))
                line = line.Trim()
                If line = "" Then Continue For
                Dim eq As Integer = line.IndexOf("="c)
                Dim where As String = path & " line " & lineNumber & ": "
                If eq <= 0 Then Throw New VisaException(where & "expected key=value")
                Dim key As String = line.Substring(0, eq).Trim().ToLowerInvariant()
                Dim value As String = line.Substring(eq + 1).Trim()
                Select Case key
                    Case "resources"
                        s.Resources = value.Split(","c).Select(Function(r) r.Trim()).Where(Function(r) r <> "").ToArray()
                        haveResources = True
                    Case "producer", "model", "serial", "firmware"
                        If value.Contains(",") Then Throw New VisaException(where & "an *IDN? field may not hold a comma")
                        If key = "producer" Then s.Producer = value
                        If key = "model" Then s.Model = value
                        If key = "serial" Then s.Serial = value
                        If key = "firmware" Then s.Firmware = value
                    Case "frequency"
                        s.Frequency = Number(value, where)
                        If s.Frequency <= 0 Then Throw New VisaException(where & "frequency must be greater than 0")
                        haveFrequency = True
                    Case "vdc"
                        s.VoltageDc = Number(value, where)
                    Case "adc"
                        s.CurrentDc = Number(value, where)
                    Case Else
                        Dim order As Integer
                        If key.Length < 2 OrElse (key(0) <> "v"c And key(0) <> "a"c) OrElse
                           Not Integer.TryParse(key.Substring(1), NumberStyles.None, CultureInfo.InvariantCulture, order) Then
                            Throw New VisaException(where & "unknown key '" & key & "'")
                        End If
                        If order < 1 Or order > SimulatedAnalyzer.MaxOrder Then Throw New VisaException(where & "harmonic order must be 1.." & SimulatedAnalyzer.MaxOrder)
                        Dim parts As String() = value.Split(","c)
                        If parts.Length > 2 Then Throw New VisaException(where & "expected rms[,phase]")
                        Dim rms As Double = Number(parts(0), where)
                        Dim phase As Double = If(parts.Length = 2, Number(parts(1), where), 0.0)
                        If rms < 0 Then Throw New VisaException(where & "rms magnitude may not be negative")
                        If key(0) = "v"c Then s.Voltage(order) = {rms, phase} Else s.Current(order) = {rms, phase}
                End Select
            Next
            If Not haveResources Then Throw New VisaException(path & ": no resources= line")
            If Not haveFrequency Then Throw New VisaException(path & ": no frequency= line")
            Return s
        End Function

        Private Shared Function Number(ByVal text As String, ByVal where As String) As Double
            Dim x As Double
            If Not Double.TryParse(text.Trim(), NumberStyles.Float, CultureInfo.InvariantCulture, x) Then
                Throw New VisaException(where & "'" & text.Trim() & "' is not a number")
            End If
            Return x
        End Function
    End Class

    ''' <summary>One set of results, computed from the signal and the scalings.</summary>
    Friend Class Measurement
        Public Vrms, Arms, Watt, VA, VAr, Freq, PF As Double
        Public VpkPlus, VpkMinus, ApkPlus, ApkMinus, Vdc, Adc, Vcf, Acf, Vthd, Athd As Double
        Public Z, R, X, Vrng, Arng As Double
        ''' <summary>Harmonic rms magnitudes and phases (degrees, voltage fundamental = 0), index = order 1..50.</summary>
        Public VMag(SimulatedAnalyzer.MaxOrder), VPhase(SimulatedAnalyzer.MaxOrder) As Double
        Public AMag(SimulatedAnalyzer.MaxOrder), APhase(SimulatedAnalyzer.MaxOrder) As Double
    End Class

    ''' <summary>Harmonic list settings of one channel (:HRM:VLT:... or :HRM:AMP:...).</summary>
    Friend Class HarmonicSetting
        Public MaxOrder As Integer = SimulatedAnalyzer.MaxOrder
        Public OddOnly As Boolean = False

        Public Function Orders() As IEnumerable(Of Integer)
            Return Enumerable.Range(1, MaxOrder).Where(Function(n) Not OddOnly OrElse n Mod 2 = 1)
        End Function
    End Class

    Friend Class SimulatedAnalyzer
        ''' <summary>The analyzer every session talks to. Tests may replace it with a new instance.</summary>
        Public Shared Property Instance As New SimulatedAnalyzer()

        Public Const SignalFileName As String = "pm1000plus-signal.txt"
        Public Const SignalVariable As String = "PM1000PLUS_SIGNAL"
        Public Const MaxOrder As Integer = 50
        Public Const Samples As Integer = 1024
        ''' <summary>Reply for a result that is undefined (e.g. Z with no current), as SCPI instruments send it.</summary>
        Public Const Undefined As Double = 9.91E+37
        ''' <summary>Input ranges in peak volts and peak amps; the smallest that holds the input's peak is chosen.</summary>
        Public Shared ReadOnly VoltageRanges As Double() = {1, 2, 5, 10, 20, 50, 100, 200, 500, 1000, 2000}
        Public Shared ReadOnly CurrentRanges As Double() = {0.01, 0.02, 0.05, 0.1, 0.2, 0.5, 1, 2, 5, 10, 20, 50}

        ''' <summary>Selectable results: mnemonic and the label :FRF? gives it, in the protocol's order.</summary>
        Public Shared ReadOnly Results As String(,) = {
            {"VLT", "Vrms"}, {"AMP", "Arms"}, {"WAT", "Watt"}, {"VAS", "VA"}, {"VAR", "VAr"},
            {"FRQ", "Freq"}, {"PWF", "PF"}, {"VPK+", "Vpk+"}, {"VPK-", "Vpk-"}, {"APK+", "Apk+"},
            {"APK-", "Apk-"}, {"VDC", "Vdc"}, {"ADC", "Adc"}, {"VCF", "Vcf"}, {"ACF", "Acf"},
            {"VTHD", "Vthd"}, {"ATHD", "Athd"}, {"IMP", "Z"}, {"RES", "R"}, {"REA", "X"},
            {"VHM", "V-Harm"}, {"AHM", "A-Harm"}, {"VRNG", "Vrng"}, {"ARNG", "Arng"}, {"HRS", "Hrs"},
            {"WHR", "Whr"}, {"VAHR", "VAhr"}, {"VARHR", "VArhr"}, {"AHR", "Ahr"}}

        ' Commands that take one argument after a space.
        Private Shared ReadOnly WithArgument As String() = {
            ":HRM:VLT:MAX", ":HRM:VLT:SEQ", ":HRM:AMP:MAX", ":HRM:AMP:SEQ", ":MOD:BAL", ":MOD:STB", ":SCL:VLT", ":SCL:AMP"}

        ' ----- settings and state, kept across sessions (Reset restores them) -----
        ''' <summary>Selected results as mnemonics, in selection order.</summary>
        Public Selection As List(Of String)
        Public VoltageHarmonics As HarmonicSetting
        Public CurrentHarmonics As HarmonicSetting
        ''' <summary>NOR, BAL, INR, STB or INT (:MOD:...).</summary>
        Public Mode As String
        Public BallastFrequency As Double
        Public StandbyWindow As Double
        ''' <summary>VLT or AMP (:FSR:...).</summary>
        Public FrequencySource As String
        Public VoltageScale As Double
        Public CurrentScale As Double
        ''' <summary>INT or EXT (:SHU:...).</summary>
        Public Shunt As String
        Public AutoZero As Boolean
        Public Blanking As Boolean
        Public IntegratorRunning As Boolean
        Public Hours, WattHours, VAHours, VArHours, AmpHours As Double
        ''' <summary>Wall clock for the integrator; tests may replace it.</summary>
        Public Clock As Func(Of DateTime) = Function() DateTime.UtcNow

        Private ReadOnly FixedSignalPath As String
        Private ReadOnly Gate As New Object
        Private LastTick As DateTime
        Private SignalData As Signal
        Private LoadedPath As String
        Private LoadedStamp As String
        Private LoadFailure As String

        ''' <summary>An analyzer in its power-on state. signalPath Nothing: PM1000PLUS_SIGNAL, else the file beside the assembly.</summary>
        Public Sub New(Optional ByVal signalPath As String = Nothing)
            FixedSignalPath = signalPath
            Reset()
        End Sub

        ''' <summary>Power-on settings: empty selection, harmonics 1..50 ALL, normal mode, scalings 1, integrator stopped and zero.</summary>
        Public Sub Reset()
            SyncLock Gate
                Selection = New List(Of String)
                VoltageHarmonics = New HarmonicSetting
                CurrentHarmonics = New HarmonicSetting
                Mode = "NOR" : BallastFrequency = 50 : StandbyWindow = 1
                FrequencySource = "VLT"
                VoltageScale = 1 : CurrentScale = 1
                Shunt = "INT" : AutoZero = True : Blanking = False
                IntegratorRunning = False
                Hours = 0 : WattHours = 0 : VAHours = 0 : VArHours = 0 : AmpHours = 0
                LastTick = Clock()
            End SyncLock
        End Sub

        ''' <summary>The file the analyzer reads its signal from.</summary>
        Public ReadOnly Property SignalPath As String
            Get
                If FixedSignalPath IsNot Nothing Then Return FixedSignalPath
                Dim fromEnvironment As String = Environment.GetEnvironmentVariable(SignalVariable)
                If Not String.IsNullOrEmpty(fromEnvironment) Then Return fromEnvironment
                Return Path.Combine(Path.GetDirectoryName(GetType(SimulatedAnalyzer).Assembly.Location), SignalFileName)
            End Get
        End Property

        ''' <summary>The resource names in the signal file; none while the file is missing or faulty.</summary>
        Public ReadOnly Property ResourceNames As String()
            Get
                SyncLock Gate
                    Refresh()
                    Return If(SignalData Is Nothing, New String() {}, SignalData.Resources)
                End SyncLock
            End Get
        End Property

        ''' <summary>Why the signal file cannot be used, or Nothing.</summary>
        Public ReadOnly Property SignalProblem As String
            Get
                SyncLock Gate
                    Refresh()
                    Return LoadFailure
                End SyncLock
            End Get
        End Property

        Public Sub Write(ByVal resource As String, ByVal command As String)
            SyncLock Gate
                Execute(resource, command) ' a query's reply is dropped
            End SyncLock
        End Sub

        Public Function Query(ByVal resource As String, ByVal command As String) As String
            SyncLock Gate
                Dim reply As String = Execute(resource, command)
                If reply Is Nothing Then Throw Timeout(command)
                Return reply & vbLf
            End SyncLock
        End Function

        ' Carries out one command; returns the reply without its LF, or Nothing for a command without one.
        Private Function Execute(ByVal resource As String, ByVal command As String) As String
            If resource.ToUpperInvariant().StartsWith("ASRL") Then
                ' A serial analyzer only sees a command once its line feed arrives.
                If Not command.EndsWith(vbLf) Then Throw Timeout(command)
            End If
            Dim text As String = command.TrimEnd(ChrW(10), ChrW(13))
            Advance() ' the integrator counts up to now with the signal and scalings in force so far
            Refresh()
            If SignalData Is Nothing Then Throw New VisaException("VI_ERROR_TMO: no analyzer answers (" & LoadFailure & ")")

            Dim head As String = text, argument As String = Nothing
            Dim space As Integer = text.IndexOf(" "c)
            If space >= 0 Then
                head = text.Substring(0, space)
                argument = text.Substring(space + 1).Trim()
            End If
            If (argument IsNot Nothing) <> WithArgument.Contains(head) Then Throw Timeout(command)

            Select Case head
                Case "*IDN?"
                    Return String.Join(",", SignalData.Producer, SignalData.Model, SignalData.Serial, SignalData.Firmware)
                Case ":FRF?"
                    Return String.Join(",", ReplyLabels())
                Case ":FRD?"
                    Return String.Join(",", ReplyValues(Measure()).Select(Function(v) Format(v)))
                Case ":SEL:CLR"
                    Selection.Clear()
                Case ":INT:MAN:RUN"
                    IntegratorRunning = True
                Case ":INT:MAN:STOP"
                    IntegratorRunning = False
                Case ":INT:RESET"
                    Hours = 0 : WattHours = 0 : VAHours = 0 : VArHours = 0 : AmpHours = 0
                Case ":HRM:VLT:MAX", ":HRM:AMP:MAX"
                    Dim order As Integer
                    If Not Integer.TryParse(argument, NumberStyles.None, CultureInfo.InvariantCulture, order) OrElse order < 1 OrElse order > MaxOrder Then Throw Timeout(command)
                    HarmonicSettingOf(head).MaxOrder = order
                Case ":HRM:VLT:SEQ", ":HRM:AMP:SEQ"
                    If argument <> "ALL" And argument <> "ODD" Then Throw Timeout(command)
                    HarmonicSettingOf(head).OddOnly = (argument = "ODD")
                Case ":MOD:NOR", ":MOD:INR", ":MOD:INT"
                    Mode = head.Substring(5)
                Case ":MOD:BAL"
                    Dim f As Double = NumberArgument(argument, command)
                    If f <> 50 And f <> 60 And f <> 400 Then Throw Timeout(command)
                    Mode = "BAL" : BallastFrequency = f
                Case ":MOD:STB"
                    Dim window As Double = NumberArgument(argument, command)
                    If window <= 0 Then Throw Timeout(command)
                    Mode = "STB" : StandbyWindow = window
                Case ":FSR:VLT", ":FSR:AMP"
                    FrequencySource = head.Substring(5)
                Case ":SCL:VLT", ":SCL:AMP"
                    Dim scale As Double = NumberArgument(argument, command)
                    If scale <= 0 Then Throw Timeout(command)
                    If head = ":SCL:VLT" Then VoltageScale = scale Else CurrentScale = scale
                Case ":SHU:INT", ":SHU:EXT"
                    Shunt = head.Substring(5)
                Case ":AZR:ON", ":AZR:OFF"
                    AutoZero = (head = ":AZR:ON")
                Case ":BLK:ON", ":BLK:OFF"
                    Blanking = (head = ":BLK:ON")
                Case Else
                    Dim mnemonic As String = If(head.StartsWith(":SEL:"), head.Substring(5), "")
                    If LabelOf(mnemonic) Is Nothing Then Throw Timeout(command)
                    If Not Selection.Contains(mnemonic) Then Selection.Add(mnemonic)
            End Select
            Return Nothing
        End Function

        Private Function HarmonicSettingOf(ByVal head As String) As HarmonicSetting
            Return If(head.StartsWith(":HRM:VLT"), VoltageHarmonics, CurrentHarmonics)
        End Function

        Private Shared Function NumberArgument(ByVal text As String, ByVal command As String) As Double
            Dim x As Double
            If Not Double.TryParse(text, NumberStyles.Float, CultureInfo.InvariantCulture, x) Then Throw Timeout(command)
            Return x
        End Function

        Private Shared Function Timeout(ByVal command As String) As VisaException
            Return New VisaException("VI_ERROR_TMO: timeout expired before operation completed (" & command.TrimEnd(ChrW(10), ChrW(13)) & ")")
        End Function

        Public Shared Function LabelOf(ByVal mnemonic As String) As String
            For k As Integer = 0 To Results.GetLength(0) - 1
                If Results(k, 0) = mnemonic Then Return Results(k, 1)
            Next
            Return Nothing
        End Function

        ''' <summary>Selected results in reply order: the others in selection order, then V-Harm, then A-Harm.</summary>
        Public Function ReplyOrder() As List(Of String)
            Dim order As List(Of String) = Selection.Where(Function(m) m <> "VHM" And m <> "AHM").ToList()
            If Selection.Contains("VHM") Then order.Add("VHM")
            If Selection.Contains("AHM") Then order.Add("AHM")
            Return order
        End Function

        Public Function ReplyLabels() As List(Of String)
            Dim labels As New List(Of String)
            For Each m As String In ReplyOrder()
                Select Case m
                    Case "VHM" : labels.AddRange(VoltageHarmonics.Orders().SelectMany(Function(n) {"V" & n & "m", "V" & n & "p"}))
                    Case "AHM" : labels.AddRange(CurrentHarmonics.Orders().SelectMany(Function(n) {"A" & n & "m", "A" & n & "p"}))
                    Case Else : labels.Add(LabelOf(m))
                End Select
            Next
            Return labels
        End Function

        Public Function ReplyValues(ByVal r As Measurement) As List(Of Double)
            Dim values As New List(Of Double)
            For Each m As String In ReplyOrder()
                Select Case m
                    Case "VHM" : values.AddRange(VoltageHarmonics.Orders().SelectMany(Function(n) {r.VMag(n), r.VPhase(n)}))
                    Case "AHM" : values.AddRange(CurrentHarmonics.Orders().SelectMany(Function(n) {r.AMag(n), r.APhase(n)}))
                    Case Else : values.Add(ValueOf(m, r))
                End Select
            Next
            Return values
        End Function

        Private Function ValueOf(ByVal mnemonic As String, ByVal r As Measurement) As Double
            Select Case mnemonic
                Case "VLT" : Return r.Vrms
                Case "AMP" : Return r.Arms
                Case "WAT" : Return r.Watt
                Case "VAS" : Return r.VA
                Case "VAR" : Return r.VAr
                Case "FRQ" : Return r.Freq
                Case "PWF" : Return r.PF
                Case "VPK+" : Return r.VpkPlus
                Case "VPK-" : Return r.VpkMinus
                Case "APK+" : Return r.ApkPlus
                Case "APK-" : Return r.ApkMinus
                Case "VDC" : Return r.Vdc
                Case "ADC" : Return r.Adc
                Case "VCF" : Return r.Vcf
                Case "ACF" : Return r.Acf
                Case "VTHD" : Return r.Vthd
                Case "ATHD" : Return r.Athd
                Case "IMP" : Return r.Z
                Case "RES" : Return r.R
                Case "REA" : Return r.X
                Case "VRNG" : Return r.Vrng
                Case "ARNG" : Return r.Arng
                Case "HRS" : Return Hours
                Case "WHR" : Return WattHours
                Case "VAHR" : Return VAHours
                Case "VARHR" : Return VArHours
                Case Else : Return AmpHours ' AHR
            End Select
        End Function

        ''' <summary>Reply number: invariant culture, up to 10 significant digits, never "-0".</summary>
        Public Shared Function Format(ByVal x As Double) As String
            If x = 0 Then x = 0.0 ' turns -0 into 0
            Return x.ToString("G10", CultureInfo.InvariantCulture)
        End Function

        ' ----- signal file -----

        ' Reads the signal file again when its path, last-write time or length changed.
        Private Sub Refresh()
            Dim filePath As String = SignalPath
            Dim info As New FileInfo(filePath)
            If Not info.Exists Then
                SignalData = Nothing : LoadedPath = Nothing
                LoadFailure = "signal file " & filePath & " not found"
                Return
            End If
            Dim stamp As String = info.LastWriteTimeUtc.Ticks & "/" & info.Length
            If filePath = LoadedPath And stamp = LoadedStamp Then Return
            Try
                SignalData = Signal.Load(filePath)
                LoadFailure = Nothing
            Catch ex As IOException
                ' Being written just now: keep what we have and try again next time.
                If SignalData Is Nothing Then LoadFailure = "signal file " & filePath & ": " & ex.Message
                Return
            Catch ex As VisaException
                SignalData = Nothing
                LoadFailure = ex.Message
            End Try
            LoadedPath = filePath : LoadedStamp = stamp
        End Sub

        ' ----- measuring -----

        ''' <summary>All results from the current signal file, scaled by :SCL:VLT and :SCL:AMP.</summary>
        Public Function Measure() As Measurement
            SyncLock Gate
                Refresh()
                If SignalData Is Nothing Then Throw New VisaException("VI_ERROR_TMO: no analyzer answers (" & LoadFailure & ")")
                Return Measure(SignalData)
            End SyncLock
        End Function

        Private Function Measure(ByVal s As Signal) As Measurement
            Dim r As New Measurement
            Dim v As Double() = Waveform(s.VoltageDc, s.Voltage, VoltageScale)
            Dim i As Double() = Waveform(s.CurrentDc, s.Current, CurrentScale)

            r.Vrms = Rms(v) : r.Arms = Rms(i)
            r.Vdc = Clean(v.Average(), r.Vrms) : r.Adc = Clean(i.Average(), r.Arms)
            r.VpkPlus = v.Max() : r.VpkMinus = v.Min()
            r.ApkPlus = i.Max() : r.ApkMinus = i.Min()
            Dim vPeak As Double = Math.Max(Math.Abs(r.VpkPlus), Math.Abs(r.VpkMinus))
            Dim aPeak As Double = Math.Max(Math.Abs(r.ApkPlus), Math.Abs(r.ApkMinus))
            r.Vcf = Ratio(vPeak, r.Vrms) : r.Acf = Ratio(aPeak, r.Arms)
            ' The range belongs to the input, so it is chosen from the unscaled peak.
            r.Vrng = RangeFor(vPeak / VoltageScale, VoltageRanges)
            r.Arng = RangeFor(aPeak / CurrentScale, CurrentRanges)

            Dim Vph(MaxOrder), Aph(MaxOrder) As Double
            Analyse(v, r.VMag, Vph, r.Vrms)
            Analyse(i, r.AMag, Aph, r.Arms)
            r.Vthd = Thd(r.VMag) : r.Athd = Thd(r.AMag)
            ' Phases are referred to the voltage fundamental by a time shift: order n moves by n times its angle.
            Dim reference As Double = If(r.VMag(1) > 0, Vph(1), 0.0)
            For n As Integer = 1 To MaxOrder
                r.VPhase(n) = If(r.VMag(n) > 0, Degrees(Vph(n) - n * reference), 0.0)
                r.APhase(n) = If(r.AMag(n) > 0, Degrees(Aph(n) - n * reference), 0.0)
            Next

            r.Watt = Clean(Enumerable.Range(0, Samples).Average(Function(k) v(k) * i(k)), r.Vrms * r.Arms)
            r.VA = r.Vrms * r.Arms
            ' VAr is sqrt(VA² - W²), positive when the current's fundamental lags the voltage's
            ' (inductive), negative when it leads. Below 1e-6 VA it is rounding and reads 0.
            Dim q As Double = Math.Sqrt(Math.Max(0, r.VA * r.VA - r.Watt * r.Watt))
            If q <= 0.000001 * r.VA Then q = 0
            Dim leads As Boolean = r.VMag(1) > 0 And r.AMag(1) > 0 And Math.Sin((Vph(1) - Aph(1)) * Math.PI / 180) < 0
            r.VAr = If(leads, -q, q)
            r.PF = Ratio(r.Watt, r.VA)
            r.Z = Ratio(r.Vrms, r.Arms)
            r.R = Ratio(r.Watt, r.Arms * r.Arms)
            r.X = Ratio(r.VAr, r.Arms * r.Arms)

            Dim source As Double = If(FrequencySource = "AMP", r.AMag(1), r.VMag(1))
            r.Freq = If(source > 0, s.Frequency, 0.0)
            Return r
        End Function

        ' One period, Samples points: dc + sum of rms*sqrt2*sin(2*pi*n*f*t + phase) at t = k/(Samples*f).
        Private Shared Function Waveform(ByVal dc As Double, ByVal harmonics As Dictionary(Of Integer, Double()), ByVal scale As Double) As Double()
            Dim w(Samples - 1) As Double
            For k As Integer = 0 To Samples - 1
                Dim x As Double = dc
                For Each h As KeyValuePair(Of Integer, Double()) In harmonics
                    x += h.Value(0) * Math.Sqrt(2) * Math.Sin(2 * Math.PI * h.Key * k / Samples + h.Value(1) * Math.PI / 180)
                Next
                w(k) = x * scale
            Next
            Return w
        End Function

        ' DFT of orders 1..MaxOrder: rms magnitude and phase of each order's sine, in degrees.
        Private Shared Sub Analyse(ByVal w As Double(), ByVal magnitude As Double(), ByVal phase As Double(), ByVal size As Double)
            For n As Integer = 1 To MaxOrder
                Dim re As Double = 0, im As Double = 0
                For k As Integer = 0 To Samples - 1
                    Dim angle As Double = 2 * Math.PI * n * k / Samples
                    re += w(k) * Math.Cos(angle)
                    im -= w(k) * Math.Sin(angle)
                Next
                ' Peak amplitude is 2/N |X|; a sine at phase p shows as a cosine at p - 90°.
                magnitude(n) = Clean(Math.Sqrt(re * re + im * im) * 2 / Samples / Math.Sqrt(2), size)
                phase(n) = Math.Atan2(im, re) * 180 / Math.PI + 90
            Next
        End Sub

        Private Shared Function Rms(ByVal w As Double()) As Double
            Return Math.Sqrt(w.Average(Function(x) x * x))
        End Function

        ' THD in %: sqrt(sum of orders 2..50 squared) / fundamental.
        Private Shared Function Thd(ByVal magnitude As Double()) As Double
            Dim sum As Double = 0
            For n As Integer = 2 To MaxOrder
                sum += magnitude(n) * magnitude(n)
            Next
            Return Ratio(Math.Sqrt(sum) * 100, magnitude(1))
        End Function

        Private Shared Function RangeFor(ByVal peak As Double, ByVal ranges As Double()) As Double
            For Each r As Double In ranges
                If peak <= r Then Return r
            Next
            Return ranges(ranges.Length - 1) ' over range
        End Function

        Private Shared Function Ratio(ByVal a As Double, ByVal b As Double) As Double
            Return If(b = 0, Undefined, a / b)
        End Function

        ' Sampling leaves values of about 1e-14 where there should be none; below 1e-9 of size they read 0.
        Private Shared Function Clean(ByVal x As Double, ByVal size As Double) As Double
            Return If(Math.Abs(x) <= 0.000000001 * size, 0.0, x)
        End Function

        ' An angle in degrees brought into -180 < a <= 180.
        Private Shared Function Degrees(ByVal a As Double) As Double
            a = a Mod 360
            If a <= -180 Then a += 360
            If a > 180 Then a -= 360
            Return If(Math.Abs(a) < 0.000000001, 0.0, a)
        End Function

        ' ----- integrator -----

        ' Adds the time since the last command, and the energy at the present rates, while running.
        Private Sub Advance()
            Dim now As DateTime = Clock()
            Dim h As Double = (now - LastTick).TotalHours
            LastTick = now
            If Not IntegratorRunning Or h <= 0 Or SignalData Is Nothing Then Return
            Dim r As Measurement = Measure(SignalData)
            Hours += h
            WattHours += r.Watt * h
            VAHours += r.VA * h
            VArHours += r.VAr * h
            AmpHours += r.Arms * h
        End Sub
    End Class

End Namespace
