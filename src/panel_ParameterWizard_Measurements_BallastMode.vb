''' <summary>
''' Shows a checklist of measurements whose Select All and Clear All buttons check or uncheck every
''' entry. On load, every check is cleared, then the entries at the indices held in
''' MainForm.MeasurementIndices_BallastMode are checked, so the list opens with that stored
''' selection.
''' </summary>
Public Class panel_ParameterWizard_Measurements_BallastMode

    Private Sub btn_SelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_SelectAll.Click

        For k As Integer = 0 To (CheckedListBox_Measurements.Items.Count - 1)

            CheckedListBox_Measurements.SetItemChecked(k, True)

        Next k

    End Sub

    Private Sub btn_ClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ClearAll.Click

        For k As Integer = 0 To (CheckedListBox_Measurements.Items.Count - 1)

            CheckedListBox_Measurements.SetItemChecked(k, False)

        Next k

    End Sub

    Private Sub panel_ParameterWizard_Measurements_BallastMode_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        For k As Integer = 0 To (CheckedListBox_Measurements.Items.Count - 1)

            CheckedListBox_Measurements.SetItemChecked(k, False)

        Next k

        ' Runs after the clearing loop, so only the stored indices end up checked. Each index must
        ' fall within the item count, or SetItemChecked throws.
        For Each k In MainForm.MeasurementIndices_BallastMode

            CheckedListBox_Measurements.SetItemChecked(k, True)

        Next k

    End Sub

End Class
