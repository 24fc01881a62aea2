''' <summary>
''' Panel of the input wizard for the frequency source, voltage and current scaling, current-input
''' shunt mode, auto-zero and blanking. On load it copies the current settings from MainForm into
''' its controls. After that, each control's change handler writes the new choice back. Frequency
''' source, shunt mode, auto-zero and blanking go to form_InputWizard, while the two scalings are
''' kept in this class's own shared fields.
''' </summary>
Public Class panel_InputWizard_OtherSettings

    ''' <summary>
    ''' Setting a control here raises its change handler only when the value actually changes, so
    ''' loading also pushes the MainForm values on to form_InputWizard and the shared scalings.
    ''' Assigning a NumericUpDown Value outside its Minimum–Maximum range throws.
    ''' </summary>
    Private Sub panel_InputWizard_OtherSettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.CmbBox_FrequencySource.SelectedIndex = MainForm.FrequencySource
        Me.NumUpDown_VoltageScaling.Value = MainForm.VoltageScaling
        Me.NumUpDown_CurrentScaling.Value = MainForm.CurrentScaling
        ' If CurrentInput matches neither mode, both radio buttons keep their existing state.
        If (MainForm.CurrentInput = MainForm.ShuntMode.InternalShunt) Then _
            Me.RadioButton_InternalShunt.Checked = True
        If (MainForm.CurrentInput = MainForm.ShuntMode.ExternalShunt) Then _
            Me.RadioButton_ExternalShunt.Checked = True
        Me.AutoZero_checkbx.Checked = MainForm.AutoZero
        Me.Blanking_checkbx.Checked = MainForm.Blanking
    End Sub
    ''' <summary>
    ''' Shared, so every instance of this panel reads and writes the same two values; both stay 0
    ''' until a scaling control raises ValueChanged.
    ''' </summary>
    Public Shared VoltageScaling As Double = 0
    Public Shared CurrentScaling As Double = 0
#Region "Frequency Source"
    Private Sub CmbBox_FrequencySource_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbBox_FrequencySource.SelectedIndexChanged
        form_InputWizard.FrequencySource = CmbBox_FrequencySource.SelectedIndex
    End Sub
#End Region

#Region "Scalings"
    Private Sub NumUpDown_VoltageScaling_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumUpDown_VoltageScaling.ValueChanged
        VoltageScaling = CDbl(Me.NumUpDown_VoltageScaling.Value)
    End Sub
    Private Sub NumUpDown_CurrentScaling_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumUpDown_CurrentScaling.ValueChanged
        CurrentScaling = CDbl(Me.NumUpDown_CurrentScaling.Value)
    End Sub
#End Region

#Region "Choose Current Input"
    Private Sub RadioButton_InternalShunt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton_InternalShunt.CheckedChanged
        form_InputWizard.CurrentInput = MainForm.ShuntMode.InternalShunt
    End Sub
    Private Sub RadioButton_ExternalShunt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton_ExternalShunt.CheckedChanged
        form_InputWizard.CurrentInput = MainForm.ShuntMode.ExternalShunt
    End Sub
#End Region

#Region "Autofunctions"
    Private Sub AutoZero_checkbx_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AutoZero_checkbx.CheckedChanged
        ' Stores the checkbox state so form_InputWizard.AutoZero follows it on every change.
        If (AutoZero_checkbx.Checked) Then
            form_InputWizard.AutoZero = True
        ElseIf (Not AutoZero_checkbx.Checked) Then
            form_InputWizard.AutoZero = False
        End If
    End Sub
    Private Sub Blanking_checkbx_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Blanking_checkbx.CheckedChanged
        If (Blanking_checkbx.Checked) Then
            form_InputWizard.Blanking = True
        ElseIf (Not Blanking_checkbx.Checked) Then
            form_InputWizard.Blanking = False
        End If
    End Sub
#End Region

End Class
