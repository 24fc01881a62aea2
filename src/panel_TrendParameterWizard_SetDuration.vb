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
            ' Raising the floor to 30 lifts a lower seconds value to 30 and keeps a higher one.
            NumericUpDown_Second.Minimum = 30
        Else
            NumericUpDown_Second.Minimum = 0
        End If
    End Sub

    Private Sub panel_TrendParameterWizard_SetDuration_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        NumericUpDown_Minute.Value = MainForm.TrendDuration_Minute
        ' Runs after minutes so it overrides a value lifted to 30; out-of-range values throw.
        NumericUpDown_Second.Value = MainForm.TrendDuration_Second
    End Sub
End Class
