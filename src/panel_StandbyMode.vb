''' <summary>
''' Edits the standby-mode time window: loading shows MainForm's value, and each change writes the
''' rounded integer value to form_InputWizard.
''' </summary>
Public Class panel_StandbyMode

    Private Sub NumUpDown_TimeWindow_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumUpDown_TimeWindow.ValueChanged
        form_InputWizard.StandbyModeTimeWindow = Convert.ToInt32(NumUpDown_TimeWindow.Value)
    End Sub

    Private Sub panel_StandbyMode_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' If this differs from the current value, it raises ValueChanged, which copies MainForm's
        ' value into form_InputWizard.
        NumUpDown_TimeWindow.Value = MainForm.StandbyModeTimeWindow
    End Sub
End Class
