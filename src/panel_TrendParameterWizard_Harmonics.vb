''' <summary>
''' Lets the user pick Volts or Amps harmonics, then edit the maximum harmonic and the odd/even
''' sequence for that choice. Choosing a quantity copies its stored range and sequence into one
''' shared up-down and one pair of sequence radios. Edits to those controls are written back to
''' whichever quantity is selected. Load selects Volts, so the controls start out filled from the
''' Volts settings.
''' </summary>
Public Class panel_TrendParameterWizard_Harmonics

    ''' <summary>
    ''' Both quantity radios are tested here, so whenever the Volts radio toggles, the box shows
    ''' whichever of Volts or Amps is now selected. Only English and simplified Chinese are handled,
    ''' and any other language leaves the controls unchanged.
    ''' </summary>
    Private Sub RadioBtn_Volts_Harm_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioBtn_Volts_Harm.CheckedChanged

        Select Case MainForm.ChosenLanguage
            Case MainForm.Language.English
                If RadioBtn_Volts_Harm.Checked Then
                    GroupBox_Harms.Text = "Volts Harmonics Settings"
                    ' Assigning Value raises ValueChanged, which writes the same range straight
                    ' back. A stored range outside the up-down's Minimum to Maximum makes this
                    ' assignment throw ArgumentOutOfRangeException.
                    NumUpDown_MaxHarm.Value = form_TrendParameterWizard.VltsHarmRange
                    ' A stored sequence that matches neither case leaves both sequence radios as
                    ' they were.
                    Select Case form_TrendParameterWizard.VltsHarmSequence
                        Case MainForm.Harmonic_Sequence.Odd_and_Even
                            ' Setting a radio here also runs the sequence handler below, which
                            ' stores the sequence that was just read.
                            RadioBtn_Odd_Even.Checked = True
                        Case MainForm.Harmonic_Sequence.Odd_Only
                            RadioBtn_Odd_Only.Checked = True
                    End Select
                End If
                If RadioBtn_Amps_Harm.Checked Then
                    GroupBox_Harms.Text = "Amps Harmonics Settings"
                    NumUpDown_MaxHarm.Value = form_TrendParameterWizard.AmpsHarmRange
                    Select Case form_TrendParameterWizard.AmpsHarmSequence
                        Case MainForm.Harmonic_Sequence.Odd_and_Even
                            RadioBtn_Odd_Even.Checked = True
                        Case MainForm.Harmonic_Sequence.Odd_Only
                            RadioBtn_Odd_Only.Checked = True
                    End Select
                End If

            Case MainForm.Language.ChineseSimplified
                If RadioBtn_Volts_Harm.Checked Then
                    GroupBox_Harms.Text = "电压谐波设置"
                    NumUpDown_MaxHarm.Value = form_TrendParameterWizard.VltsHarmRange
                    Select Case form_TrendParameterWizard.VltsHarmSequence
                        Case MainForm.Harmonic_Sequence.Odd_and_Even
                            RadioBtn_Odd_Even.Checked = True
                        Case MainForm.Harmonic_Sequence.Odd_Only
                            RadioBtn_Odd_Only.Checked = True
                    End Select
                End If
                If RadioBtn_Amps_Harm.Checked Then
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

    Private Sub panel_TrendParameterWizard_Harmonics_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Selecting Volts raises CheckedChanged, which fills the controls. If Volts was already
        ' checked, nothing changes and no refresh happens.
        RadioBtn_Volts_Harm.Checked = True
    End Sub

    Private Sub NumericUpDown_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumUpDown_MaxHarm.ValueChanged
        ' Only the quantity whose radio is checked gets the new value, so the Volts and Amps
        ' ranges stay separate.
        If RadioBtn_Volts_Harm.Checked Then form_ParameterWizard.VltsHarmRange = NumUpDown_MaxHarm.Value
        If RadioBtn_Amps_Harm.Checked Then form_ParameterWizard.AmpsHarmRange = NumUpDown_MaxHarm.Value
    End Sub

    Private Sub RadioBtn_Odd_Even_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioBtn_Odd_Even.CheckedChanged
        ' Both sequence radios are tested, so this handler stores Odd_Only as well as Odd_and_Even
        ' whenever the Odd_Even radio toggles.
        If RadioBtn_Odd_Even.Checked Then
            If RadioBtn_Volts_Harm.Checked Then
                form_ParameterWizard.VltsHarmSequence = MainForm.Harmonic_Sequence.Odd_and_Even
            End If
            If RadioBtn_Amps_Harm.Checked Then
                form_ParameterWizard.AmpsHarmSequence = MainForm.Harmonic_Sequence.Odd_and_Even
            End If
        End If
        If RadioBtn_Odd_Only.Checked Then
            If RadioBtn_Volts_Harm.Checked Then
                form_ParameterWizard.VltsHarmSequence = MainForm.Harmonic_Sequence.Odd_Only
            End If
            If RadioBtn_Amps_Harm.Checked Then
                form_ParameterWizard.AmpsHarmSequence = MainForm.Harmonic_Sequence.Odd_Only
            End If
        End If
    End Sub

End Class
