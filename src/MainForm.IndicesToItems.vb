' Turns a collection of measurement indices into a Collection of display labels such as "Vrms" or
' "Vpk+", chosen through the enum that belongs to the current OperatingMode. OperatingMode is the
' only shared state read here, so the same numeric index can produce a different label, or none,
' after the mode changes. Callers should therefore convert indices while the mode they were chosen
' under is still active. Each label is stored with its index as the key, so the result carries
' both the text and the index it came from.
Imports NationalInstruments.VisaNS

Partial Public Class MainForm
    Inherits Form

#Region "LIST INDICES STUFF, QUANTIFY"

    ''' <summary>
    ''' The Function declares no return type, so its value comes back as Object. Callers must treat
    ''' it as a Collection, by cast or late binding, to read labels by position or by key.
    ''' </summary>
    Function IndicesToItems(ByVal _MeasurementIndices As Collection)

        ' The result is a Microsoft.VisualBasic.Collection, which is 1-based and optionally keyed.
        ' Nothing is added to it for an index that has no member in the current mode's enum.
        Dim Items As New Collection

        ' If OperatingMode matches none of the Cases, no loop runs and an empty Collection is
        ' returned.
        Select Case OperatingMode

            Case Operating_Mode.Normal

                ' Labels come out in the order the indices appear in the input, not in enum order.
                ' Indices unknown to the mode are dropped without error.
                For Each _Index In _MeasurementIndices
                    ' Each test is a separate If rather than ElseIf, so every member is compared
                    ' with the same element. Collection.Add takes the label as Item and the enum
                    ' value as Key. Key is a String parameter, so the value is stored as its
                    ' numeric text. An index repeated in the input makes Add raise an
                    ' ArgumentException, because that key already exists.
                    If _Index = MeasurementIndex_Meter.Vrms Then Items.Add("Vrms", MeasurementIndex_Meter.Vrms)
                    If _Index = MeasurementIndex_Meter.Arms Then Items.Add("Arms", MeasurementIndex_Meter.Arms)
                    If _Index = MeasurementIndex_Meter.Watt Then Items.Add("Watt", MeasurementIndex_Meter.Watt)
                    If _Index = MeasurementIndex_Meter.VA Then Items.Add("VA", MeasurementIndex_Meter.VA)
                    If _Index = MeasurementIndex_Meter.VAr Then Items.Add("VAr", MeasurementIndex_Meter.VAr)
                    If _Index = MeasurementIndex_Meter.Freq Then Items.Add("Freq", MeasurementIndex_Meter.Freq)
                    If _Index = MeasurementIndex_Meter.PF Then Items.Add("PF", MeasurementIndex_Meter.PF)
                    If _Index = MeasurementIndex_Meter.VpkPlus Then Items.Add("Vpk+", MeasurementIndex_Meter.VpkPlus)
                    If _Index = MeasurementIndex_Meter.VpkMinus Then Items.Add("Vpk-", MeasurementIndex_Meter.VpkMinus)
                    If _Index = MeasurementIndex_Meter.ApkPlus Then Items.Add("Apk+", MeasurementIndex_Meter.ApkPlus)
                    If _Index = MeasurementIndex_Meter.ApkMinus Then Items.Add("Apk-", MeasurementIndex_Meter.ApkMinus)
                    If _Index = MeasurementIndex_Meter.Vdc Then Items.Add("Vdc", MeasurementIndex_Meter.Vdc)
                    If _Index = MeasurementIndex_Meter.Adc Then Items.Add("Adc", MeasurementIndex_Meter.Adc)
                    If _Index = MeasurementIndex_Meter.Vcf Then Items.Add("Vcf", MeasurementIndex_Meter.Vcf)
                    If _Index = MeasurementIndex_Meter.Acf Then Items.Add("Acf", MeasurementIndex_Meter.Acf)
                    If _Index = MeasurementIndex_Meter.Vthd Then Items.Add("Vthd", MeasurementIndex_Meter.Vthd)
                    If _Index = MeasurementIndex_Meter.Athd Then Items.Add("Athd", MeasurementIndex_Meter.Athd)
                    ' Z, R and X are matched only in Normal mode; no other Case below lists them.
                    If _Index = MeasurementIndex_Meter.Z Then Items.Add("Z", MeasurementIndex_Meter.Z)
                    If _Index = MeasurementIndex_Meter.R Then Items.Add("R", MeasurementIndex_Meter.R)
                    If _Index = MeasurementIndex_Meter.X Then Items.Add("X", MeasurementIndex_Meter.X)
                    ' Harmonic labels are written with a hyphen ("V-Harm", "A-Harm") even though
                    ' the enum members are not.
                    If _Index = MeasurementIndex_Meter.VHarm Then Items.Add("V-Harm", MeasurementIndex_Meter.VHarm)
                    If _Index = MeasurementIndex_Meter.AHarm Then Items.Add("A-Harm", MeasurementIndex_Meter.AHarm)
                    If _Index = MeasurementIndex_Meter.Vrng Then Items.Add("Vrng", MeasurementIndex_Meter.Vrng)
                    If _Index = MeasurementIndex_Meter.Arng Then Items.Add("Arng", MeasurementIndex_Meter.Arng)
                Next

            ' Integrator, Inrush and Standby each accept only the members listed in their own Case. The
            ' same label in two modes is matched through different enums, so keep each list in
            ' step with its own enum.
            Case Operating_Mode.Integrator

                ' Integrator matches through MeasurementIndex_Pulse. It shares the first seven
                ' labels and the two range labels with Normal but has no peak, DC, crest-factor or
                ' THD entries.
                For Each _Index In _MeasurementIndices
                    If _Index = MeasurementIndex_Pulse.Vrms Then Items.Add("Vrms", MeasurementIndex_Pulse.Vrms)
                    If _Index = MeasurementIndex_Pulse.Arms Then Items.Add("Arms", MeasurementIndex_Pulse.Arms)
                    If _Index = MeasurementIndex_Pulse.Watt Then Items.Add("Watt", MeasurementIndex_Pulse.Watt)
                    If _Index = MeasurementIndex_Pulse.VA Then Items.Add("VA", MeasurementIndex_Pulse.VA)
                    If _Index = MeasurementIndex_Pulse.VAr Then Items.Add("VAr", MeasurementIndex_Pulse.VAr)
                    If _Index = MeasurementIndex_Pulse.Freq Then Items.Add("Freq", MeasurementIndex_Pulse.Freq)
                    If _Index = MeasurementIndex_Pulse.PF Then Items.Add("PF", MeasurementIndex_Pulse.PF)
                    ' Hrs, Whr, VAhr, VArhr and Ahr appear only in this mode's list.
                    If _Index = MeasurementIndex_Pulse.Hrs Then Items.Add("Hrs", MeasurementIndex_Pulse.Hrs)
                    If _Index = MeasurementIndex_Pulse.Whr Then Items.Add("Whr", MeasurementIndex_Pulse.Whr)
                    If _Index = MeasurementIndex_Pulse.VAhr Then Items.Add("VAhr", MeasurementIndex_Pulse.VAhr)
                    If _Index = MeasurementIndex_Pulse.VArhr Then Items.Add("VArhr", MeasurementIndex_Pulse.VArhr)
                    If _Index = MeasurementIndex_Pulse.Ahr Then Items.Add("Ahr", MeasurementIndex_Pulse.Ahr)
                    If _Index = MeasurementIndex_Pulse.Vrng Then Items.Add("Vrng", MeasurementIndex_Pulse.Vrng)
                    If _Index = MeasurementIndex_Pulse.Arng Then Items.Add("Arng", MeasurementIndex_Pulse.Arng)
                Next

            ' Ballast matches through MeasurementIndex_Scope. It accepts every label Normal does
            ' except Z, R and X.
            Case Operating_Mode.Ballast

                For Each _Index In _MeasurementIndices
                    If _Index = MeasurementIndex_Scope.Vrms Then Items.Add("Vrms", MeasurementIndex_Scope.Vrms)
                    If _Index = MeasurementIndex_Scope.Arms Then Items.Add("Arms", MeasurementIndex_Scope.Arms)
                    If _Index = MeasurementIndex_Scope.Watt Then Items.Add("Watt", MeasurementIndex_Scope.Watt)
                    If _Index = MeasurementIndex_Scope.VA Then Items.Add("VA", MeasurementIndex_Scope.VA)
                    If _Index = MeasurementIndex_Scope.VAr Then Items.Add("VAr", MeasurementIndex_Scope.VAr)
                    If _Index = MeasurementIndex_Scope.Freq Then Items.Add("Freq", MeasurementIndex_Scope.Freq)
                    If _Index = MeasurementIndex_Scope.PF Then Items.Add("PF", MeasurementIndex_Scope.PF)
                    If _Index = MeasurementIndex_Scope.VpkPlus Then Items.Add("Vpk+", MeasurementIndex_Scope.VpkPlus)
                    If _Index = MeasurementIndex_Scope.VpkMinus Then Items.Add("Vpk-", MeasurementIndex_Scope.VpkMinus)
                    If _Index = MeasurementIndex_Scope.ApkPlus Then Items.Add("Apk+", MeasurementIndex_Scope.ApkPlus)
                    If _Index = MeasurementIndex_Scope.ApkMinus Then Items.Add("Apk-", MeasurementIndex_Scope.ApkMinus)
                    If _Index = MeasurementIndex_Scope.Vdc Then Items.Add("Vdc", MeasurementIndex_Scope.Vdc)
                    If _Index = MeasurementIndex_Scope.Adc Then Items.Add("Adc", MeasurementIndex_Scope.Adc)
                    If _Index = MeasurementIndex_Scope.Vcf Then Items.Add("Vcf", MeasurementIndex_Scope.Vcf)
                    If _Index = MeasurementIndex_Scope.Acf Then Items.Add("Acf", MeasurementIndex_Scope.Acf)
                    If _Index = MeasurementIndex_Scope.Vthd Then Items.Add("Vthd", MeasurementIndex_Scope.Vthd)
                    If _Index = MeasurementIndex_Scope.Athd Then Items.Add("Athd", MeasurementIndex_Scope.Athd)
                    If _Index = MeasurementIndex_Scope.VHarm Then Items.Add("V-Harm", MeasurementIndex_Scope.VHarm)
                    If _Index = MeasurementIndex_Scope.AHarm Then Items.Add("A-Harm", MeasurementIndex_Scope.AHarm)
                    If _Index = MeasurementIndex_Scope.Vrng Then Items.Add("Vrng", MeasurementIndex_Scope.Vrng)
                    If _Index = MeasurementIndex_Scope.Arng Then Items.Add("Arng", MeasurementIndex_Scope.Arng)
                Next

            ' Inrush matches through MeasurementIndex_Snap and keeps eight labels: Vrms, Freq, the
            ' four peak labels and the two range labels. An index for Arms or Watt, for example,
            ' yields nothing here.
            Case Operating_Mode.Inrush

                For Each _Index In _MeasurementIndices
                    If _Index = MeasurementIndex_Snap.Vrms Then Items.Add("Vrms", MeasurementIndex_Snap.Vrms)
                    If _Index = MeasurementIndex_Snap.Freq Then Items.Add("Freq", MeasurementIndex_Snap.Freq)
                    If _Index = MeasurementIndex_Snap.VpkPlus Then Items.Add("Vpk+", MeasurementIndex_Snap.VpkPlus)
                    If _Index = MeasurementIndex_Snap.VpkMinus Then Items.Add("Vpk-", MeasurementIndex_Snap.VpkMinus)
                    If _Index = MeasurementIndex_Snap.ApkPlus Then Items.Add("Apk+", MeasurementIndex_Snap.ApkPlus)
                    If _Index = MeasurementIndex_Snap.ApkMinus Then Items.Add("Apk-", MeasurementIndex_Snap.ApkMinus)
                    If _Index = MeasurementIndex_Snap.Vrng Then Items.Add("Vrng", MeasurementIndex_Snap.Vrng)
                    If _Index = MeasurementIndex_Snap.Arng Then Items.Add("Arng", MeasurementIndex_Snap.Arng)
                Next

            ' Standby matches through MeasurementIndex_Trend. On the current side it keeps only
            ' Arms and Arng, with no current crest factor, THD or harmonics to mirror Vcf, Vthd
            ' and V-Harm.
            Case Operating_Mode.Standby

                For Each _Index In _MeasurementIndices
                    If _Index = MeasurementIndex_Trend.Vrms Then Items.Add("Vrms", MeasurementIndex_Trend.Vrms)
                    If _Index = MeasurementIndex_Trend.Arms Then Items.Add("Arms", MeasurementIndex_Trend.Arms)
                    If _Index = MeasurementIndex_Trend.Watt Then Items.Add("Watt", MeasurementIndex_Trend.Watt)
                    If _Index = MeasurementIndex_Trend.VA Then Items.Add("VA", MeasurementIndex_Trend.VA)
                    If _Index = MeasurementIndex_Trend.VAr Then Items.Add("VAr", MeasurementIndex_Trend.VAr)
                    If _Index = MeasurementIndex_Trend.Freq Then Items.Add("Freq", MeasurementIndex_Trend.Freq)
                    If _Index = MeasurementIndex_Trend.PF Then Items.Add("PF", MeasurementIndex_Trend.PF)
                    If _Index = MeasurementIndex_Trend.Vcf Then Items.Add("Vcf", MeasurementIndex_Trend.Vcf)
                    If _Index = MeasurementIndex_Trend.Vthd Then Items.Add("Vthd", MeasurementIndex_Trend.Vthd)
                    If _Index = MeasurementIndex_Trend.VHarm Then Items.Add("V-Harm", MeasurementIndex_Trend.VHarm)
                    If _Index = MeasurementIndex_Trend.Vrng Then Items.Add("Vrng", MeasurementIndex_Trend.Vrng)
                    If _Index = MeasurementIndex_Trend.Arng Then Items.Add("Arng", MeasurementIndex_Trend.Arng)
                Next

        End Select

        ' A label can be read back by key with Items(CStr(index)). Passing the enum value itself
        ' as a number would instead select by 1-based position. For example, with input {Watt,
        ' Vrms} in Normal mode, Items(1) is "Watt" and Items(2) is "Vrms".
        Return Items

    End Function

#End Region


End Class
