<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class panel_StandbyMode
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(panel_StandbyMode))
        Me.GroupBox_StandbyMode = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.lbl_TimeWindow = New System.Windows.Forms.Label
        Me.NumUpDown_TimeWindow = New System.Windows.Forms.NumericUpDown
        Me.GroupBox_StandbyMode.SuspendLayout()
        CType(Me.NumUpDown_TimeWindow, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox_StandbyMode
        '
        Me.GroupBox_StandbyMode.AccessibleDescription = Nothing
        Me.GroupBox_StandbyMode.AccessibleName = Nothing
        resources.ApplyResources(Me.GroupBox_StandbyMode, "GroupBox_StandbyMode")
        Me.GroupBox_StandbyMode.BackgroundImage = Nothing
        Me.GroupBox_StandbyMode.Controls.Add(Me.Label1)
        Me.GroupBox_StandbyMode.Controls.Add(Me.lbl_TimeWindow)
        Me.GroupBox_StandbyMode.Controls.Add(Me.NumUpDown_TimeWindow)
        Me.GroupBox_StandbyMode.Font = Nothing
        Me.GroupBox_StandbyMode.Name = "GroupBox_StandbyMode"
        Me.GroupBox_StandbyMode.TabStop = False
        '
        'Label1
        '
        Me.Label1.AccessibleDescription = Nothing
        Me.Label1.AccessibleName = Nothing
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Font = Nothing
        Me.Label1.Name = "Label1"
        '
        'lbl_TimeWindow
        '
        Me.lbl_TimeWindow.AccessibleDescription = Nothing
        Me.lbl_TimeWindow.AccessibleName = Nothing
        resources.ApplyResources(Me.lbl_TimeWindow, "lbl_TimeWindow")
        Me.lbl_TimeWindow.Font = Nothing
        Me.lbl_TimeWindow.Name = "lbl_TimeWindow"
        '
        'NumUpDown_TimeWindow
        '
        Me.NumUpDown_TimeWindow.AccessibleDescription = Nothing
        Me.NumUpDown_TimeWindow.AccessibleName = Nothing
        resources.ApplyResources(Me.NumUpDown_TimeWindow, "NumUpDown_TimeWindow")
        Me.NumUpDown_TimeWindow.Font = Nothing
        Me.NumUpDown_TimeWindow.Maximum = New Decimal(New Integer() {300, 0, 0, 0})
        Me.NumUpDown_TimeWindow.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumUpDown_TimeWindow.Name = "NumUpDown_TimeWindow"
        Me.NumUpDown_TimeWindow.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'panel_StandbyMode
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.GroupBox_StandbyMode)
        Me.Font = Nothing
        Me.Name = "panel_StandbyMode"
        Me.GroupBox_StandbyMode.ResumeLayout(False)
        Me.GroupBox_StandbyMode.PerformLayout()
        CType(Me.NumUpDown_TimeWindow, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox_StandbyMode As System.Windows.Forms.GroupBox
    Friend WithEvents NumUpDown_TimeWindow As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbl_TimeWindow As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label

End Class
