Imports System.IO
Imports NationalInstruments.VisaNS

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The clock's time (HH-mm-ss) beside Today (yyyy-MM-dd), both set by StampClock.
    ''' </summary>
    Private Time As String

#Region " SESSION "

    ''' <summary>
    ''' Opens mbSession on the named resource. A serial (ASRL) resource gets the serial settings
    ''' kept in BaudRate, DataBits, ParityBit, StopBits and FlowControl.
    ''' </summary>
    Public Sub OpenSession(ByVal _ResourceName As String)
        Dim mySession As Session = ResourceManager.GetLocalManager().Open(_ResourceName)
        If TypeOf mySession Is SerialSession Then
            mySerialSession = CType(mySession, SerialSession)
            mySerialSession.BaudRate = CInt(BaudRate)
            mySerialSession.DataBits = CShort(DataBits)
            mySerialSession.Parity = ParityBit
            mySerialSession.StopBits = StopBits
            mySerialSession.FlowControl = FlowControl
        End If
        mbSession = CType(mySession, MessageBasedSession)
    End Sub

    ''' <summary>
    ''' Closes and releases the open session, if any.
    ''' </summary>
    Public Sub CloseSession()
        If mbSession IsNot Nothing Then
            mbSession.Dispose()
            mbSession = Nothing
        End If
        mySerialSession = Nothing
    End Sub

    ''' <summary>
    ''' Shows a reply's control characters as escape text, e.g. a line feed as "\n".
    ''' </summary>
    Public Function InsertCommonEscapeSequences(ByVal s As String) As String
        Return s.Replace("\", "\\").Replace(vbCr, "\r").Replace(vbLf, "\n").Replace(vbTab, "\t")
    End Function

    ''' <summary>
    ''' Sends one command on a session of its own, in upper case, with a line feed for a serial
    ''' (ASRL) resource.
    ''' </summary>
    Public Sub SendCommand(ByVal command As String)
        command = command.ToUpper
        If ResourceName.Contains("ASRL") Then
            command &= vbLf
        End If
        OpenSession(ResourceName)
        Try
            mbSession.Write(command)
        Finally
            CloseSession()
        End Try
    End Sub

    ''' <summary>
    ''' Sends the operating mode with its option and the input settings to the analyzer.
    ''' </summary>
    Public Sub SendInputSettings()
        If ResourceName = "" Then Exit Sub
        Select Case OperatingMode
            Case Operating_Mode.Normal : SendCommand(":MOD:NOR")
            Case Operating_Mode.Ballast : SendCommand(":MOD:BAL " & BallastModeFrequency)
            Case Operating_Mode.Inrush : SendCommand(":MOD:INR")
            Case Operating_Mode.Standby : SendCommand(":MOD:STB " & StandbyModeTimeWindow)
            Case Operating_Mode.Integrator : SendCommand(":MOD:INT")
        End Select
        SendCommand(If(FrequencySource = Frequency_Source.Voltage, ":FSR:VLT", ":FSR:AMP"))
        SendCommand(":SCL:VLT " & VoltageScaling.ToString(Globalization.CultureInfo.InvariantCulture))
        SendCommand(":SCL:AMP " & CurrentScaling.ToString(Globalization.CultureInfo.InvariantCulture))
        SendCommand(If(CurrentInput = ShuntMode.InternalShunt, ":SHU:INT", ":SHU:EXT"))
        SendCommand(If(AutoZero, ":AZR:ON", ":AZR:OFF"))
        SendCommand(If(Blanking, ":BLK:ON", ":BLK:OFF"))
    End Sub

    ''' <summary>
    ''' Clears the analyzer's result list and selects the current mode's measurement items, with
    ''' the mode's harmonic range and sequence.
    ''' </summary>
    Public Sub SendMeasurementSelection()
        If ResourceName = "" Then Exit Sub
        Dim Lists() As Collection = ModeCollections()
        Dim Items As Collection = If(Lists Is Nothing, MeasurementItems, Lists(1))
        Dim VltsRange As Integer = VltsHarmRange, AmpsRange As Integer = AmpsHarmRange
        Dim VltsSequence As Harmonic_Sequence = VltsHarmSequence, AmpsSequence As Harmonic_Sequence = AmpsHarmSequence
        Select Case OperatingMode
            Case Operating_Mode.Ballast
                VltsRange = VltsHarmRange_BallastMode : AmpsRange = AmpsHarmRange_BallastMode
                VltsSequence = VltsHarmSequence_BallastMode : AmpsSequence = AmpsHarmSequence_BallastMode
            Case Operating_Mode.Standby
                VltsRange = VltsHarmRange_StandbyMode : AmpsRange = AmpsHarmRange_StandbyMode
                VltsSequence = VltsHarmSequence_StandbyMode : AmpsSequence = AmpsHarmSequence_StandbyMode
        End Select

        ClearMeasurement()
        For Each Item As String In Items
            If Item = "V-Harm" Then
                SendCommand(":HRM:VLT:MAX " & VltsRange)
                SendCommand(If(VltsSequence = Harmonic_Sequence.Odd_Only, ":HRM:VLT:SEQ ODD", ":HRM:VLT:SEQ ALL"))
            ElseIf Item = "A-Harm" Then
                SendCommand(":HRM:AMP:MAX " & AmpsRange)
                SendCommand(If(AmpsSequence = Harmonic_Sequence.Odd_Only, ":HRM:AMP:SEQ ODD", ":HRM:AMP:SEQ ALL"))
            End If
            SendCommand(":SEL:" & Mnemonic(Item))
        Next
    End Sub

    ''' <summary>
    ''' MainForm's lists for the current operating mode: measurement indices, measurement items,
    ''' trend indices and trend items, in that order; Nothing when no mode is set.
    ''' </summary>
    Friend Shared Function ModeCollections() As Collection()
        Select Case OperatingMode
            Case Operating_Mode.Normal
                Return {MeasurementIndices, MeasurementItems, TrendMeasurementIndices, TrendMeasurementItems}
            Case Operating_Mode.Ballast
                Return {MeasurementIndices_BallastMode, MeasurementItems_BallastMode, TrendMeasurementIndices_BallastMode, TrendMeasurementItems_BallastMode}
            Case Operating_Mode.Inrush
                Return {MeasurementIndices_InrushMode, MeasurementItems_InrushMode, TrendMeasurementIndices_InrushMode, TrendMeasurementItems_InrushMode}
            Case Operating_Mode.Integrator
                Return {MeasurementIndices_IntegratorMode, MeasurementItems_IntegratorMode, TrendMeasurementIndices_IntegratorMode, TrendMeasurementItems_IntegratorMode}
            Case Operating_Mode.Standby
                Return {MeasurementIndices_StandbyMode, MeasurementItems_StandbyMode, TrendMeasurementIndices_StandbyMode, TrendMeasurementItems_StandbyMode}
        End Select
        Return Nothing
    End Function

    ''' <summary>
    ''' The analyzer's mnemonic for a measurement item's label.
    ''' </summary>
    Private Function Mnemonic(ByVal Item As String) As String
        Select Case Item
            Case "Vrms" : Return "VLT"
            Case "Arms" : Return "AMP"
            Case "Watt" : Return "WAT"
            Case "VA" : Return "VAS"
            Case "VAr" : Return "VAR"
            Case "Freq" : Return "FRQ"
            Case "PF" : Return "PWF"
            Case "Z" : Return "IMP"
            Case "R" : Return "RES"
            Case "X" : Return "REA"
            Case "V-Harm" : Return "VHM"
            Case "A-Harm" : Return "AHM"
            Case Else : Return Item
        End Select
    End Function

#End Region ' SESSION

    ''' <summary>
    ''' Sets Today and Time from the clock.
    ''' </summary>
    Private Sub StampClock()
        Dim _now As DateTime = DateTime.Now
        Today = _now.ToString("yyyy-MM-dd")
        Time = _now.ToString("HH-mm-ss")
    End Sub

    ''' <summary>
    ''' Prints a bitmap through myPrintDocument, as the Print menu does after its dialog.
    ''' </summary>
    Friend Sub PrintBitmap(ByVal bmp As Bitmap)
        myPrintBitmap = bmp
        myPrintDocument.Print()
    End Sub

#Region " SETUP FILE "

    ''' <summary>
    ''' Turns display labels back into the current OperatingMode's measurement numbers; the
    ''' inverse of IndicesToItems.
    ''' </summary>
    Function ItemsToIndices(ByVal _MeasurementItems As Collection) As Collection
        Dim AllIndices As New Collection
        For i As Integer = 0 To [Enum].GetValues(GetType(MeasurementIndex_Meter)).Length - 1
            AllIndices.Add(i)
        Next
        Dim AllItems As Collection = IndicesToItems(AllIndices)
        Dim Indices As New Collection
        For Each Item As String In _MeasurementItems
            For i As Integer = 0 To AllIndices.Count - 1
                If AllItems.Contains(CStr(i)) AndAlso AllItems(CStr(i)) = Item Then Indices.Add(i)
            Next
        Next
        Return Indices
    End Function

    ''' <summary>
    ''' The MainForm fields a setup file holds, by name, in the order they are written.
    ''' </summary>
    Private Shared ReadOnly SetupFields As String() = {
        "OperatingMode", "BallastModeFrequency", "StandbyModeTimeWindow", "FrequencySource",
        "VoltageScaling", "CurrentScaling", "CurrentInput", "AutoZero", "Blanking",
        "VltsHarmRange", "AmpsHarmRange", "VltsHarmSequence", "AmpsHarmSequence",
        "VltsHarmRange_BallastMode", "AmpsHarmRange_BallastMode", "VltsHarmSequence_BallastMode", "AmpsHarmSequence_BallastMode",
        "VltsHarmRange_StandbyMode", "AmpsHarmRange_StandbyMode", "VltsHarmSequence_StandbyMode", "AmpsHarmSequence_StandbyMode",
        "MeasurementItems", "MeasurementItems_BallastMode", "MeasurementItems_InrushMode",
        "MeasurementItems_IntegratorMode", "MeasurementItems_StandbyMode",
        "TrendMeasurementIndices", "TrendMeasurementItems",
        "TrendMeasurementIndices_BallastMode", "TrendMeasurementItems_BallastMode",
        "TrendMeasurementIndices_InrushMode", "TrendMeasurementItems_InrushMode",
        "TrendMeasurementIndices_IntegratorMode", "TrendMeasurementItems_IntegratorMode",
        "TrendMeasurementIndices_StandbyMode", "TrendMeasurementItems_StandbyMode",
        "TrendDuration_Minute", "TrendDuration_Second", "DatalogTimeSlice", "DatalogFileLocation"}

    ''' <summary>
    ''' Writes what the wizards have set as Name=Value lines; a list is written comma-separated,
    ''' an enum as its number. Throws when nothing has been set up yet.
    ''' </summary>
    Public Sub SaveSetup(ByVal FileName As String)
        If OperatingMode = Operating_Mode.NotSet Then
            Throw New InvalidOperationException("PM1000+ hasn't been set up yet.")
        End If
        Dim Lines As New List(Of String)
        For Each Name As String In SetupFields
            Dim Value As Object = GetType(MainForm).GetField(Name).GetValue(Me)
            If TypeOf Value Is Collection Then
                Value = String.Join(",", CType(Value, Collection).Cast(Of Object).Select(Function(o) CStr(o)))
            ElseIf TypeOf Value Is [Enum] Then
                Value = CInt(Value)
            End If
            Lines.Add(Name & "=" & Convert.ToString(Value, Globalization.CultureInfo.InvariantCulture))
        Next
        File.WriteAllLines(FileName, Lines)
    End Sub

    ''' <summary>
    ''' Reads a file written by SaveSetup back into the settings, rebuilds each mode's
    ''' measurement indices from its items, and sends the setup to the analyzer when a resource
    ''' is set.
    ''' </summary>
    Public Sub OpenSetup(ByVal FileName As String)
        Dim Loaded As New Dictionary(Of String, String)
        For Each Line As String In File.ReadAllLines(FileName)
            Dim Pos As Integer = Line.IndexOf("=")
            If Pos > 0 AndAlso SetupFields.Contains(Line.Substring(0, Pos)) Then
                Loaded(Line.Substring(0, Pos)) = Line.Substring(Pos + 1)
            End If
        Next
        If Not Loaded.ContainsKey("OperatingMode") Then
            Throw New InvalidDataException(FileName & " is not a PM1000+ setup file.")
        End If

        For Each Setting In Loaded
            Dim Field As Reflection.FieldInfo = GetType(MainForm).GetField(Setting.Key)
            If Field.FieldType Is GetType(Collection) Then
                Dim List As Collection = CType(Field.GetValue(Me), Collection)
                List.Clear()
                For Each Item As String In Setting.Value.Split(New Char() {","c}, StringSplitOptions.RemoveEmptyEntries)
                    List.Add(If(Setting.Key.StartsWith("TrendMeasurementIndices"), CObj(CInt(Item)), Item))
                Next
            ElseIf Field.FieldType.IsEnum Then
                Field.SetValue(Me, [Enum].ToObject(Field.FieldType, CInt(Setting.Value)))
            Else
                Field.SetValue(Me, Convert.ChangeType(Setting.Value, Field.FieldType, Globalization.CultureInfo.InvariantCulture))
            End If
        Next

        ' ItemsToIndices reads the current mode, so each mode's list is converted under its mode.
        Dim LoadedMode As Operating_Mode = OperatingMode
        OperatingMode = Operating_Mode.Normal : MeasurementIndices = ItemsToIndices(MeasurementItems)
        OperatingMode = Operating_Mode.Ballast : MeasurementIndices_BallastMode = ItemsToIndices(MeasurementItems_BallastMode)
        OperatingMode = Operating_Mode.Inrush : MeasurementIndices_InrushMode = ItemsToIndices(MeasurementItems_InrushMode)
        OperatingMode = Operating_Mode.Integrator : MeasurementIndices_IntegratorMode = ItemsToIndices(MeasurementItems_IntegratorMode)
        OperatingMode = Operating_Mode.Standby : MeasurementIndices_StandbyMode = ItemsToIndices(MeasurementItems_StandbyMode)
        OperatingMode = LoadedMode

        ChangeOperatingMode(OperatingMode.ToString())
        OperationModeStatusChanged()
        SendInputSettings()
        SendMeasurementSelection()
    End Sub

#End Region ' SETUP FILE

End Class
