''' <summary>
''' Shows the selected measurements as checks in CheckedListBox_Measurements. Two buttons check or
''' uncheck every item, and Load clears all checks before checking each index listed in
''' MainForm.MeasurementIndices.
''' </summary>
Public Class panel_ParameterWizard_Measurements

    Private Sub btn_SelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_SelectAll.Click

        For i = 0 To (CheckedListBox_Measurements.Items.Count - 1)

            CheckedListBox_Measurements.SetItemChecked(i, True)
        Next


    End Sub

    Private Sub btn_ClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ClearAll.Click

        For i = 0 To (CheckedListBox_Measurements.Items.Count - 1)

            CheckedListBox_Measurements.SetItemChecked(i, False)
        Next

    End Sub

    Private Sub panel_ParameterWizard_Measurements_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim MeasureIndex As Object

        For i = 0 To (CheckedListBox_Measurements.Items.Count - 1)

                CheckedListBox_Measurements.SetItemChecked(i, False)
        Next

        For Each MeasureIndex In MainForm.MeasurementIndices


            ' Each entry is converted with CInt and used as an item position. It must lie between
            ' 0 and the item count minus 1, or SetItemChecked throws.
            CheckedListBox_Measurements.SetItemChecked(CInt(MeasureIndex), True)

        Next


    End Sub


End Class
