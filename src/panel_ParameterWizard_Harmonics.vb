''' <summary>
''' Lets the user edit the harmonic range and harmonic sequence for either voltage or current, and
''' keeps them in shared fields on form_ParameterWizard. Checking the volts or amps button reloads
''' the group caption, the numeric box and the sequence buttons from the stored values for that
''' quantity. Later edits to the box or to the sequence buttons are written back to whichever
''' quantity is checked. Reloading these controls fires their own change handlers, which write the
''' same values straight back.
''' </summary>
Public Class panel_ParameterWizard_Harmonics

    Private Sub RadioBtn_Volts_Harm_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioBtn_Volts_Harm.CheckedChanged
        ' Only English and simplified Chinese are handled; any other language leaves the caption
        ' and controls unchanged.
        Select Case MainForm.ChosenLanguage
            Case MainForm.Language.English
                If RadioBtn_Volts_Harm.Checked = True Then
                    GroupBox_Harms.Text = "Volts Harmonics Settings"
                    ' Setting Value raises NumericUpDown_ValueChanged, which stores the same
                    ' number back, and a stored range outside the control's Minimum to Maximum
                    ' would throw here.
                    NumUpDown_MaxHarm.Value = form_ParameterWizard.VltsHarmRange
                    ' A stored sequence other than these two leaves the sequence buttons as they
                    ' were.
                    Select Case form_ParameterWizard.VltsHarmSequence
                        Case MainForm.Harmonic_Sequence.Odd_and_Even
                            RadioBtn_Odd_Even.Checked = True
                        Case MainForm.Harmonic_Sequence.Odd_Only
                            RadioBtn_Odd_Only.Checked = True
                    End Select
                End If

                ' This handler is bound only to the volts button's event, so this branch runs only
                ' when that event fires while the amps button is checked.
                If RadioBtn_Amps_Harm.Checked = True Then
                    GroupBox_Harms.Text = "Amps Harmonics Settings"
                    NumUpDown_MaxHarm.Value = form_ParameterWizard.AmpsHarmRange
                    Select Case form_ParameterWizard.AmpsHarmSequence
                        Case MainForm.Harmonic_Sequence.Odd_and_Even
                            RadioBtn_Odd_Even.Checked = True
                        Case MainForm.Harmonic_Sequence.Odd_Only
                            RadioBtn_Odd_Only.Checked = True
                    End Select
                End If

            Case MainForm.Language.ChineseSimplified
                If RadioBtn_Volts_Harm.Checked = True Then
                    GroupBox_Harms.Text = "电压谐波设置"
                    NumUpDown_MaxHarm.Value = form_ParameterWizard.VltsHarmRange
                    Select Case form_ParameterWizard.VltsHarmSequence
                        Case MainForm.Harmonic_Sequence.Odd_and_Even
                            RadioBtn_Odd_Even.Checked = True
                        Case MainForm.Harmonic_Sequence.Odd_Only
                            RadioBtn_Odd_Only.Checked = True
                    End Select
                End If

                If RadioBtn_Amps_Harm.Checked = True Then
                    GroupBox_Harms.Text = "电流谐波设置"
                    NumUpDown_MaxHarm.Value = form_ParameterWizard.AmpsHarmRange
                    Select Case form_ParameterWizard.AmpsHarmSequence
                        Case MainForm.Harmonic_Sequence.Odd_and_Even
                            RadioBtn_Odd_Even.Checked = True
                        Case MainForm.Harmonic_Sequence.Odd_Only
                            RadioBtn_Odd_Only.Checked = True
                    End Select
                End If

        End Select

    End Sub


    Private Sub panel_ParameterWizard_Harmonics_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' If this changes the check state, the volts handler fills the controls with the stored
        ' volts settings.
        RadioBtn_Volts_Harm.Checked = True
    End Sub


#Region " Harmonic Settings "

    Private Sub NumericUpDown_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumUpDown_MaxHarm.ValueChanged

        If RadioBtn_Volts_Harm.Checked = True Then
            ' The rounded value is stored first and then clamped to 1 through 50, so 60 is stored
            ' and then replaced by 50, and 0 becomes 1. Convert.ToInt32 rounds halves to even, so
            ' 2.5 becomes 2. Only the stored field is clamped; the box keeps showing its own
            ' value.
            form_ParameterWizard.VltsHarmRange = Convert.ToInt32(NumUpDown_MaxHarm.Value)
            If NumUpDown_MaxHarm.Value > 50 Then
                form_ParameterWizard.VltsHarmRange = 50
            End If
            If NumUpDown_MaxHarm.Value < 1 Then
                form_ParameterWizard.VltsHarmRange = 1
            End If
        End If

        If RadioBtn_Amps_Harm.Checked = True Then
            form_ParameterWizard.AmpsHarmRange = Convert.ToInt32(NumUpDown_MaxHarm.Value)
            If NumUpDown_MaxHarm.Value > 50 Then
                form_ParameterWizard.AmpsHarmRange = 50
            End If
            If NumUpDown_MaxHarm.Value < 1 Then
                form_ParameterWizard.AmpsHarmRange = 1
            End If
        End If

    End Sub


    ''' <summary>
    ''' The handler is bound only to the odd-and-even button. When checking odd-only clears that
    ''' button, the same event fires, and the second branch records odd-only.
    ''' </summary>
    Private Sub RadioBtn_Odd_Even_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioBtn_Odd_Even.CheckedChanged
        If RadioBtn_Odd_Even.Checked = True Then
            If RadioBtn_Volts_Harm.Checked = True Then
                form_ParameterWizard.VltsHarmSequence = MainForm.Harmonic_Sequence.Odd_and_Even
            End If
            If RadioBtn_Amps_Harm.Checked = True Then
                form_ParameterWizard.AmpsHarmSequence = MainForm.Harmonic_Sequence.Odd_and_Even
            End If
        End If
        If RadioBtn_Odd_Only.Checked = True Then
            If RadioBtn_Volts_Harm.Checked = True Then
                form_ParameterWizard.VltsHarmSequence = MainForm.Harmonic_Sequence.Odd_Only
            End If
            If RadioBtn_Amps_Harm.Checked = True Then
                form_ParameterWizard.AmpsHarmSequence = MainForm.Harmonic_Sequence.Odd_Only
            End If
        End If
    End Sub

#End Region

End Class
