''' <summary>
''' Lets the user tick up to five inrush-mode measurements, starting from indices stored in
''' MainForm.
''' </summary>
Public Class panel_TrendParameterWizard_Measurements_InrushMode

    Private Sub btn_ClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ClearAll.Click
        Dim counter As Integer = 0
        For counter = 0 To CheckedListBox_Measurements.Items.Count - 1
            CheckedListBox_Measurements.SetItemChecked(counter, False)
        Next
    End Sub


    Private Sub panel_TrendParameterWizard_Measurements_InrushMode_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim counter As Integer

        For Each meas As String In MainForm.MeasurementItems_InrushMode
            ' Skipping these shifts later positions away from those in
            ' MainForm.MeasurementItems_InrushMode.
            If meas = "V-Harm" Or meas = "A-Harm" Or meas = "Vrng" Or meas = "Arng" Then
                'do nothing
            Else
                CheckedListBox_Measurements.Items.Add(meas, False)
            End If
        Next

        For counter = 0 To CheckedListBox_Measurements.Items.Count - 1
            CheckedListBox_Measurements.SetItemChecked(counter, False)
        Next

        ' Each stored index counts positions in this filtered list and must be below Items.Count.
        For Each index As Object In MainForm.TrendMeasurementIndices_InrushMode
            CheckedListBox_Measurements.SetItemChecked(index, True)
        Next

    End Sub

    'This next two subroutines are here as a hack to the control. Using this control as a dialog passing info back to the parent is very
    'touchy. This and the associated additional logic in this class prevents acceptance of more than 5 items.
    Private Sub CheckedListBox_Measurements_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CheckedListBox_Measurements.MouseDoubleClick
        ' A repeated click on one item keeps the selection, so only this handler sees it.
        If CheckedListBox_Measurements.CheckedIndices.Count > 5 Then
            CheckedListBox_Measurements.SetItemChecked(CheckedListBox_Measurements.SelectedIndex, False)
        End If
    End Sub

    Private Sub CheckedListBox_Measurements_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckedListBox_Measurements.SelectedIndexChanged
        ' CheckOnClick ticks the selected item, so a sixth tick is undone here.
        If CheckedListBox_Measurements.CheckedIndices.Count > 5 Then
            CheckedListBox_Measurements.SetItemChecked(CheckedListBox_Measurements.SelectedIndex, False)
        End If
    End Sub
End Class
