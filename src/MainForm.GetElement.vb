' Converts a measurement into a scaled value and a unit string. GetElement copies the incoming
' Data and passes the copy to RestoreElement when an Element is present. It then runs the Type
' through a long series of independent If tests. Exact Type names pick a base unit, and Types
' ending in "m" or "p" that contain V, A or W pick a unit too. In the blocks that scale, a numeric
' magnitude is moved into the band above 1 and below 1000, and a k, m or u prefix is added to the
' unit. None of the tests use ElseIf, so a Type that matches several tests is handled by each in
' turn, and the last match decides Element.
Imports NationalInstruments
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds and returns a new Data. The argument is only read: every assignment below goes to
    ''' specificData. A Type of Nothing passes each equality test, because VB compares Nothing as an
    ''' empty string. However, Type must not be Nothing by the time the EndsWith and Contains calls
    ''' further down run, since those need a string instance.
    ''' </summary>
    Public Function GetElement(data As Data) As Data

        ' A fresh instance gets the three fields one by one. Later reassignments of Value and
        ' Element here change this object, not the caller's.
        Dim specificData As New Data

        ' Type is the only field that chooses which unit block runs; Value is used only for the
        ' range tests and the rescaling.
        specificData.Type = data.Type
        specificData.Value = data.Value
        specificData.Element = data.Element


        ' "Is Nothing = False" groups as (Element Is Nothing) = False, because Is and = share a
        ' precedence level and bind left to right. RestoreElement therefore runs only when an
        ' Element came in. Its returned Data replaces specificData entirely, so the Type and Value
        ' it returns are what every test below sees.
        If specificData.Element Is Nothing = False Then
            'Restore element to original value returned by meter.
            specificData = RestoreElement(specificData)
        End If


        '-----------------------------------------------
        '   Begin Element Affix Evaluations
        '-----------------------------------------------

        If specificData.Type = "Vrms" Then

            ' Element is reset to the bare unit before any prefix logic. This discards whatever
            ' RestoreElement produced for this Type, so the Trim calls below only ever see "V"
            ' with no old prefix.
            specificData.Element = "V"

            ' IsNumeric guards every CDbl conversion in this block. A non-numeric Value, such as a
            ' status text, keeps its text and gets only the bare unit.
            If IsNumeric(specificData.Value) Then

                ' These three range tests are separate Ifs, not ElseIf, yet at most one fires.
                ' Each moves the magnitude above 1 and below 1000, which meets none of the other
                ' conditions. Example: 2500 becomes 2500 / 1000 = 2.5 with "kV", and the later
                ' tests then see 2.5 and leave it. The bounds are strict, so exactly 1000 stays
                ' 1000 "V", and 1000000 or more is never rescaled.
                If 1000000 > Math.Abs(CDbl(specificData.Value)) And Math.Abs(CDbl(specificData.Value)) > 1000 Then

                    ' Math.Abs is used only in the test, so the sign survives the division: -2500
                    ' becomes -2.5 "kV".
                    specificData.Value = CDbl(specificData.Value) / 1000

                    ' Trim removes any k from both ends before Insert puts one at index 0, so the
                    ' unit cannot end up with a doubled k prefix.
                    specificData.Element = specificData.Element.Trim("k")
                    specificData.Element = specificData.Element.Insert(0, "k")

                End If

                ' Example: 0.25 lies above 1/1000 and below 1, so it becomes 250 with "mV".
                ' Exactly 1 fails 1 > 1 and stays 1 "V". Exactly 0.001 fails the strict lower
                ' bound here and the strict upper bound of the next test, so it is returned
                ' unscaled.
                If 1 > Math.Abs(CDbl(specificData.Value)) And Math.Abs(CDbl(specificData.Value)) > 1 / 1000 Then

                    specificData.Value = CDbl(specificData.Value) * 1000

                    specificData.Element = specificData.Element.Trim("m")
                    specificData.Element = specificData.Element.Insert(0, "m")

                End If

                ' Covers magnitudes strictly between 0.000001 and 0.001: 0.00047 times 1000000
                ' gives about 470 with "uV". Zero, and anything at or below 0.000001, matches no
                ' band and keeps the plain unit.
                If 1 / 1000 > Math.Abs(CDbl(specificData.Value)) And Math.Abs(CDbl(specificData.Value)) > 1 / 1000000 Then

                    specificData.Value = CDbl(specificData.Value) * 1000000

                    specificData.Element = specificData.Element.Trim("u")
                    ' The u prefix goes in the same way as k and m: strip it from both ends, then
                    ' insert it at index 0.
                    specificData.Element = specificData.Element.Insert(0, "u")

                End If

            ElseIf Not (IsNumeric(specificData.Value)) Then 'If data is a string

            End If
        End If

        ' Current uses the same three-band scaling with base "A". For example, 0.0125 becomes 12.5
        ' "mA" and 4200 becomes 4.2 "kA". Values from 1 up to 1000 inclusive pass through with the
        ' plain "A".
        If specificData.Type = "Arms" Then

            specificData.Element = "A"

            ' A Value that is numeric text, not only a numeric type, passes IsNumeric, and CDbl
            ' then parses it with the current culture.
            If IsNumeric(specificData.Value) Then

                If 1000000 > Math.Abs(CDbl(specificData.Value)) And Math.Abs(CDbl(specificData.Value)) > 1000 Then

                    specificData.Value = CDbl(specificData.Value) / 1000

                    specificData.Element = specificData.Element.Trim("k")
                    specificData.Element = specificData.Element.Insert(0, "k")

                End If

                If 1 > Math.Abs(CDbl(specificData.Value)) And Math.Abs(CDbl(specificData.Value)) > 1 / 1000 Then

                    specificData.Value = CDbl(specificData.Value) * 1000

                    specificData.Element = specificData.Element.Trim("m")
                    specificData.Element = specificData.Element.Insert(0, "m")

                End If

                If 1 / 1000 > Math.Abs(CDbl(specificData.Value)) And Math.Abs(CDbl(specificData.Value)) > 1 / 1000000 Then

                    specificData.Value = CDbl(specificData.Value) * 1000000

                    specificData.Element = specificData.Element.Trim("u")
                    specificData.Element = specificData.Element.Insert(0, "u")

                End If

            ElseIf Not (IsNumeric(specificData.Value)) Then 'If data is a string

            End If
        End If

        ' Power maps to "W". A 15000 reading becomes 15 "kW". A reading of 2000000 sits above the
        ' top band, so it is returned as 2000000 "W" with no prefix.
        If specificData.Type = "Watt" Then

            specificData.Element = "W"

            If IsNumeric(specificData.Value) Then

                If 1000000 > Math.Abs(CDbl(specificData.Value)) And Math.Abs(CDbl(specificData.Value)) > 1000 Then

                    specificData.Value = CDbl(specificData.Value) / 1000

                    specificData.Element = specificData.Element.Trim("k")
                    specificData.Element = specificData.Element.Insert(0, "k")

                End If

                If 1 > Math.Abs(CDbl(specificData.Value)) And Math.Abs(CDbl(specificData.Value)) > 1 / 1000 Then

                    specificData.Value = CDbl(specificData.Value) * 1000

                    specificData.Element = specificData.Element.Trim("m")
                    specificData.Element = specificData.Element.Insert(0, "m")

                End If

                If 1 / 1000 > Math.Abs(CDbl(specificData.Value)) And Math.Abs(CDbl(specificData.Value)) > 1 / 1000000 Then

                    specificData.Value = CDbl(specificData.Value) * 1000000

                    specificData.Element = specificData.Element.Trim("u")
                    specificData.Element = specificData.Element.Insert(0, "u")

                End If

            ElseIf Not (IsNumeric(specificData.Value)) Then 'If data is a string

            End If
        End If

        ' Apparent power keeps the two-letter base "VA". Neither end of "VA" is k, m or u, so the
        ' trims never alter it, and 1500 yields 1.5 "kVA".
        If specificData.Type = "VA" Then

            specificData.Element = "VA"

            If IsNumeric(specificData.Value) Then

                If 1000000 > Math.Abs(CDbl(specificData.Value)) And Math.Abs(CDbl(specificData.Value)) > 1000 Then

                    specificData.Value = CDbl(specificData.Value) / 1000

                    specificData.Element = specificData.Element.Trim("k")
                    specificData.Element = specificData.Element.Insert(0, "k")

                End If

                If 1 > Math.Abs(CDbl(specificData.Value)) And Math.Abs(CDbl(specificData.Value)) > 1 / 1000 Then

                    specificData.Value = CDbl(specificData.Value) * 1000

                    ' Trim("m") is harmless on "VA" because neither end is m. A base unit that
                    ' ends in m behaves differently; see the Ohm blocks.
                    specificData.Element = specificData.Element.Trim("m")
                    specificData.Element = specificData.Element.Insert(0, "m")

                End If

                If 1 / 1000 > Math.Abs(CDbl(specificData.Value)) And Math.Abs(CDbl(specificData.Value)) > 1 / 1000000 Then

                    specificData.Value = CDbl(specificData.Value) * 1000000

                    specificData.Element = specificData.Element.Trim("u")
                    specificData.Element = specificData.Element.Insert(0, "u")

                End If

            ElseIf Not (IsNumeric(specificData.Value)) Then 'If data is a string

            End If
        End If

        ' VAfund gets the same "VA" base as VA. Both Types produce the same unit strings, and only
        ' Type tells them apart afterwards.
        If specificData.Type = "VAfund" Then

            specificData.Element = "VA"

            If IsNumeric(specificData.Value) Then

                If 1000000 > Math.Abs(CDbl(specificData.Value)) And Math.Abs(CDbl(specificData.Value)) > 1000 Then

                    specificData.Value = CDbl(specificData.Value) / 1000

                    specificData.Element = specificData.Element.Trim("k")
                    specificData.Element = specificData.Element.Insert(0, "k")

                End If

                If 1 > Math.Abs(CDbl(specificData.Value)) And Math.Abs(CDbl(specificData.Value)) > 1 / 1000 Then

                    specificData.Value = CDbl(specificData.Value) * 1000

                    specificData.Element = specificData.Element.Trim("m")
                    specificData.Element = specificData.Element.Insert(0, "m")

                End If

                If 1 / 1000 > Math.Abs(CDbl(specificData.Value)) And Math.Abs(CDbl(specificData.Value)) > 1 / 1000000 Then

                    specificData.Value = CDbl(specificData.Value) * 1000000

                    specificData.Element = specificData.Element.Trim("u")
                    specificData.Element = specificData.Element.Insert(0, "u")

                End If

            ElseIf Not (IsNumeric(specificData.Value)) Then 'If data is a string

            End If
        End If


        ' The base "VAr" ends in r, so none of the k, m or u trims change it. For example, 0.0042
        ' becomes about 4.2 "mVAr".
        If specificData.Type = "VAr" Then

            specificData.Element = "VAr"

            If IsNumeric(specificData.Value) Then

                If 1000000 > Math.Abs(CDbl(specificData.Value)) And Math.Abs(CDbl(specificData.Value)) > 1000 Then

                    specificData.Value = CDbl(specificData.Value) / 1000

                    specificData.Element = specificData.Element.Trim("k")
                    specificData.Element = specificData.Element.Insert(0, "k")

                End If

                If 1 > Math.Abs(CDbl(specificData.Value)) And Math.Abs(CDbl(specificData.Value)) > 1 / 1000 Then

                    specificData.Value = CDbl(specificData.Value) * 1000

                    specificData.Element = specificData.Element.Trim("m")
                    specificData.Element = specificData.Element.Insert(0, "m")

                End If

                If 1 / 1000 > Math.Abs(CDbl(specificData.Value)) And Math.Abs(CDbl(specificData.Value)) > 1 / 1000000 Then

                    specificData.Value = CDbl(specificData.Value) * 1000000

                    specificData.Element = specificData.Element.Trim("u")
                    specificData.Element = specificData.Element.Insert(0, "u")

                End If

            ElseIf Not (IsNumeric(specificData.Value)) Then 'If data is a string

            End If
        End If


        ' VArfund shares the "VAr" unit with VAr and is scaled identically.
        If specificData.Type = "VArfund" Then

            specificData.Element = "VAr"

            If IsNumeric(specificData.Value) Then

                If 1000000 > Math.Abs(CDbl(specificData.Value)) And Math.Abs(CDbl(specificData.Value)) > 1000 Then

                    specificData.Value = CDbl(specificData.Value) / 1000

                    specificData.Element = specificData.Element.Trim("k")
                    specificData.Element = specificData.Element.Insert(0, "k")

                End If

                If 1 > Math.Abs(CDbl(specificData.Value)) And Math.Abs(CDbl(specificData.Value)) > 1 / 1000 Then

                    specificData.Value = CDbl(specificData.Value) * 1000

                    specificData.Element = specificData.Element.Trim("m")
                    specificData.Element = specificData.Element.Insert(0, "m")

                End If

                If 1 / 1000 > Math.Abs(CDbl(specificData.Value)) And Math.Abs(CDbl(specificData.Value)) > 1 / 1000000 Then

                    specificData.Value = CDbl(specificData.Value) * 1000000

                    specificData.Element = specificData.Element.Trim("u")
                    specificData.Element = specificData.Element.Insert(0, "u")

                End If

            ElseIf Not (IsNumeric(specificData.Value)) Then 'If data is a string

            End If
        End If

        ' Frequency uses "Hz". A 60 reading sits in the no-change band and stays 60 "Hz", while
        ' 50000 becomes 50 "kHz" and 0.5 becomes 500 "mHz".
        If specificData.Type = "Freq" Then

            specificData.Element = "Hz"

            If IsNumeric(specificData.Value) Then

                If 1000000 > Math.Abs(CDbl(specificData.Value)) And Math.Abs(CDbl(specificData.Value)) > 1000 Then

                    specificData.Value = CDbl(specificData.Value) / 1000

                    specificData.Element = specificData.Element.Trim("k")
                    specificData.Element = specificData.Element.Insert(0, "k")

                End If

                If 1 > Math.Abs(CDbl(specificData.Value)) And Math.Abs(CDbl(specificData.Value)) > 1 / 1000 Then

                    specificData.Value = CDbl(specificData.Value) * 1000

                    specificData.Element = specificData.Element.Trim("m")
                    specificData.Element = specificData.Element.Insert(0, "m")

                End If

                If 1 / 1000 > Math.Abs(CDbl(specificData.Value)) And Math.Abs(CDbl(specificData.Value)) > 1 / 1000000 Then

                    specificData.Value = CDbl(specificData.Value) * 1000000

                    specificData.Element = specificData.Element.Trim("u")
                    specificData.Element = specificData.Element.Insert(0, "u")

                End If

            ElseIf Not (IsNumeric(specificData.Value)) Then 'If data is a string

            End If
        End If

        ' Power factor gets an empty Element and no scaling, because both IsNumeric branches are
        ' empty. A 0.95 reading is returned as 0.95, not as 950 with an m prefix.
        If specificData.Type = "PF" Then

            specificData.Element = ""

            If IsNumeric(specificData.Value) Then

            ElseIf Not (IsNumeric(specificData.Value)) Then

            End If

        End If

        ' Positive peak voltage follows the same rules as Vrms and reports in "V".
        If specificData.Type = "Vpk+" Then

            specificData.Element = "V"

            If IsNumeric(specificData.Value) Then

                If 1000000 > Math.Abs(CDbl(specificData.Value)) And Math.Abs(CDbl(specificData.Value)) > 1000 Then

                    specificData.Value = CDbl(specificData.Value) / 1000

                    specificData.Element = specificData.Element.Trim("k")
                    specificData.Element = specificData.Element.Insert(0, "k")

                End If

                If 1 > Math.Abs(CDbl(specificData.Value)) And Math.Abs(CDbl(specificData.Value)) > 1 / 1000 Then

                    specificData.Value = CDbl(specificData.Value) * 1000

                    specificData.Element = specificData.Element.Trim("m")
                    specificData.Element = specificData.Element.Insert(0, "m")

                End If

                If 1 / 1000 > Math.Abs(CDbl(specificData.Value)) And Math.Abs(CDbl(specificData.Value)) > 1 / 1000000 Then

                    specificData.Value = CDbl(specificData.Value) * 1000000

                    specificData.Element = specificData.Element.Trim("u")
                    specificData.Element = specificData.Element.Insert(0, "u")

                End If

            ElseIf Not (IsNumeric(specificData.Value)) Then 'If data is a string

            End If
        End If

        ' Negative peaks rely on Math.Abs in the band tests: -1500 is compared as 1500, divided to
        ' -1.5, and labelled "kV".
        If specificData.Type = "Vpk-" Then

            specificData.Element = "V"

            If IsNumeric(specificData.Value) Then

                If 1000000 > Math.Abs(CDbl(specificData.Value)) And Math.Abs(CDbl(specificData.Value)) > 1000 Then

                    specificData.Value = CDbl(specificData.Value) / 1000

                    specificData.Element = specificData.Element.Trim("k")
                    specificData.Element = specificData.Element.Insert(0, "k")

                End If

                If 1 > Math.Abs(CDbl(specificData.Value)) And Math.Abs(CDbl(specificData.Value)) > 1 / 1000 Then

                    specificData.Value = CDbl(specificData.Value) * 1000

                    specificData.Element = specificData.Element.Trim("m")
                    specificData.Element = specificData.Element.Insert(0, "m")

                End If

                If 1 / 1000 > Math.Abs(CDbl(specificData.Value)) And Math.Abs(CDbl(specificData.Value)) > 1 / 1000000 Then

                    specificData.Value = CDbl(specificData.Value) * 1000000

                    specificData.Element = specificData.Element.Trim("u")
                    specificData.Element = specificData.Element.Insert(0, "u")

                End If


            ElseIf Not (IsNumeric(specificData.Value)) Then 'If data is a string

            End If
        End If

        ' Positive peak current reports in "A" with the same bands, so 0.002 becomes 2 "mA".
        If specificData.Type = "Apk+" Then

            specificData.Element = "A"

            If IsNumeric(specificData.Value) Then

                If 1000000 > Math.Abs(CDbl(specificData.Value)) And Math.Abs(CDbl(specificData.Value)) > 1000 Then

                    specificData.Value = CDbl(specificData.Value) / 1000

                    specificData.Element = specificData.Element.Trim("k")
                    specificData.Element = specificData.Element.Insert(0, "k")

                End If

                If 1 > Math.Abs(CDbl(specificData.Value)) And Math.Abs(CDbl(specificData.Value)) > 1 / 1000 Then

                    specificData.Value = CDbl(specificData.Value) * 1000

                    specificData.Element = specificData.Element.Trim("m")
                    specificData.Element = specificData.Element.Insert(0, "m")

                End If

                If 1 / 1000 > Math.Abs(CDbl(specificData.Value)) And Math.Abs(CDbl(specificData.Value)) > 1 / 1000000 Then

                    specificData.Value = CDbl(specificData.Value) * 1000000

                    specificData.Element = specificData.Element.Trim("u")
                    specificData.Element = specificData.Element.Insert(0, "u")

                End If


            ElseIf Not (IsNumeric(specificData.Value)) Then 'If data is a string

            End If
        End If

        ' For negative current peaks, -0.3 is compared as 0.3, multiplied to -300, and labelled
        ' "mA".
        If specificData.Type = "Apk-" Then

            specificData.Element = "A"

            If IsNumeric(specificData.Value) Then

                If 1000000 > Math.Abs(CDbl(specificData.Value)) And Math.Abs(CDbl(specificData.Value)) > 1000 Then

                    specificData.Value = CDbl(specificData.Value) / 1000

                    specificData.Element = specificData.Element.Trim("k")
                    specificData.Element = specificData.Element.Insert(0, "k")

                End If

                If 1 > Math.Abs(CDbl(specificData.Value)) And Math.Abs(CDbl(specificData.Value)) > 1 / 1000 Then

                    specificData.Value = CDbl(specificData.Value) * 1000

                    specificData.Element = specificData.Element.Trim("m")
                    specificData.Element = specificData.Element.Insert(0, "m")

                End If

                If 1 / 1000 > Math.Abs(CDbl(specificData.Value)) And Math.Abs(CDbl(specificData.Value)) > 1 / 1000000 Then

                    specificData.Value = CDbl(specificData.Value) * 1000000

                    specificData.Element = specificData.Element.Trim("u")
                    specificData.Element = specificData.Element.Insert(0, "u")

                End If

            ElseIf Not (IsNumeric(specificData.Value)) Then 'If data is a string

            End If
        End If

        ' DC voltage uses "V". For example, 0.000012 becomes about 12 "uV", and 400 stays 400 "V".
        If specificData.Type = "Vdc" Then

            specificData.Element = "V"

            If IsNumeric(specificData.Value) Then

                If 1000000 > Math.Abs(CDbl(specificData.Value)) And Math.Abs(CDbl(specificData.Value)) > 1000 Then

                    specificData.Value = CDbl(specificData.Value) / 1000

                    specificData.Element = specificData.Element.Trim("k")
                    specificData.Element = specificData.Element.Insert(0, "k")

                End If

                If 1 > Math.Abs(CDbl(specificData.Value)) And Math.Abs(CDbl(specificData.Value)) > 1 / 1000 Then

                    specificData.Value = CDbl(specificData.Value) * 1000

                    specificData.Element = specificData.Element.Trim("m")
                    specificData.Element = specificData.Element.Insert(0, "m")

                End If

                If 1 / 1000 > Math.Abs(CDbl(specificData.Value)) And Math.Abs(CDbl(specificData.Value)) > 1 / 1000000 Then

                    specificData.Value = CDbl(specificData.Value) * 1000000

                    specificData.Element = specificData.Element.Trim("u")
                    specificData.Element = specificData.Element.Insert(0, "u")

                End If


            ElseIf Not (IsNumeric(specificData.Value)) Then 'If data is a string

            End If
        End If

        ' DC current uses "A" with the same three bands.
        If specificData.Type = "Adc" Then

            specificData.Element = "A"

            If IsNumeric(specificData.Value) Then

                If 1000000 > Math.Abs(CDbl(specificData.Value)) And Math.Abs(CDbl(specificData.Value)) > 1000 Then

                    specificData.Value = CDbl(specificData.Value) / 1000

                    specificData.Element = specificData.Element.Trim("k")
                    specificData.Element = specificData.Element.Insert(0, "k")

                End If

                If 1 > Math.Abs(CDbl(specificData.Value)) And Math.Abs(CDbl(specificData.Value)) > 1 / 1000 Then

                    specificData.Value = CDbl(specificData.Value) * 1000

                    specificData.Element = specificData.Element.Trim("m")
                    specificData.Element = specificData.Element.Insert(0, "m")

                End If

                If 1 / 1000 > Math.Abs(CDbl(specificData.Value)) And Math.Abs(CDbl(specificData.Value)) > 1 / 1000000 Then

                    specificData.Value = CDbl(specificData.Value) * 1000000

                    specificData.Element = specificData.Element.Trim("u")
                    specificData.Element = specificData.Element.Insert(0, "u")

                End If

            ElseIf Not (IsNumeric(specificData.Value)) Then 'If data is a string

            End If
        End If

        ' Voltage crest factor gets an empty unit and keeps its raw value, as PF does.
        If specificData.Type = "Vcf" Then

            specificData.Element = ""

            If IsNumeric(specificData.Value) Then

            ElseIf Not (IsNumeric(specificData.Value)) Then

            End If

        End If

        ' Current crest factor is handled like Vcf: empty Element, Value unchanged.
        If specificData.Type = "Acf" Then

            specificData.Element = ""

            If IsNumeric(specificData.Value) Then

            ElseIf Not (IsNumeric(specificData.Value)) Then

            End If

        End If

        ' Impedance, resistance and reactance all share the base "Ohm", and the scaling differs
        ' from the other blocks only in the m step.
        If specificData.Type = "Z" Then

            specificData.Element = "Ohm"

            If IsNumeric(specificData.Value) Then

                If 1000000 > Math.Abs(CDbl(specificData.Value)) And Math.Abs(CDbl(specificData.Value)) > 1000 Then

                    specificData.Value = CDbl(specificData.Value) / 1000

                    specificData.Element = specificData.Element.Trim("k")
                    specificData.Element = specificData.Element.Insert(0, "k")

                End If

                If 1 > Math.Abs(CDbl(specificData.Value)) And Math.Abs(CDbl(specificData.Value)) > 1 / 1000 Then

                    specificData.Value = CDbl(specificData.Value) * 1000

                    ' TrimStart is used here instead of Trim. Trim("m") would also strip the
                    ' trailing m of "Ohm", leaving "Oh", so the result would read "mOh". TrimStart
                    ' removes only a leading m, so 0.47 becomes 470 with "mOhm".
                    specificData.Element = specificData.Element.TrimStart("m")
                    specificData.Element = specificData.Element.Insert(0, "m")

                End If

                If 1 / 1000 > Math.Abs(CDbl(specificData.Value)) And Math.Abs(CDbl(specificData.Value)) > 1 / 1000000 Then

                    specificData.Value = CDbl(specificData.Value) * 1000000

                    ' Trim("u") leaves "Ohm" intact because neither end is u, so 0.0000033 becomes
                    ' about 3.3 "uOhm".
                    specificData.Element = specificData.Element.Trim("u")
                    specificData.Element = specificData.Element.Insert(0, "u")

                End If

            ElseIf Not (IsNumeric(specificData.Value)) Then 'If data is a string

            End If
        End If

        ' Resistance repeats the Z logic, including TrimStart for the m prefix; 4700 becomes 4.7
        ' "kOhm".
        If specificData.Type = "R" Then

            specificData.Element = "Ohm"

            If IsNumeric(specificData.Value) Then

                If 1000000 > Math.Abs(CDbl(specificData.Value)) And Math.Abs(CDbl(specificData.Value)) > 1000 Then

                    specificData.Value = CDbl(specificData.Value) / 1000

                    specificData.Element = specificData.Element.Trim("k")
                    specificData.Element = specificData.Element.Insert(0, "k")

                End If

                If 1 > Math.Abs(CDbl(specificData.Value)) And Math.Abs(CDbl(specificData.Value)) > 1 / 1000 Then

                    specificData.Value = CDbl(specificData.Value) * 1000

                    ' As in the Z block, Trim here would cut the final m of "Ohm" as well.
                    specificData.Element = specificData.Element.TrimStart("m")
                    specificData.Element = specificData.Element.Insert(0, "m")

                End If

                If 1 / 1000 > Math.Abs(CDbl(specificData.Value)) And Math.Abs(CDbl(specificData.Value)) > 1 / 1000000 Then

                    specificData.Value = CDbl(specificData.Value) * 1000000

                    specificData.Element = specificData.Element.Trim("u")
                    specificData.Element = specificData.Element.Insert(0, "u")

                End If

            ElseIf Not (IsNumeric(specificData.Value)) Then 'If data is a string

            End If
        End If

        ' Reactance uses the same "Ohm" rules; a negative reactance keeps its sign through the
        ' scaling.
        If specificData.Type = "X" Then

            specificData.Element = "Ohm"

            If IsNumeric(specificData.Value) Then

                If 1000000 > Math.Abs(CDbl(specificData.Value)) And Math.Abs(CDbl(specificData.Value)) > 1000 Then

                    specificData.Value = CDbl(specificData.Value) / 1000

                    specificData.Element = specificData.Element.Trim("k")
                    specificData.Element = specificData.Element.Insert(0, "k")

                End If

                If 1 > Math.Abs(CDbl(specificData.Value)) And Math.Abs(CDbl(specificData.Value)) > 1 / 1000 Then

                    specificData.Value = CDbl(specificData.Value) * 1000

                    ' TrimStart keeps the trailing m of "Ohm" for the same reason as in Z and R.
                    specificData.Element = specificData.Element.TrimStart("m")
                    specificData.Element = specificData.Element.Insert(0, "m")

                End If

                If 1 / 1000 > Math.Abs(CDbl(specificData.Value)) And Math.Abs(CDbl(specificData.Value)) > 1 / 1000000 Then

                    specificData.Value = CDbl(specificData.Value) * 1000000

                    specificData.Element = specificData.Element.Trim("u")
                    specificData.Element = specificData.Element.Insert(0, "u")

                End If

            ElseIf Not (IsNumeric(specificData.Value)) Then 'If data is a string

            End If
        End If


        ' This block does nothing by itself. However, "V-Harm" ends in m and contains V, so the
        ' suffix block further down still sets Element to "V" and scales its Value.
        If specificData.Type = "V-Harm" Then


        End If

        ' Likewise, "A-Harm" reaches the m-suffix block for A. Contains is case-sensitive, so the
        ' lowercase a in "Harm" is not an A, and "V-Harm" does not also match the A test.
        If specificData.Type = "A-Harm" Then


        End If

        ' Range settings are scaled like readings: a 600 range stays 600 "V", and a 0.15 range
        ' becomes 150 "mV".
        If specificData.Type = "Vrng" Then

            specificData.Element = "V"

            If IsNumeric(specificData.Value) Then

                If 1000000 > Math.Abs(CDbl(specificData.Value)) And Math.Abs(CDbl(specificData.Value)) > 1000 Then

                    specificData.Value = CDbl(specificData.Value) / 1000

                    specificData.Element = specificData.Element.Trim("k")
                    specificData.Element = specificData.Element.Insert(0, "k")

                End If

                If 1 > Math.Abs(CDbl(specificData.Value)) And Math.Abs(CDbl(specificData.Value)) > 1 / 1000 Then

                    specificData.Value = CDbl(specificData.Value) * 1000

                    specificData.Element = specificData.Element.Trim("m")
                    specificData.Element = specificData.Element.Insert(0, "m")

                End If

                If 1 / 1000 > Math.Abs(CDbl(specificData.Value)) And Math.Abs(CDbl(specificData.Value)) > 1 / 1000000 Then

                    specificData.Value = CDbl(specificData.Value) * 1000000

                    specificData.Element = specificData.Element.Trim("u")
                    specificData.Element = specificData.Element.Insert(0, "u")

                End If

            ElseIf Not (IsNumeric(specificData.Value)) Then 'If data is a string

            End If
        End If

        ' Current ranges use "A"; a 0.5 range becomes 500 "mA".
        If specificData.Type = "Arng" Then

            specificData.Element = "A"

            If IsNumeric(specificData.Value) Then

                If 1000000 > Math.Abs(CDbl(specificData.Value)) And Math.Abs(CDbl(specificData.Value)) > 1000 Then

                    specificData.Value = CDbl(specificData.Value) / 1000

                    specificData.Element = specificData.Element.Trim("k")
                    specificData.Element = specificData.Element.Insert(0, "k")

                End If

                If 1 > Math.Abs(CDbl(specificData.Value)) And Math.Abs(CDbl(specificData.Value)) > 1 / 1000 Then

                    specificData.Value = CDbl(specificData.Value) * 1000

                    specificData.Element = specificData.Element.Trim("m")
                    specificData.Element = specificData.Element.Insert(0, "m")

                End If

                If 1 / 1000 > Math.Abs(CDbl(specificData.Value)) And Math.Abs(CDbl(specificData.Value)) > 1 / 1000000 Then

                    specificData.Value = CDbl(specificData.Value) * 1000000

                    specificData.Element = specificData.Element.Trim("u")
                    specificData.Element = specificData.Element.Insert(0, "u")

                End If

            ElseIf Not (IsNumeric(specificData.Value)) Then 'If data is a string

            End If
        End If

        ' Voltage distortion is shown with a percent sign, and its Value is never rescaled, so 3.2
        ' stays 3.2 "%".
        If specificData.Type = "Vthd" Then

            specificData.Element = "%"


            If IsNumeric(specificData.Value) Then

            ElseIf Not (IsNumeric(specificData.Value)) Then
            End If
        End If

        ' Current distortion is handled the same way as Vthd.
        If specificData.Type = "Athd" Then

            specificData.Element = "%"


            If IsNumeric(specificData.Value) Then

            ElseIf Not (IsNumeric(specificData.Value)) Then
            End If
        End If

        ' The suffix tests run for every Type after the exact-name tests, and And evaluates both
        ' sides. Any Type that ends in lowercase m and contains an uppercase V gets Element "V"
        ' and the usual scaling, regardless of which exact block ran before. None of the Types
        ' named above qualify except V-Harm; Vrms, for instance, ends in s.
        If specificData.Type.EndsWith("m") And specificData.Type.Contains("V") Then

            specificData.Element = "V"

            If IsNumeric(specificData.Value) Then

                If 1000000 > Math.Abs(CDbl(specificData.Value)) And Math.Abs(CDbl(specificData.Value)) > 1000 Then

                    specificData.Value = CDbl(specificData.Value) / 1000

                    specificData.Element = specificData.Element.Trim("k")
                    specificData.Element = specificData.Element.Insert(0, "k")

                End If

                If 1 > Math.Abs(CDbl(specificData.Value)) And Math.Abs(CDbl(specificData.Value)) > 1 / 1000 Then

                    specificData.Value = CDbl(specificData.Value) * 1000

                    specificData.Element = specificData.Element.Trim("m")
                    specificData.Element = specificData.Element.Insert(0, "m")

                End If

                If 1 / 1000 > Math.Abs(CDbl(specificData.Value)) And Math.Abs(CDbl(specificData.Value)) > 1 / 1000000 Then

                    specificData.Value = CDbl(specificData.Value) * 1000000

                    specificData.Element = specificData.Element.Trim("u")
                    specificData.Element = specificData.Element.Insert(0, "u")

                End If

            End If
        Else

            ' This Else belongs to the suffix test, not to IsNumeric. It runs for every Type that
            ' is not an m-suffixed V Type and changes nothing.
            If Not (IsNumeric(specificData.Value)) Then
            End If
        End If

        ' A Type could satisfy both this test and the V test above, for example one ending in m
        ' that contains both V and A. Both blocks then run in order. The V block turns 2500 into
        ' 2.5 "kV"; this block then resets Element to "A", and since 2.5 is in the no-change band,
        ' 2.5 "A" is what comes back.
        If specificData.Type.EndsWith("m") And specificData.Type.Contains("A") Then

            specificData.Element = "A"

            If IsNumeric(specificData.Value) Then

                If 1000000 > Math.Abs(CDbl(specificData.Value)) And Math.Abs(CDbl(specificData.Value)) > 1000 Then

                    specificData.Value = CDbl(specificData.Value) / 1000

                    specificData.Element = specificData.Element.Trim("k")
                    specificData.Element = specificData.Element.Insert(0, "k")

                End If

                If 1 > Math.Abs(CDbl(specificData.Value)) And Math.Abs(CDbl(specificData.Value)) > 1 / 1000 Then

                    specificData.Value = CDbl(specificData.Value) * 1000

                    specificData.Element = specificData.Element.Trim("m")
                    specificData.Element = specificData.Element.Insert(0, "m")

                End If

                If 1 / 1000 > Math.Abs(CDbl(specificData.Value)) And Math.Abs(CDbl(specificData.Value)) > 1 / 1000000 Then

                    specificData.Value = CDbl(specificData.Value) * 1000000

                    specificData.Element = specificData.Element.Trim("u")
                    specificData.Element = specificData.Element.Insert(0, "u")

                End If

            ElseIf Not (IsNumeric(specificData.Value)) Then 'If data is a string
            End If
        End If

        ' An m-suffixed Type containing W gets "W". Because this test comes last among the
        ' m-suffix tests, it sets the final Element for any Type that also matched the V or A
        ' test.
        If specificData.Type.EndsWith("m") And specificData.Type.Contains("W") Then

            specificData.Element = "W"

            If IsNumeric(specificData.Value) Then

                If 1000000 > Math.Abs(CDbl(specificData.Value)) And Math.Abs(CDbl(specificData.Value)) > 1000 Then

                    specificData.Value = CDbl(specificData.Value) / 1000

                    specificData.Element = specificData.Element.Trim("k")
                    specificData.Element = specificData.Element.Insert(0, "k")

                End If

                If 1 > Math.Abs(CDbl(specificData.Value)) And Math.Abs(CDbl(specificData.Value)) > 1 / 1000 Then

                    specificData.Value = CDbl(specificData.Value) * 1000

                    specificData.Element = specificData.Element.Trim("m")
                    specificData.Element = specificData.Element.Insert(0, "m")

                End If

                If 1 / 1000 > Math.Abs(CDbl(specificData.Value)) And Math.Abs(CDbl(specificData.Value)) > 1 / 1000000 Then

                    specificData.Value = CDbl(specificData.Value) * 1000000

                    specificData.Element = specificData.Element.Trim("u")
                    specificData.Element = specificData.Element.Insert(0, "u")

                End If

            ElseIf Not (IsNumeric(specificData.Value)) Then 'If data is a string
            End If
        End If

        ' A Type ending in p that contains V, A or W gets a degree sign as its unit, and its Value
        ' is untouched, so 30 stays 30 "°".
        If specificData.Type.EndsWith("p") And specificData.Type.Contains("V") Then

            specificData.Element = "°"

            If IsNumeric(specificData.Value) Then

            ElseIf Not (IsNumeric(specificData.Value)) Then ' If data is a string
            End If
        End If

        ' Same degree-sign handling for p-suffixed Types containing A; a Type matching both V and
        ' A tests ends up with the same unit either way.
        If specificData.Type.EndsWith("p") And specificData.Type.Contains("A") Then

            specificData.Element = "°"

            If IsNumeric(specificData.Value) Then

            ElseIf Not (IsNumeric(specificData.Value)) Then ' If data is a string
            End If
        End If

        ' The W variant sets the same "°", so the order of the three p-suffix tests does not
        ' change the result.
        If specificData.Type.EndsWith("p") And specificData.Type.Contains("W") Then

            specificData.Element = "°"

            If IsNumeric(specificData.Value) Then

            ElseIf Not (IsNumeric(specificData.Value)) Then ' If data is a string
            End If
        End If

        ' Energy Types use their own spellings: Whr maps to "WHr", so 12000 becomes 12 "kWHr".
        If specificData.Type = "Whr" Then

            specificData.Element = "WHr"

            If IsNumeric(specificData.Value) Then

                If 1000000 > Math.Abs(CDbl(specificData.Value)) And Math.Abs(CDbl(specificData.Value)) > 1000 Then

                    specificData.Value = CDbl(specificData.Value) / 1000

                    specificData.Element = specificData.Element.Trim("k")
                    specificData.Element = specificData.Element.Insert(0, "k")

                End If

                If 1 > Math.Abs(CDbl(specificData.Value)) And Math.Abs(CDbl(specificData.Value)) > 1 / 1000 Then

                    specificData.Value = CDbl(specificData.Value) * 1000

                    ' Neither end of "WHr" is m, so the trim keeps the base intact and 0.5 becomes
                    ' 500 "mWHr".
                    specificData.Element = specificData.Element.Trim("m")
                    specificData.Element = specificData.Element.Insert(0, "m")

                End If

                If 1 / 1000 > Math.Abs(CDbl(specificData.Value)) And Math.Abs(CDbl(specificData.Value)) > 1 / 1000000 Then

                    specificData.Value = CDbl(specificData.Value) * 1000000

                    specificData.Element = specificData.Element.Trim("u")
                    specificData.Element = specificData.Element.Insert(0, "u")

                End If

            ElseIf Not (IsNumeric(specificData.Value)) Then 'If data is a string

            End If
        End If

        ' Apparent energy maps to "VAHr"; 3500 becomes 3.5 "kVAHr".
        If specificData.Type = "VAhr" Then

            specificData.Element = "VAHr"

            If IsNumeric(specificData.Value) Then

                If 1000000 > Math.Abs(CDbl(specificData.Value)) And Math.Abs(CDbl(specificData.Value)) > 1000 Then

                    specificData.Value = CDbl(specificData.Value) / 1000

                    specificData.Element = specificData.Element.Trim("k")
                    specificData.Element = specificData.Element.Insert(0, "k")

                End If

                If 1 > Math.Abs(CDbl(specificData.Value)) And Math.Abs(CDbl(specificData.Value)) > 1 / 1000 Then

                    specificData.Value = CDbl(specificData.Value) * 1000

                    specificData.Element = specificData.Element.Trim("m")
                    specificData.Element = specificData.Element.Insert(0, "m")

                End If

                If 1 / 1000 > Math.Abs(CDbl(specificData.Value)) And Math.Abs(CDbl(specificData.Value)) > 1 / 1000000 Then

                    specificData.Value = CDbl(specificData.Value) * 1000000

                    specificData.Element = specificData.Element.Trim("u")
                    specificData.Element = specificData.Element.Insert(0, "u")

                End If

            ElseIf Not (IsNumeric(specificData.Value)) Then 'If data is a string

            End If
        End If

        ' Hours are scaled with the same bands as the electrical units, so 0.5 becomes 500 "mHrs"
        ' and 2500 becomes 2.5 "kHrs".
        If specificData.Type = "Hrs" Then

            specificData.Element = "Hrs"

            If IsNumeric(specificData.Value) Then

                If 1000000 > Math.Abs(CDbl(specificData.Value)) And Math.Abs(CDbl(specificData.Value)) > 1000 Then

                    specificData.Value = CDbl(specificData.Value) / 1000

                    specificData.Element = specificData.Element.Trim("k")
                    specificData.Element = specificData.Element.Insert(0, "k")

                End If

                If 1 > Math.Abs(CDbl(specificData.Value)) And Math.Abs(CDbl(specificData.Value)) > 1 / 1000 Then

                    specificData.Value = CDbl(specificData.Value) * 1000

                    ' Trim("m") cannot change "Hrs" because it neither starts nor ends with m.
                    specificData.Element = specificData.Element.Trim("m")
                    specificData.Element = specificData.Element.Insert(0, "m")

                End If

                If 1 / 1000 > Math.Abs(CDbl(specificData.Value)) And Math.Abs(CDbl(specificData.Value)) > 1 / 1000000 Then

                    specificData.Value = CDbl(specificData.Value) * 1000000

                    specificData.Element = specificData.Element.Trim("u")
                    specificData.Element = specificData.Element.Insert(0, "u")

                End If

            ElseIf Not (IsNumeric(specificData.Value)) Then 'If data is a string

            End If


        End If

        ' Reactive energy maps to "VArH"; 0.02 becomes about 20 "mVArH".
        If specificData.Type = "VArhr" Then

            specificData.Element = "VArH"

            If IsNumeric(specificData.Value) Then

                If 1000000 > Math.Abs(CDbl(specificData.Value)) And Math.Abs(CDbl(specificData.Value)) > 1000 Then

                    specificData.Value = CDbl(specificData.Value) / 1000

                    specificData.Element = specificData.Element.Trim("k")
                    specificData.Element = specificData.Element.Insert(0, "k")

                End If

                If 1 > Math.Abs(CDbl(specificData.Value)) And Math.Abs(CDbl(specificData.Value)) > 1 / 1000 Then

                    specificData.Value = CDbl(specificData.Value) * 1000

                    specificData.Element = specificData.Element.Trim("m")
                    specificData.Element = specificData.Element.Insert(0, "m")

                End If

                If 1 / 1000 > Math.Abs(CDbl(specificData.Value)) And Math.Abs(CDbl(specificData.Value)) > 1 / 1000000 Then

                    specificData.Value = CDbl(specificData.Value) * 1000000

                    specificData.Element = specificData.Element.Trim("u")
                    specificData.Element = specificData.Element.Insert(0, "u")

                End If

            ElseIf Not (IsNumeric(specificData.Value)) Then 'If data is a string

            End If
        End If

        ' Charge maps to "AHr"; 1200 becomes 1.2 "kAHr", and 999 stays 999 "AHr" because it is
        ' inside the no-change band.
        If specificData.Type = "Ahr" Then

            specificData.Element = "AHr"

            If IsNumeric(specificData.Value) Then

                If 1000000 > Math.Abs(CDbl(specificData.Value)) And Math.Abs(CDbl(specificData.Value)) > 1000 Then

                    specificData.Value = CDbl(specificData.Value) / 1000

                    specificData.Element = specificData.Element.Trim("k")
                    specificData.Element = specificData.Element.Insert(0, "k")

                End If

                If 1 > Math.Abs(CDbl(specificData.Value)) And Math.Abs(CDbl(specificData.Value)) > 1 / 1000 Then

                    specificData.Value = CDbl(specificData.Value) * 1000

                    specificData.Element = specificData.Element.Trim("m")
                    specificData.Element = specificData.Element.Insert(0, "m")

                End If

                If 1 / 1000 > Math.Abs(CDbl(specificData.Value)) And Math.Abs(CDbl(specificData.Value)) > 1 / 1000000 Then

                    specificData.Value = CDbl(specificData.Value) * 1000000

                    specificData.Element = specificData.Element.Trim("u")
                    specificData.Element = specificData.Element.Insert(0, "u")

                End If

            ElseIf Not (IsNumeric(specificData.Value)) Then 'If data is a string

            End If
        End If

        ' Returns the new instance. When no test matched the Type, Value and Element are exactly
        ' as the copy, or RestoreElement, left them.
        Return specificData

    End Function

End Class
