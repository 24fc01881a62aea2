<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class panel_ParameterWizard_Measurements_BallastMode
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(panel_ParameterWizard_Measurements_BallastMode))
        Me.btn_SelectAll = New System.Windows.Forms.Button
        Me.btn_ClearAll = New System.Windows.Forms.Button
        Me.CheckedListBox_Measurements = New System.Windows.Forms.CheckedListBox
        Me.SuspendLayout()
        'btn_SelectAll
        resources.ApplyResources(Me.btn_SelectAll, "btn_SelectAll")
        Me.btn_SelectAll.Name = "btn_SelectAll"
        Me.btn_SelectAll.UseVisualStyleBackColor = True
        'btn_ClearAll
        resources.ApplyResources(Me.btn_ClearAll, "btn_ClearAll")
        Me.btn_ClearAll.Name = "btn_ClearAll"
        Me.btn_ClearAll.UseVisualStyleBackColor = True
        'CheckedListBox_Measurements
        Me.CheckedListBox_Measurements.CheckOnClick = True
        resources.ApplyResources(Me.CheckedListBox_Measurements, "CheckedListBox_Measurements")
        Me.CheckedListBox_Measurements.FormattingEnabled = True
        Me.CheckedListBox_Measurements.Items.AddRange(New Object() {resources.GetString("CheckedListBox_Measurements.Items"), resources.GetString("CheckedListBox_Measurements.Items1"), resources.GetString("CheckedListBox_Measurements.Items2"), resources.GetString("CheckedListBox_Measurements.Items3"), resources.GetString("CheckedListBox_Measurements.Items4"), resources.GetString("CheckedListBox_Measurements.Items5"), resources.GetString("CheckedListBox_Measurements.Items6"), resources.GetString("CheckedListBox_Measurements.Items7"), resources.GetString("CheckedListBox_Measurements.Items8"), resources.GetString("CheckedListBox_Measurements.Items9"), resources.GetString("CheckedListBox_Measurements.Items10"), resources.GetString("CheckedListBox_Measurements.Items11"), resources.GetString("CheckedListBox_Measurements.Items12"), resources.GetString("CheckedListBox_Measurements.Items13"), resources.GetString("CheckedListBox_Measurements.Items14"), resources.GetString("CheckedListBox_Measurements.Items15"), resources.GetString("CheckedListBox_Measurements.Items16"), resources.GetString("CheckedListBox_Measurements.Items17"), resources.GetString("CheckedListBox_Measurements.Items18"), resources.GetString("CheckedListBox_Measurements.Items19"), resources.GetString("CheckedListBox_Measurements.Items20")})
        Me.CheckedListBox_Measurements.MultiColumn = True
        Me.CheckedListBox_Measurements.Name = "CheckedListBox_Measurements"
        'panel_ParameterWizard_Measurements_BallastMode
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.CheckedListBox_Measurements)
        Me.Controls.Add(Me.btn_ClearAll)
        Me.Controls.Add(Me.btn_SelectAll)
        Me.Name = "panel_ParameterWizard_Measurements_IntegratorMode"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btn_SelectAll As System.Windows.Forms.Button
    Friend WithEvents btn_ClearAll As System.Windows.Forms.Button
    Friend WithEvents CheckedListBox_Measurements As System.Windows.Forms.CheckedListBox
End Class
