''' <summary>
''' Lets the user choose which measurements apply in standby mode through a checked list. The two
''' buttons tick or untick every entry. Loading the panel first clears all ticks, then ticks each
''' position stored in MainForm.MeasurementIndices_StandbyMode.
''' </summary>
Public Class panel_ParameterWizard_Measurements_StandbyMode

    Private Sub btn_SelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_SelectAll.Click
        Dim i As Integer = 0

        For i = 0 To (CheckedListBox_Measurements.Items.Count - 1)
            CheckedListBox_Measurements.SetItemChecked(i, True)
        Next
    End Sub

    Private Sub btn_ClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ClearAll.Click
        Dim i As Integer = 0

        For i = 0 To (CheckedListBox_Measurements.Items.Count - 1)
            CheckedListBox_Measurements.SetItemChecked(i, False)
        Next
    End Sub

    Private Sub panel_ParameterWizard_Measurements_StandbyMode_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim index As Integer = 0

        'Make sure the checkboxes are clear
        For index = 0 To (CheckedListBox_Measurements.Items.Count - 1)
            CheckedListBox_Measurements.SetItemChecked(index, False)
        Next

        'Tick measurements currently selected
        For Each tmp_index As Object In MainForm.MeasurementIndices_StandbyMode
            ' Each stored entry is converted to an Integer list position, and SetItemChecked
            ' throws if that position falls outside 0 to Items.Count - 1.
            CheckedListBox_Measurements.SetItemChecked(CInt(tmp_index), True)
        Next
    End Sub
End Class
