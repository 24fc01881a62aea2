' Converts a measurement reading whose unit string may carry a metric prefix into the same
' quantity in its base unit, and returns the result as a new Data with Type, Value and Element
' copied and then adjusted. RestoreElement first runs one generic check for Elements containing V,
' then a long run of independent If blocks keyed on Type. Each unit block scales Value by 1000,
' 1/1000 or 1/1000000 for a lowercase k, m or u in Element and rewrites Element to the base unit.
' Because the blocks are not joined with ElseIf, every matching block runs in order and later
' blocks see the Element that earlier ones rewrote. Some Types get no scaling and only receive a
' fixed Element: an empty string, a percent sign or a degree sign.
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The caller's Data is only read, and every change goes to the new instance, so the original
    ''' reading keeps its prefixed unit. Type and Element must not be Nothing. The first test calls
    ''' Contains and EndsWith on them, and VB's And and Or evaluate both operands, so a Nothing in
    ''' either raises an exception before any block runs.
    ''' </summary>
    Public Function RestoreElement(ByVal data As Data) As Data
        Dim restoredData As New Data
        restoredData.Type = data.Type
        restoredData.Value = data.Value
        restoredData.Element = data.Element
        ' This block runs for every Type, not just voltage types, but the apparent and reactive
        ' power types, whose own blocks below scale their VA and VAr units. Any other Element
        ' containing a capital V is scaled here and set to "V" before any Type-specific block runs.
        If restoredData.Element.Contains("V") And Not (restoredData.Type = "VA" Or restoredData.Type = "VAr" Or restoredData.Type.EndsWith("fund")) Then
            ' An Element that is already exactly V is left alone, so a reading in the base unit
            ' passes through with its Value untouched.
            If Not restoredData.Element = "V" Then
                If IsNumeric(restoredData.Value) Then
                    ' String.Contains is case-sensitive, so only lowercase k, m and u count as
                    ' prefixes. Each test is a separate If. For Element mV with Value 250, the k
                    ' test fails, the m test gives 0.25 and the u test fails, giving 0.25 V.
                    ' Likewise kV with 1.2 gives 1200 V, and uV with 40 gives 0.00004 V.
                    If restoredData.Element.Contains("k") Then
                        restoredData.Value = restoredData.Value * 1000
                    End If
                    If restoredData.Element.Contains("m") Then
                        restoredData.Value = restoredData.Value / 1000
                    End If
                    If restoredData.Element.Contains("u") Then
                        restoredData.Value = restoredData.Value / 1000000
                    End If
                Else
                    If Not IsNumeric(restoredData.Value) Then
                    End If
                End If
                ' Element is rewritten to V even when Value was not numeric and so was not scaled,
                ' so such a reading comes back labelled in the base unit with its text unchanged.
                restoredData.Element = "V"
            End If
        End If
        ' From here on a Type that matches several conditions runs every matching block in turn.
        ' No value is scaled twice, because no base unit written here contains k or u and only Ohm
        ' contains m. A later block that matches a rewritten Element therefore finds no prefix.
        If restoredData.Type = "Arms" Then
            ' Element is only rewritten when it contains A. An Arms reading with any other unit
            ' keeps whatever the generic block at the top left it.
            If restoredData.Element.Contains("A") Then
                If IsNumeric(restoredData.Value) Then
                    If restoredData.Element.Contains("k") Then
                        restoredData.Value = restoredData.Value * 1000
                    End If
                    If restoredData.Element.Contains("m") Then
                        restoredData.Value = restoredData.Value / 1000
                    End If
                    If restoredData.Element.Contains("u") Then
                        restoredData.Value = restoredData.Value / 1000000
                    End If
                Else
                    If Not IsNumeric(restoredData.Value) Then
                    End If
                End If
                restoredData.Element = "A"
            End If
        End If
        ' Watt Elements contain no V, so the generic block never touched them and this block alone
        ' does the scaling: 3.5 kW becomes 3500 W, and 750 mW becomes 0.75 W.
        If restoredData.Type = "Watt" Then
            If restoredData.Element.Contains("W") Then
                If IsNumeric(restoredData.Value) Then
                    If restoredData.Element.Contains("k") Then
                        restoredData.Value = restoredData.Value * 1000
                    End If
                    If restoredData.Element.Contains("m") Then
                        restoredData.Value = restoredData.Value / 1000
                    End If
                    If restoredData.Element.Contains("u") Then
                        restoredData.Value = restoredData.Value / 1000000
                    End If
                Else
                    If Not IsNumeric(restoredData.Value) Then
                    End If
                End If
                restoredData.Element = "W"
            End If
        End If
        ' Without the VA exclusion in the generic block, an Element such as kVA would be scaled
        ' there and turned into plain V, and this test for VA would no longer match.
        If restoredData.Type = "VA" Then
            ' The k test turns 2.4 kVA into 2400 VA, and the m test turns 500 mVA into 0.5 VA.
            If restoredData.Element.Contains("VA") Then
                If IsNumeric(restoredData.Value) Then
                    If restoredData.Element.Contains("k") Then
                        restoredData.Value = restoredData.Value * 1000
                    End If
                    If restoredData.Element.Contains("m") Then
                        restoredData.Value = restoredData.Value / 1000
                    End If
                    If restoredData.Element.Contains("u") Then
                        restoredData.Value = restoredData.Value / 1000000
                    End If
                Else
                    If Not IsNumeric(restoredData.Value) Then
                    End If
                End If
                restoredData.Element = "VA"
            End If
        End If
        ' The fund variants share the unit handling of their plain Types. The generic block skips
        ' them through its EndsWith test on fund, not by their exact names.
        If restoredData.Type = "VAfund" Then
            If restoredData.Element.Contains("VA") Then
                If IsNumeric(restoredData.Value) Then
                    If restoredData.Element.Contains("k") Then
                        restoredData.Value = restoredData.Value * 1000
                    End If
                    If restoredData.Element.Contains("m") Then
                        restoredData.Value = restoredData.Value / 1000
                    End If
                    If restoredData.Element.Contains("u") Then
                        restoredData.Value = restoredData.Value / 1000000
                    End If
                Else
                    If Not IsNumeric(restoredData.Value) Then
                    End If
                End If
                restoredData.Element = "VA"
            End If
        End If
        ' Element must contain VAr here, so a plain kVA Element under this Type is neither scaled
        ' nor renamed. None of the letters in VAr is a prefix letter, so 1.5 kVAr becomes 1500
        ' VAr.
        If restoredData.Type = "VAr" Then
            If restoredData.Element.Contains("VAr") Then
                If IsNumeric(restoredData.Value) Then
                    If restoredData.Element.Contains("k") Then
                        restoredData.Value = restoredData.Value * 1000
                    End If
                    If restoredData.Element.Contains("m") Then
                        restoredData.Value = restoredData.Value / 1000
                    End If
                    If restoredData.Element.Contains("u") Then
                        restoredData.Value = restoredData.Value / 1000000
                    End If
                Else
                    If Not IsNumeric(restoredData.Value) Then
                    End If
                End If
                restoredData.Element = "VAr"
            End If
        End If
        If restoredData.Type = "VArfund" Then
            If restoredData.Element.Contains("VAr") Then
                If IsNumeric(restoredData.Value) Then
                    If restoredData.Element.Contains("k") Then
                        restoredData.Value = restoredData.Value * 1000
                    End If
                    If restoredData.Element.Contains("m") Then
                        restoredData.Value = restoredData.Value / 1000
                    End If
                    If restoredData.Element.Contains("u") Then
                        restoredData.Value = restoredData.Value / 1000000
                    End If
                Else
                    If Not IsNumeric(restoredData.Value) Then
                    End If
                End If
                restoredData.Element = "VAr"
            End If
        End If
        ' Hz contains no prefix letter, so 1.2 kHz gives 1200 Hz and 500 mHz gives 0.5 Hz.
        If restoredData.Type = "Freq" Then
            If restoredData.Element.Contains("Hz") Then
                If IsNumeric(restoredData.Value) Then
                    If restoredData.Element.Contains("k") Then
                        restoredData.Value = restoredData.Value * 1000
                    End If
                    If restoredData.Element.Contains("m") Then
                        restoredData.Value = restoredData.Value / 1000
                    End If
                    If restoredData.Element.Contains("u") Then
                        restoredData.Value = restoredData.Value / 1000000
                    End If
                Else
                    If Not IsNumeric(restoredData.Value) Then
                    End If
                End If
                restoredData.Element = "Hz"
            End If
        End If
        ' Power factor carries no unit, so this block blanks Element and leaves Value as it
        ' stands.
        If restoredData.Type = "PF" Then
            restoredData.Element = ""
        End If
        ' For this Type the generic block has already turned any Element containing V into plain
        ' V. This block therefore finds no prefix and only sets V again. The same holds for Vpk-,
        ' Vrng, and the Types ending in m that contain V.
        If restoredData.Type = "Vpk+" Then
            If restoredData.Element.Contains("V") Then
                If IsNumeric(restoredData.Value) Then
                    If restoredData.Element.Contains("k") Then
                        restoredData.Value = restoredData.Value * 1000
                    End If
                    If restoredData.Element.Contains("m") Then
                        restoredData.Value = restoredData.Value / 1000
                    End If
                    If restoredData.Element.Contains("u") Then
                        restoredData.Value = restoredData.Value / 1000000
                    End If
                Else
                    If Not IsNumeric(restoredData.Value) Then
                    End If
                End If
                restoredData.Element = "V"
            End If
        End If
        If restoredData.Type = "Vpk-" Then
            If restoredData.Element.Contains("V") Then
                If IsNumeric(restoredData.Value) Then
                    If restoredData.Element.Contains("k") Then
                        restoredData.Value = restoredData.Value * 1000
                    End If
                    If restoredData.Element.Contains("m") Then
                        restoredData.Value = restoredData.Value / 1000
                    End If
                    If restoredData.Element.Contains("u") Then
                        restoredData.Value = restoredData.Value / 1000000
                    End If
                Else
                    If Not IsNumeric(restoredData.Value) Then
                    End If
                End If
                restoredData.Element = "V"
            End If
        End If
        ' Peak currents are scaled like Arms: 800 mA becomes 0.8 A, and 20 kA becomes 20000 A.
        If restoredData.Type = "Apk+" Then
            If restoredData.Element.Contains("A") Then
                If IsNumeric(restoredData.Value) Then
                    If restoredData.Element.Contains("k") Then
                        restoredData.Value = restoredData.Value * 1000
                    End If
                    If restoredData.Element.Contains("m") Then
                        restoredData.Value = restoredData.Value / 1000
                    End If
                    If restoredData.Element.Contains("u") Then
                        restoredData.Value = restoredData.Value / 1000000
                    End If
                Else
                    If Not IsNumeric(restoredData.Value) Then
                    End If
                End If
                restoredData.Element = "A"
            End If
        End If
        If restoredData.Type = "Apk-" Then
            If restoredData.Element.Contains("A") Then
                If IsNumeric(restoredData.Value) Then
                    If restoredData.Element.Contains("k") Then
                        restoredData.Value = restoredData.Value * 1000
                    End If
                    If restoredData.Element.Contains("m") Then
                        restoredData.Value = restoredData.Value / 1000
                    End If
                    If restoredData.Element.Contains("u") Then
                        restoredData.Value = restoredData.Value / 1000000
                    End If
                Else
                    If Not IsNumeric(restoredData.Value) Then
                    End If
                End If
                restoredData.Element = "A"
            End If
        End If
        If restoredData.Type = "Vdc" Then
            If restoredData.Element.Contains("A") Then
                If IsNumeric(restoredData.Value) Then
                    If restoredData.Element.Contains("k") Then
                        restoredData.Value = restoredData.Value * 1000
                    End If
                    If restoredData.Element.Contains("m") Then
                        restoredData.Value = restoredData.Value / 1000
                    End If
                    If restoredData.Element.Contains("u") Then
                        restoredData.Value = restoredData.Value / 1000000
                    End If
                Else
                    If Not IsNumeric(restoredData.Value) Then
                    End If
                End If
                restoredData.Element = "V"
            End If
        End If
        ' The u test divides by one million, so 150 uA becomes 0.00015 A.
        If restoredData.Type = "Adc" Then
            If restoredData.Element.Contains("A") Then
                If IsNumeric(restoredData.Value) Then
                    If restoredData.Element.Contains("k") Then
                        restoredData.Value = restoredData.Value * 1000
                    End If
                    If restoredData.Element.Contains("m") Then
                        restoredData.Value = restoredData.Value / 1000
                    End If
                    If restoredData.Element.Contains("u") Then
                        restoredData.Value = restoredData.Value / 1000000
                    End If
                Else
                    If Not IsNumeric(restoredData.Value) Then
                    End If
                End If
                restoredData.Element = "A"
            End If
        End If
        ' Crest factor is a ratio, so Element is cleared and Value stays as earlier steps left it.
        If restoredData.Type = "Vcf" Then
            restoredData.Element = ""
        End If
        If restoredData.Type = "Acf" Then
            restoredData.Element = ""
        End If
        ' Ohm itself contains the letter m. The milli test in these three blocks therefore looks
        ' for mOhm, because a bare m test would divide every Ohm value by 1000.
        If restoredData.Type = "Z" Then
            If restoredData.Element.Contains("Ohm") Then
                If IsNumeric(restoredData.Value) Then
                    If restoredData.Element.Contains("k") Then
                        restoredData.Value = restoredData.Value * 1000
                    End If
                    ' A value of 47 mOhm passes only this test and becomes 0.047 Ohm. A value of
                    ' 4.7 kOhm passes only the k test and becomes 4700 Ohm. Plain Ohm matches none
                    ' of the three tests.
                    If restoredData.Element.Contains("mOhm") Then
                        restoredData.Value = restoredData.Value / 1000
                    End If
                    If restoredData.Element.Contains("u") Then
                        restoredData.Value = restoredData.Value / 1000000
                    End If
                Else
                    If Not IsNumeric(restoredData.Value) Then
                    End If
                End If
                ' No later Type test matches Z, R or X, so the m inside the rewritten Ohm is never
                ' checked again.
                restoredData.Element = "Ohm"
            End If
        End If
        ' Resistance follows the impedance rules exactly: 0.33 kOhm becomes 330 Ohm.
        If restoredData.Type = "R" Then
            If restoredData.Element.Contains("Ohm") Then
                If IsNumeric(restoredData.Value) Then
                    If restoredData.Element.Contains("k") Then
                        restoredData.Value = restoredData.Value * 1000
                    End If
                    If restoredData.Element.Contains("mOhm") Then
                        restoredData.Value = restoredData.Value / 1000
                    End If
                    If restoredData.Element.Contains("u") Then
                        restoredData.Value = restoredData.Value / 1000000
                    End If
                Else
                    If Not IsNumeric(restoredData.Value) Then
                    End If
                End If
                restoredData.Element = "Ohm"
            End If
        End If
        ' Reactance uses the same rules, so 12 mOhm becomes 0.012 Ohm.
        If restoredData.Type = "X" Then
            If restoredData.Element.Contains("Ohm") Then
                If IsNumeric(restoredData.Value) Then
                    If restoredData.Element.Contains("k") Then
                        restoredData.Value = restoredData.Value * 1000
                    End If
                    If restoredData.Element.Contains("mOhm") Then
                        restoredData.Value = restoredData.Value / 1000
                    End If
                    If restoredData.Element.Contains("u") Then
                        restoredData.Value = restoredData.Value / 1000000
                    End If
                Else
                    If Not IsNumeric(restoredData.Value) Then
                    End If
                End If
                restoredData.Element = "Ohm"
            End If
        End If
        If restoredData.Type = "V-Harm" Then
        End If
        If restoredData.Type = "A-Harm" Then
        End If
        If restoredData.Type = "Vrng" Then
            If restoredData.Element.Contains("V") Then
                If IsNumeric(restoredData.Value) Then
                    If restoredData.Element.Contains("k") Then
                        restoredData.Value = restoredData.Value * 1000
                    End If
                    If restoredData.Element.Contains("m") Then
                        restoredData.Value = restoredData.Value / 1000
                    End If
                    If restoredData.Element.Contains("u") Then
                        restoredData.Value = restoredData.Value / 1000000
                    End If
                Else
                    If Not IsNumeric(restoredData.Value) Then
                    End If
                End If
                restoredData.Element = "V"
            End If
        End If
        ' A range of 200 mA becomes 0.2 A. Any Element without A keeps its text.
        If restoredData.Type = "Arng" Then
            If restoredData.Element.Contains("A") Then
                If IsNumeric(restoredData.Value) Then
                    If restoredData.Element.Contains("k") Then
                        restoredData.Value = restoredData.Value * 1000
                    End If
                    If restoredData.Element.Contains("m") Then
                        restoredData.Value = restoredData.Value / 1000
                    End If
                    If restoredData.Element.Contains("u") Then
                        restoredData.Value = restoredData.Value / 1000000
                    End If
                Else
                    If Not IsNumeric(restoredData.Value) Then
                    End If
                End If
                restoredData.Element = "A"
            End If
        End If
        ' THD readings are percentages, so Element is set to % and Value is kept unchanged.
        If restoredData.Type = "Vthd" Then
            restoredData.Element = "%"
        End If
        If restoredData.Type = "Athd" Then
            restoredData.Element = "%"
        End If
        ' These three tests match by pattern, not by name. Any Type ending in m is checked for V,
        ' W and A in turn, and a Type containing more than one of those letters runs more than one
        ' block.
        If (restoredData.Type.EndsWith("m") And restoredData.Type.Contains("V")) Then
            If restoredData.Element.Contains("V") Then
                If IsNumeric(restoredData.Value) Then
                    If restoredData.Element.Contains("k") Then
                        restoredData.Value = restoredData.Value * 1000
                    End If
                    If restoredData.Element.Contains("m") Then
                        restoredData.Value = restoredData.Value / 1000
                    End If
                    If restoredData.Element.Contains("u") Then
                        restoredData.Value = restoredData.Value / 1000000
                    End If
                Else
                    If Not IsNumeric(restoredData.Value) Then
                    End If
                End If
                restoredData.Element = "V"
            End If
        End If
        ' The generic block never handles W Elements, so this block does the actual scaling for
        ' such Types: 2 kW gives 2000 W.
        If (restoredData.Type.EndsWith("m") And restoredData.Type.Contains("W")) Then
            If restoredData.Element.Contains("W") Then
                If IsNumeric(restoredData.Value) Then
                    If restoredData.Element.Contains("k") Then
                        restoredData.Value = restoredData.Value * 1000
                    End If
                    If restoredData.Element.Contains("m") Then
                        restoredData.Value = restoredData.Value / 1000
                    End If
                    If restoredData.Element.Contains("u") Then
                        restoredData.Value = restoredData.Value / 1000000
                    End If
                Else
                    If Not IsNumeric(restoredData.Value) Then
                    End If
                End If
                restoredData.Element = "W"
            End If
        End If
        ' If the V or W block above has already rewritten Element, the Element no longer contains
        ' A and this block is skipped, so the value is not scaled a second time here.
        If (restoredData.Type.EndsWith("m") And restoredData.Type.Contains("A")) Then
            If restoredData.Element.Contains("A") Then
                If IsNumeric(restoredData.Value) Then
                    If restoredData.Element.Contains("k") Then
                        restoredData.Value = restoredData.Value * 1000
                    End If
                    If restoredData.Element.Contains("m") Then
                        restoredData.Value = restoredData.Value / 1000
                    End If
                    If restoredData.Element.Contains("u") Then
                        restoredData.Value = restoredData.Value / 1000000
                    End If
                Else
                    If Not IsNumeric(restoredData.Value) Then
                    End If
                End If
                restoredData.Element = "A"
            End If
        End If
        ' For Types ending in p that contain V, A or W, Element becomes a degree sign and Value is
        ' not scaled here. An Element containing V was still processed by the generic block before
        ' this point.
        If (restoredData.Type.EndsWith("p") And restoredData.Type.Contains("V")) Then
            restoredData.Element = "°"
        End If
        If (restoredData.Type.EndsWith("p") And restoredData.Type.Contains("A")) Then
            restoredData.Element = "°"
        End If
        If (restoredData.Type.EndsWith("p") And restoredData.Type.Contains("W")) Then
            restoredData.Element = "°"
        End If
        ' A new instance is returned even when no block matched. In that case it holds the same
        ' Type, Value and Element as the input.
        Return restoredData
    End Function


End Class
