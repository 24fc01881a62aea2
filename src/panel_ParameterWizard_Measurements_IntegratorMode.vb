''' <summary>
''' Presents a measurement checklist whose Select All and Clear All buttons check or uncheck every
''' entry. The load handler clears every check, then checks the entries at the indices found in
''' MainForm.MeasurementIndices_IntegratorMode, so the list reflects that stored selection.
''' </summary>
Public Class panel_ParameterWizard_Measurements_IntegratorMode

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

    Private Sub panel_ParameterWizard_Measurements_IntegratorMode_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' With zero items the range is 0 To -1, so the loop body never runs. The same holds for
        ' the two button handlers.
        For k As Integer = 0 To (CheckedListBox_Measurements.Items.Count - 1)

            CheckedListBox_Measurements.SetItemChecked(k, False)

        Next k

        ' Indices here must be below the item count, or SetItemChecked throws. A duplicate index
        ' just checks the same entry again.
        For Each k In MainForm.MeasurementIndices_IntegratorMode

            CheckedListBox_Measurements.SetItemChecked(k, True)

        Next k

    End Sub

End Class
