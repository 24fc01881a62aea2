''' <summary>
''' Edits the standby-mode harmonic settings held on form_ParameterWizard, which are a maximum
''' harmonic and an odd/even sequence for volts, plus the same pair for amps. One NumUpDown_MaxHarm
''' and one pair of sequence radio buttons serve both quantities. Checking Volts or Amps loads that
''' quantity's stored pair into these controls, and later edits are written back only to the
''' quantity that is checked. Load checks Volts, so the panel starts with the volts values.
''' </summary>
Public Class panel_ParameterWizard_Harmonics_StandbyMode

    Private Sub RadioBtn_Volts_Harm_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioBtn_Volts_Harm.CheckedChanged

        ' Only English and Simplified Chinese are handled. For any other language nothing is
        ' loaded, and the caption and controls keep their previous contents.
        Select Case MainForm.ChosenLanguage

            Case MainForm.Language.English

                If RadioBtn_Volts_Harm.Checked = True Then

                    GroupBox_Harms.Text = "Volts Harmonics Settings"

                    ' Setting Value raises ValueChanged, which writes the same number back into
                    ' the volts range. A stored value outside the control's Minimum to Maximum
                    ' makes this assignment throw.
                    NumUpDown_MaxHarm.Value = form_ParameterWizard.VltsHarmRange_StandbyMode

                    ' If the stored sequence is neither Odd_and_Even nor Odd_Only, the sequence
                    ' radios are left as they were and may still show the other quantity's choice.
                    Select Case form_ParameterWizard.VltsHarmSequence_StandbyMode
                        Case MainForm.Harmonic_Sequence.Odd_and_Even
                            RadioBtn_Odd_Even.Checked = True
                        Case MainForm.Harmonic_Sequence.Odd_Only
                            RadioBtn_Odd_Only.Checked = True
                    End Select

                End If

                ' CheckedChanged also fires when Volts is unchecked, and that is how this branch
                ' loads the amps pair. For example, with a volts range of 25 and an amps range of
                ' 40, switching to Amps shows 40.
                If RadioBtn_Amps_Harm.Checked = True Then
                    GroupBox_Harms.Text = "Amps Harmonics Settings"

                    NumUpDown_MaxHarm.Value = form_ParameterWizard.AmpsHarmRange_StandbyMode
                    Select Case form_ParameterWizard.AmpsHarmSequence_StandbyMode

                        Case MainForm.Harmonic_Sequence.Odd_and_Even
                            RadioBtn_Odd_Even.Checked = True
                        Case MainForm.Harmonic_Sequence.Odd_Only
                            RadioBtn_Odd_Only.Checked = True
                    End Select


                End If

            Case MainForm.Language.ChineseSimplified

                If RadioBtn_Volts_Harm.Checked = True Then

                    GroupBox_Harms.Text = "电压谐波设置"

                    NumUpDown_MaxHarm.Value = form_ParameterWizard.VltsHarmRange_StandbyMode

                    Select Case form_ParameterWizard.VltsHarmSequence_StandbyMode
                        Case MainForm.Harmonic_Sequence.Odd_and_Even
                            RadioBtn_Odd_Even.Checked = True
                        Case MainForm.Harmonic_Sequence.Odd_Only
                            RadioBtn_Odd_Only.Checked = True
                    End Select

                End If

                If RadioBtn_Amps_Harm.Checked = True Then
                    GroupBox_Harms.Text = "电流谐波设置"

                    NumUpDown_MaxHarm.Value = form_ParameterWizard.AmpsHarmRange_StandbyMode
                    Select Case form_ParameterWizard.AmpsHarmSequence_StandbyMode

                        Case MainForm.Harmonic_Sequence.Odd_and_Even
                            RadioBtn_Odd_Even.Checked = True
                        Case MainForm.Harmonic_Sequence.Odd_Only
                            RadioBtn_Odd_Only.Checked = True
                    End Select

                End If


        End Select
    End Sub


    Private Sub panel_ParameterWizard_Harmonics_StandbyMode_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Checking Volts raises its CheckedChanged, which fills the caption and controls from the
        ' volts settings.
        RadioBtn_Volts_Harm.Checked = True
    End Sub

    Private Sub NumericUpDown_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumUpDown_MaxHarm.ValueChanged

        ' The number goes to whichever quantity is checked at the moment.
        If RadioBtn_Volts_Harm.Checked = True Then

            form_ParameterWizard.VltsHarmRange_StandbyMode = NumUpDown_MaxHarm.Value

        End If


        If RadioBtn_Amps_Harm.Checked = True Then

            form_ParameterWizard.AmpsHarmRange_StandbyMode = NumUpDown_MaxHarm.Value

        End If

    End Sub

    Private Sub RadioBtn_Odd_Even_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioBtn_Odd_Even.CheckedChanged

        ' Odd_Even's CheckedChanged also fires when it becomes unchecked, so the Odd_Only test
        ' below records a switch to odd-only.
        If RadioBtn_Odd_Even.Checked = True Then

            If RadioBtn_Volts_Harm.Checked = True Then
                form_ParameterWizard.VltsHarmSequence_StandbyMode = MainForm.Harmonic_Sequence.Odd_and_Even
            End If

            If RadioBtn_Amps_Harm.Checked = True Then
                form_ParameterWizard.AmpsHarmSequence_StandbyMode = MainForm.Harmonic_Sequence.Odd_and_Even
            End If

        End If

        If RadioBtn_Odd_Only.Checked = True Then

            If RadioBtn_Volts_Harm.Checked = True Then
                form_ParameterWizard.VltsHarmSequence_StandbyMode = MainForm.Harmonic_Sequence.Odd_Only
            End If

            If RadioBtn_Amps_Harm.Checked = True Then
                form_ParameterWizard.AmpsHarmSequence_StandbyMode = MainForm.Harmonic_Sequence.Odd_Only
            End If

        End If


    End Sub

End Class
