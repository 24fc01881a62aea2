<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class panel_BallastMode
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(panel_BallastMode))
        Me.GroupBox_BallastMode = New System.Windows.Forms.GroupBox
        Me.lbl_Frequency = New System.Windows.Forms.Label
        Me.ComboBox_Frequency = New System.Windows.Forms.ComboBox
        Me.GroupBox_BallastMode.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox_BallastMode
        '
        Me.GroupBox_BallastMode.Controls.Add(Me.lbl_Frequency)
        Me.GroupBox_BallastMode.Controls.Add(Me.ComboBox_Frequency)
        resources.ApplyResources(Me.GroupBox_BallastMode, "GroupBox_BallastMode")
        Me.GroupBox_BallastMode.Name = "GroupBox_BallastMode"
        Me.GroupBox_BallastMode.TabStop = False
        '
        'lbl_Frequency
        '
        resources.ApplyResources(Me.lbl_Frequency, "lbl_Frequency")
        Me.lbl_Frequency.Name = "lbl_Frequency"
        '
        'ComboBox_Frequency
        '
        Me.ComboBox_Frequency.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_Frequency.FormattingEnabled = True
        Me.ComboBox_Frequency.Items.AddRange(New Object() {resources.GetString("ComboBox_Frequency.Items"), resources.GetString("ComboBox_Frequency.Items1"), resources.GetString("ComboBox_Frequency.Items2")})
        resources.ApplyResources(Me.ComboBox_Frequency, "ComboBox_Frequency")
        Me.ComboBox_Frequency.Name = "ComboBox_Frequency"
        '
        'panel_BallastMode
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.GroupBox_BallastMode)
        Me.Name = "panel_BallastMode"
        Me.GroupBox_BallastMode.ResumeLayout(False)
        Me.GroupBox_BallastMode.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox_BallastMode As System.Windows.Forms.GroupBox
    Friend WithEvents lbl_Frequency As System.Windows.Forms.Label
    Friend WithEvents ComboBox_Frequency As System.Windows.Forms.ComboBox

End Class
