''' <summary>
''' Lists measurements in a checklist whose Select All and Clear All buttons check or uncheck every
''' entry. Loading clears all checks first and then checks the entries at the indices in
''' MainForm.MeasurementIndices_InrushMode, so the panel opens with that stored choice.
''' </summary>
Public Class panel_ParameterWizard_Measurements_InrushMode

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

    Private Sub panel_ParameterWizard_Measurements_InrushMode_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        For k As Integer = 0 To (CheckedListBox_Measurements.Items.Count - 1)

            CheckedListBox_Measurements.SetItemChecked(k, False)

        Next k

        ' Clearing first matters: checks left from designer defaults would otherwise survive. Each
        ' stored index must lie within the item range, or SetItemChecked throws.
        For Each k In MainForm.MeasurementIndices_InrushMode

            CheckedListBox_Measurements.SetItemChecked(k, True)

        Next k

    End Sub

End Class
