''' <summary>
''' This panel lets the user edit the ballast-mode harmonic settings for either volts or amps, using
''' one shared set of controls. The volts/amps radio buttons pick the channel. Choosing a channel
''' loads that channel's stored range and sequence from form_ParameterWizard into the controls. The
''' range and sequence handlers then write every edit back to whichever channel is checked at that
''' moment. The Load handler must select a channel before any values are shown.
''' </summary>
Public Class panel_ParameterWizard_Harmonics_BallastMode

    Private Sub RadioBtn_Volts_Harm_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioBtn_Volts_Harm.CheckedChanged
        ' Only English and ChineseSimplified are handled, and the two branches differ only in the
        ' group box caption. For any other language, the controls are neither relabelled nor
        ' reloaded.
        Select Case MainForm.ChosenLanguage
            Case MainForm.Language.English
                If RadioBtn_Volts_Harm.Checked = True Then
                    GroupBox_Harms.Text = "Volts Harmonics Settings"
                    ' Setting Value raises ValueChanged, which writes the same number back to the
                    ' volts range, so nothing changes. A stored range outside the control's
                    ' Minimum/Maximum makes NumericUpDown throw ArgumentOutOfRangeException.
                    NumUpDown_MaxHarm.Value = form_ParameterWizard.VltsHarmRange_BallastMode
                    Select Case form_ParameterWizard.VltsHarmSequence_BallastMode
                        Case MainForm.Harmonic_Sequence.Odd_and_Even
                            ' Checking this raises RadioBtn_Odd_Even's handler, which writes the
                            ' same sequence back. If the stored sequence matches neither case, the
                            ' previous selection stays.
                            RadioBtn_Odd_Even.Checked = True
                        Case MainForm.Harmonic_Sequence.Odd_Only
                            RadioBtn_Odd_Only.Checked = True
                    End Select
                End If

                ' This handler only handles RadioBtn_Volts_Harm, so this branch runs when the
                ' event fires while Amps is checked, such as when Volts becomes unchecked.
                If RadioBtn_Amps_Harm.Checked = True Then
                    GroupBox_Harms.Text = "Amps Harmonics Settings"
                    NumUpDown_MaxHarm.Value = form_ParameterWizard.AmpsHarmRange_BallastMode
                    Select Case form_ParameterWizard.AmpsHarmSequence_BallastMode
                        Case MainForm.Harmonic_Sequence.Odd_and_Even
                            RadioBtn_Odd_Even.Checked = True
                        Case MainForm.Harmonic_Sequence.Odd_Only
                            RadioBtn_Odd_Only.Checked = True
                    End Select
                End If

            Case MainForm.Language.ChineseSimplified
                If RadioBtn_Volts_Harm.Checked = True Then
                    GroupBox_Harms.Text = "电压谐波设置"
                    NumUpDown_MaxHarm.Value = form_ParameterWizard.VltsHarmRange_BallastMode
                    Select Case form_ParameterWizard.VltsHarmSequence_BallastMode
                        Case MainForm.Harmonic_Sequence.Odd_and_Even
                            RadioBtn_Odd_Even.Checked = True
                        Case MainForm.Harmonic_Sequence.Odd_Only
                            RadioBtn_Odd_Only.Checked = True
                    End Select
                End If

                If RadioBtn_Amps_Harm.Checked = True Then
                    GroupBox_Harms.Text = "电流谐波设置"
                    NumUpDown_MaxHarm.Value = form_ParameterWizard.AmpsHarmRange_BallastMode
                    Select Case form_ParameterWizard.AmpsHarmSequence_BallastMode
                        Case MainForm.Harmonic_Sequence.Odd_and_Even
                            RadioBtn_Odd_Even.Checked = True
                        Case MainForm.Harmonic_Sequence.Odd_Only
                            RadioBtn_Odd_Only.Checked = True
                    End Select
                End If
        End Select
    End Sub

    Private Sub panel_ParameterWizard_Harmonics_BallastMode_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Have to check one of the radio buttons for a proper initilization
        RadioBtn_Volts_Harm.Checked = True
    End Sub

    Private Sub NumericUpDown_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumUpDown_MaxHarm.ValueChanged
        ' The write goes to whichever channel is checked. For example, 40 with Volts checked sets
        ' VltsHarmRange_BallastMode to 40.
        If RadioBtn_Volts_Harm.Checked = True Then form_ParameterWizard.VltsHarmRange_BallastMode = CInt(NumUpDown_MaxHarm.Value)
        If RadioBtn_Amps_Harm.Checked = True Then form_ParameterWizard.AmpsHarmRange_BallastMode = CInt(NumUpDown_MaxHarm.Value)
    End Sub

    Private Sub RadioBtn_Odd_Even_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioBtn_Odd_Even.CheckedChanged
        If RadioBtn_Odd_Even.Checked = True Then
            If RadioBtn_Volts_Harm.Checked = True Then form_ParameterWizard.VltsHarmSequence_BallastMode = MainForm.Harmonic_Sequence.Odd_and_Even
            If RadioBtn_Amps_Harm.Checked = True Then form_ParameterWizard.AmpsHarmSequence_BallastMode = MainForm.Harmonic_Sequence.Odd_and_Even
        End If

        ' No handler is wired to RadioBtn_Odd_Only. Odd_Even's event also fires when it becomes
        ' unchecked, and that is how choosing Odd Only reaches this branch.
        If RadioBtn_Odd_Only.Checked = True Then
            If RadioBtn_Volts_Harm.Checked = True Then form_ParameterWizard.VltsHarmSequence_BallastMode = MainForm.Harmonic_Sequence.Odd_Only
            If RadioBtn_Amps_Harm.Checked = True Then form_ParameterWizard.AmpsHarmSequence_BallastMode = MainForm.Harmonic_Sequence.Odd_Only
        End If
    End Sub
End Class
