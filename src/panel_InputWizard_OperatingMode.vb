''' <summary>
''' Maps a group of radio buttons to Operating_Mode values kept in form_InputWizard.OperatingMode,
''' and swaps the option area beneath them to match. On load it checks the button for
''' MainForm.OperatingMode. That raises the matching CheckedChanged handler, so the wizard's mode
''' and any option panel are set up without a click. Each handler first clears
''' Panel_InputWizardOption, so at most one option panel is shown at a time.
''' </summary>
Public Class panel_InputWizard_OperatingMode

    Private Sub RadioBtn_Normal_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioBtn_Normal.CheckedChanged
        ' CheckedChanged fires both for the button losing its check and for the one gaining it, so
        ' only the newly checked button clears the area and sets the mode.
        If RadioBtn_Normal.Checked = True Then
            'refresh panel
            Panel_InputWizardOption.Controls.Clear()
            form_InputWizard.OperatingMode = MainForm.Operating_Mode.Normal

        End If
    End Sub

    Private Sub RadioBtn_Ballast_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioBtn_Ballast.CheckedChanged
        If RadioBtn_Ballast.Checked = True Then
            'refresh panel
            Panel_InputWizardOption.Controls.Clear()
            ' The new panel's Load preselects its frequency from MainForm, so switching back to
            ' Ballast starts again from the stored value.
            Panel_InputWizardOption.Controls.Add(New panel_BallastMode)
            form_InputWizard.OperatingMode = MainForm.Operating_Mode.Ballast
        End If
    End Sub
    Private Sub RadioBtn_Standby_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioBtn_Standby.CheckedChanged
        If RadioBtn_Standby.Checked = True Then
            Panel_InputWizardOption.Controls.Clear()
            ' Standby and Ballast get an option panel, built new each time after the old one is
            ' cleared.
            Panel_InputWizardOption.Controls.Add(New panel_StandbyMode)
            form_InputWizard.OperatingMode = MainForm.Operating_Mode.Standby
        End If

    End Sub

    Private Sub RadioBtn_Integrator_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioBtn_Integrator.CheckedChanged
        If RadioBtn_Integrator.Checked = True Then
            Panel_InputWizardOption.Controls.Clear()
            ' Integrator, like Normal and Inrush, has no option panel and leaves the cleared area
            ' empty.
            form_InputWizard.OperatingMode = MainForm.Operating_Mode.Integrator
        End If

    End Sub

    Private Sub RadioBtn_Inrush_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioBtn_Inrush.CheckedChanged
        If RadioBtn_Inrush.Checked = True Then
            'refresh panel
            Panel_InputWizardOption.Controls.Clear()
            form_InputWizard.OperatingMode = MainForm.Operating_Mode.Inrush
        End If
    End Sub

    Private Sub panel_InputWizard_OperatingMode_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' If the stored mode matches none of these cases, no button is checked, and neither the
        ' wizard's mode nor the option area is changed here.
        Select Case MainForm.OperatingMode

            Case MainForm.Operating_Mode.Normal
                RadioBtn_Normal.Checked = True
            Case MainForm.Operating_Mode.Ballast
                RadioBtn_Ballast.Checked = True
            Case MainForm.Operating_Mode.Inrush
                RadioBtn_Inrush.Checked = True
            Case MainForm.Operating_Mode.Standby
                RadioBtn_Standby.Checked = True
            Case MainForm.Operating_Mode.Integrator
                RadioBtn_Integrator.Checked = True
        End Select
    End Sub

End Class
