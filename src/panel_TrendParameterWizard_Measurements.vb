''' <summary>
''' Builds the checklist of measurements that can be trended and keeps at most five of them ticked.
''' Load fills the list from the main form's measurement items and ticks the saved indices. A clear
''' button unticks everything, and the click handlers undo any tick beyond the fifth.
''' </summary>
Public Class panel_TrendParameterWizard_Measurements

    Private Sub btn_ClearAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_ClearAll.Click
        For c As Integer = 0 To CheckedListBox_Measurements.Items.Count - 1
            CheckedListBox_Measurements.SetItemChecked(c, False)
        Next
    End Sub

    Private Sub panel_TrendParameterWizard_Measurements_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The four harmonic and range entries are skipped, so the saved indices must refer to
        ' positions in this filtered list.
        For Each Item As String In MainForm.MeasurementItems
            Select Case Item
                ' --- Ignore these 4 items
                Case "V-Harm", "A-Harm", "Vrng", "Arng"
                Case Else
                    CheckedListBox_Measurements.Items.Add(Item, False)
            End Select
        Next

        For cc = 0 To CheckedListBox_Measurements.Items.Count - 1
            CheckedListBox_Measurements.SetItemChecked(cc, False)
        Next
        ' An index at or beyond the item count makes SetItemChecked throw
        ' ArgumentOutOfRangeException.
        For Each Index In MainForm.TrendMeasurementIndices
            CheckedListBox_Measurements.SetItemChecked(Index, True)
        Next
    End Sub

    Private Sub CheckedListBox_Measurements_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CheckedListBox_Measurements.MouseDoubleClick
        ' With five items ticked, ticking a sixth gives a count of 6, so the selected item is
        ' unticked again.
        If CheckedListBox_Measurements.CheckedIndices.Count > 5 Then
            CheckedListBox_Measurements.SetItemChecked(CheckedListBox_Measurements.SelectedIndex, False)
        End If
    End Sub

    Private Sub CheckedListBox_Measurements_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckedListBox_Measurements.SelectedIndexChanged
        If CheckedListBox_Measurements.CheckedIndices.Count > 5 Then
            CheckedListBox_Measurements.SetItemChecked(CheckedListBox_Measurements.SelectedIndex, False)
        End If
    End Sub

End Class
