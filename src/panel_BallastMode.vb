''' <summary>
''' Keeps a ballast-mode frequency choice of 50, 60 or 400 in a drop-down. On load it preselects the
''' item matching MainForm.BallastModeFrequency, and each later selection is written to
''' form_InputWizard.BallastModeFrequency. Any other stored value leaves nothing selected. Setting
''' SelectedItem during load can raise SelectedIndexChanged, which copies the loaded value into the
''' wizard straight away.
''' </summary>
Public Class panel_BallastMode

    Private Sub panel_BallastMode_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If MainForm.BallastModeFrequency = 50 Then
            ComboBox_Frequency.SelectedItem = "50"
        End If
        If MainForm.BallastModeFrequency = 60 Then
            ComboBox_Frequency.SelectedItem = "60"
        End If
        If MainForm.BallastModeFrequency = 400 Then
            ComboBox_Frequency.SelectedItem = "400"
        End If

    End Sub

    Private Sub ComboBox_Frequency_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_Frequency.SelectedIndexChanged
        If ComboBox_Frequency.SelectedItem = "50" Then
            form_InputWizard.BallastModeFrequency = 50
        End If
        If ComboBox_Frequency.SelectedItem = "60" Then
            form_InputWizard.BallastModeFrequency = 60
        End If
        If ComboBox_Frequency.SelectedItem = "400" Then
            form_InputWizard.BallastModeFrequency = 400
        End If
    End Sub

    Private Sub GroupBox_BallastMode_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox_BallastMode.Enter

    End Sub

End Class
