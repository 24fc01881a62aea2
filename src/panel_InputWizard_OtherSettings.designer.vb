<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class panel_InputWizard_OtherSettings
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.  
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(panel_InputWizard_OtherSettings))
        Me.lbl_FrequencySource = New System.Windows.Forms.Label
        Me.lbl_VoltageScaling = New System.Windows.Forms.Label
        Me.lbl_CurrentScaling = New System.Windows.Forms.Label
        Me.RadioButton_ExternalShunt = New System.Windows.Forms.RadioButton
        Me.RadioButton_InternalShunt = New System.Windows.Forms.RadioButton
        Me.GroupBox_CurrentInput = New System.Windows.Forms.GroupBox
        Me.CmbBox_FrequencySource = New System.Windows.Forms.ComboBox
        Me.NumUpDown_VoltageScaling = New System.Windows.Forms.NumericUpDown
        Me.NumUpDown_CurrentScaling = New System.Windows.Forms.NumericUpDown
        Me.GroupBox_SetUp = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.FrequencySourceBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.Blanking_checkbx = New System.Windows.Forms.CheckBox
        Me.AutoZero_checkbx = New System.Windows.Forms.CheckBox
        Me.GroupBox_CurrentInput.SuspendLayout()
        CType(Me.NumUpDown_VoltageScaling, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumUpDown_CurrentScaling, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox_SetUp.SuspendLayout()
        CType(Me.FrequencySourceBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lbl_FrequencySource
        '
        resources.ApplyResources(Me.lbl_FrequencySource, "lbl_FrequencySource")
        Me.lbl_FrequencySource.Name = "lbl_FrequencySource"
        '
        'lbl_VoltageScaling
        '
        resources.ApplyResources(Me.lbl_VoltageScaling, "lbl_VoltageScaling")
        Me.lbl_VoltageScaling.Name = "lbl_VoltageScaling"
        '
        'lbl_CurrentScaling
        '
        resources.ApplyResources(Me.lbl_CurrentScaling, "lbl_CurrentScaling")
        Me.lbl_CurrentScaling.Name = "lbl_CurrentScaling"
        '
        'RadioButton_ExternalShunt
        '
        Me.RadioButton_ExternalShunt.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        resources.ApplyResources(Me.RadioButton_ExternalShunt, "RadioButton_ExternalShunt")
        Me.RadioButton_ExternalShunt.Name = "RadioButton_ExternalShunt"
        Me.RadioButton_ExternalShunt.UseVisualStyleBackColor = True
        '
        'RadioButton_InternalShunt
        '
        resources.ApplyResources(Me.RadioButton_InternalShunt, "RadioButton_InternalShunt")
        Me.RadioButton_InternalShunt.Name = "RadioButton_InternalShunt"
        Me.RadioButton_InternalShunt.UseVisualStyleBackColor = True
        '
        'GroupBox_CurrentInput
        '
        Me.GroupBox_CurrentInput.Controls.Add(Me.RadioButton_InternalShunt)
        Me.GroupBox_CurrentInput.Controls.Add(Me.RadioButton_ExternalShunt)
        resources.ApplyResources(Me.GroupBox_CurrentInput, "GroupBox_CurrentInput")
        Me.GroupBox_CurrentInput.Name = "GroupBox_CurrentInput"
        Me.GroupBox_CurrentInput.TabStop = False
        '
        'CmbBox_FrequencySource
        '
        Me.CmbBox_FrequencySource.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbBox_FrequencySource.FormattingEnabled = True
        Me.CmbBox_FrequencySource.Items.AddRange(New Object() {resources.GetString("CmbBox_FrequencySource.Items"), resources.GetString("CmbBox_FrequencySource.Items1")})
        resources.ApplyResources(Me.CmbBox_FrequencySource, "CmbBox_FrequencySource")
        Me.CmbBox_FrequencySource.Name = "CmbBox_FrequencySource"
        '
        'NumUpDown_VoltageScaling
        '
        Me.NumUpDown_VoltageScaling.DecimalPlaces = 4
        resources.ApplyResources(Me.NumUpDown_VoltageScaling, "NumUpDown_VoltageScaling")
        Me.NumUpDown_VoltageScaling.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.NumUpDown_VoltageScaling.Minimum = New Decimal(New Integer() {1, 0, 0, 262144})
        Me.NumUpDown_VoltageScaling.Name = "NumUpDown_VoltageScaling"
        Me.NumUpDown_VoltageScaling.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'NumUpDown_CurrentScaling
        '
        Me.NumUpDown_CurrentScaling.DecimalPlaces = 4
        resources.ApplyResources(Me.NumUpDown_CurrentScaling, "NumUpDown_CurrentScaling")
        Me.NumUpDown_CurrentScaling.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.NumUpDown_CurrentScaling.Minimum = New Decimal(New Integer() {1, 0, 0, 262144})
        Me.NumUpDown_CurrentScaling.Name = "NumUpDown_CurrentScaling"
        Me.NumUpDown_CurrentScaling.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'GroupBox_SetUp
        '
        Me.GroupBox_SetUp.Controls.Add(Me.AutoZero_checkbx)
        Me.GroupBox_SetUp.Controls.Add(Me.Blanking_checkbx)
        Me.GroupBox_SetUp.Controls.Add(Me.Label2)
        Me.GroupBox_SetUp.Controls.Add(Me.Label1)
        Me.GroupBox_SetUp.Controls.Add(Me.CmbBox_FrequencySource)
        Me.GroupBox_SetUp.Controls.Add(Me.NumUpDown_VoltageScaling)
        Me.GroupBox_SetUp.Controls.Add(Me.lbl_FrequencySource)
        Me.GroupBox_SetUp.Controls.Add(Me.NumUpDown_CurrentScaling)
        Me.GroupBox_SetUp.Controls.Add(Me.GroupBox_CurrentInput)
        Me.GroupBox_SetUp.Controls.Add(Me.lbl_CurrentScaling)
        Me.GroupBox_SetUp.Controls.Add(Me.lbl_VoltageScaling)
        resources.ApplyResources(Me.GroupBox_SetUp, "GroupBox_SetUp")
        Me.GroupBox_SetUp.Name = "GroupBox_SetUp"
        Me.GroupBox_SetUp.TabStop = False
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'FrequencySourceBindingSource
        '
        Me.FrequencySourceBindingSource.DataSource = GetType(MainForm.Frequency_Source)
        '
        'Blanking_checkbx
        '
        resources.ApplyResources(Me.Blanking_checkbx, "Blanking_checkbx")
        Me.Blanking_checkbx.Checked = True
        Me.Blanking_checkbx.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Blanking_checkbx.Name = "Blanking_checkbx"
        Me.Blanking_checkbx.UseVisualStyleBackColor = True
        '
        'AutoZero_checkbx
        '
        resources.ApplyResources(Me.AutoZero_checkbx, "AutoZero_checkbx")
        Me.AutoZero_checkbx.Checked = True
        Me.AutoZero_checkbx.CheckState = System.Windows.Forms.CheckState.Checked
        Me.AutoZero_checkbx.Name = "AutoZero_checkbx"
        Me.AutoZero_checkbx.UseVisualStyleBackColor = True
        '
        'panel_InputWizard_OtherSettings
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.GroupBox_SetUp)
        Me.Name = "panel_InputWizard_OtherSettings"
        Me.GroupBox_CurrentInput.ResumeLayout(False)
        Me.GroupBox_CurrentInput.PerformLayout()
        CType(Me.NumUpDown_VoltageScaling, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumUpDown_CurrentScaling, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox_SetUp.ResumeLayout(False)
        Me.GroupBox_SetUp.PerformLayout()
        CType(Me.FrequencySourceBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lbl_FrequencySource As System.Windows.Forms.Label
    Friend WithEvents lbl_VoltageScaling As System.Windows.Forms.Label
    Friend WithEvents lbl_CurrentScaling As System.Windows.Forms.Label
    Friend WithEvents RadioButton_ExternalShunt As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_InternalShunt As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox_CurrentInput As System.Windows.Forms.GroupBox
    Friend WithEvents CmbBox_FrequencySource As System.Windows.Forms.ComboBox
    Friend WithEvents NumUpDown_VoltageScaling As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumUpDown_CurrentScaling As System.Windows.Forms.NumericUpDown
    Friend WithEvents GroupBox_SetUp As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents FrequencySourceBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents AutoZero_checkbx As System.Windows.Forms.CheckBox
    Friend WithEvents Blanking_checkbx As System.Windows.Forms.CheckBox

End Class
