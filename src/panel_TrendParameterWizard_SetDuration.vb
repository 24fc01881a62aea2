Public Class panel_TrendParameterWizard_SetDuration


    Private Sub NumericUpDown_Second_ValueChanged(sender As System.Object, e As System.EventArgs) Handles NumericUpDown_Second.ValueChanged
        If NumericUpDown_Minute.Value = 0 Then
            NumericUpDown_Second.Minimum = 30
        Else
            NumericUpDown_Second.Minimum = 0
        End If
    End Sub

    Private Sub NumericUpDown_Minute_ValueChanged(sender As Object, e As System.EventArgs) Handles NumericUpDown_Minute.ValueChanged
        If NumericUpDown_Minute.Value = 0 Then
            ' Setting the value fires the seconds handler, which raises the floor to 30.
            NumericUpDown_Second.Value = 30
        Else
            NumericUpDown_Second.Minimum = 0
        End If
    End Sub

    Private Sub panel_TrendParameterWizard_SetDuration_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        NumericUpDown_Minute.Value = MainForm.TrendDuration_Minute
        ' Runs after minutes so it overrides the forced 30; out-of-range values throw.
        NumericUpDown_Second.Value = MainForm.TrendDuration_Second
    End Sub
End Class
