<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class panel_TrendParameterWizard_SetDuration
    Inherits System.Windows.Forms.UserControl

    'UserControl 覆寫 Dispose 以清除元件清單。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    '為 Windows Form 設計工具的必要項
    Private components As System.ComponentModel.IContainer

    '注意: 以下為 Windows Form 設計工具所需的程序
    '可以使用 Windows Form 設計工具進行修改。
    '請不要使用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(panel_TrendParameterWizard_SetDuration))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.NumericUpDown_Minute = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.NumericUpDown_Second = New System.Windows.Forms.NumericUpDown()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label_Notice = New System.Windows.Forms.Label()
        CType(Me.NumericUpDown_Minute, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown_Second, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'NumericUpDown_Minute
        '
        resources.ApplyResources(Me.NumericUpDown_Minute, "NumericUpDown_Minute")
        Me.NumericUpDown_Minute.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.NumericUpDown_Minute.Name = "NumericUpDown_Minute"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'NumericUpDown_Second
        '
        resources.ApplyResources(Me.NumericUpDown_Second, "NumericUpDown_Second")
        Me.NumericUpDown_Second.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.NumericUpDown_Second.Name = "NumericUpDown_Second"
        Me.NumericUpDown_Second.Value = New Decimal(New Integer() {30, 0, 0, 0})
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'Label_Notice
        '
        resources.ApplyResources(Me.Label_Notice, "Label_Notice")
        Me.Label_Notice.Name = "Label_Notice"
        '
        'panel_TrendParameterWizard_SetDuration
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Label_Notice)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.NumericUpDown_Second)
        Me.Controls.Add(Me.NumericUpDown_Minute)
        Me.Controls.Add(Me.Label1)
        Me.Name = "panel_TrendParameterWizard_SetDuration"
        CType(Me.NumericUpDown_Minute, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown_Second, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown_Minute As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown_Second As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label_Notice As System.Windows.Forms.Label

End Class
