<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class panel_TrendParameterWizard_Measurements_IntegratorMode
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(panel_TrendParameterWizard_Measurements_IntegratorMode))
        Me.btn_ClearAll = New System.Windows.Forms.Button()
        Me.CheckedListBox_Measurements = New System.Windows.Forms.CheckedListBox()
        Me.SuspendLayout()
        '
        'btn_ClearAll
        '
        resources.ApplyResources(Me.btn_ClearAll, "btn_ClearAll")
        Me.btn_ClearAll.Name = "btn_ClearAll"
        Me.btn_ClearAll.UseVisualStyleBackColor = True
        '
        'CheckedListBox_Measurements
        '
        Me.CheckedListBox_Measurements.CheckOnClick = True
        resources.ApplyResources(Me.CheckedListBox_Measurements, "CheckedListBox_Measurements")
        Me.CheckedListBox_Measurements.FormattingEnabled = True
        Me.CheckedListBox_Measurements.MultiColumn = True
        Me.CheckedListBox_Measurements.Name = "CheckedListBox_Measurements"
        '
        'panel_TrendParameterWizard_Measurements_IntegratorMode
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.CheckedListBox_Measurements)
        Me.Controls.Add(Me.btn_ClearAll)
        Me.Name = "panel_TrendParameterWizard_Measurements_IntegratorMode"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btn_ClearAll As System.Windows.Forms.Button
    Friend WithEvents CheckedListBox_Measurements As System.Windows.Forms.CheckedListBox
End Class
