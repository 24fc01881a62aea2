<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class panel_InputWizard_OperatingMode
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(panel_InputWizard_OperatingMode))
        Me.GroupBox_OperatingMode = New System.Windows.Forms.GroupBox
        Me.RadioBtn_Integrator = New System.Windows.Forms.RadioButton
        Me.RadioBtn_Ballast = New System.Windows.Forms.RadioButton
        Me.RadioBtn_Standby = New System.Windows.Forms.RadioButton
        Me.RadioBtn_Normal = New System.Windows.Forms.RadioButton
        Me.Panel_InputWizardOption = New System.Windows.Forms.Panel
        Me.RadioBtn_Inrush = New System.Windows.Forms.RadioButton
        Me.GroupBox_OperatingMode.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox_OperatingMode
        '
        Me.GroupBox_OperatingMode.Controls.Add(Me.RadioBtn_Inrush)
        Me.GroupBox_OperatingMode.Controls.Add(Me.RadioBtn_Integrator)
        Me.GroupBox_OperatingMode.Controls.Add(Me.RadioBtn_Ballast)
        Me.GroupBox_OperatingMode.Controls.Add(Me.RadioBtn_Standby)
        Me.GroupBox_OperatingMode.Controls.Add(Me.RadioBtn_Normal)
        resources.ApplyResources(Me.GroupBox_OperatingMode, "GroupBox_OperatingMode")
        Me.GroupBox_OperatingMode.Name = "GroupBox_OperatingMode"
        Me.GroupBox_OperatingMode.TabStop = False
        '
        'RadioBtn_Integrator
        '
        resources.ApplyResources(Me.RadioBtn_Integrator, "RadioBtn_Integrator")
        Me.RadioBtn_Integrator.Name = "RadioBtn_Integrator"
        Me.RadioBtn_Integrator.TabStop = True
        Me.RadioBtn_Integrator.UseVisualStyleBackColor = True
        '
        'RadioBtn_Ballast
        '
        resources.ApplyResources(Me.RadioBtn_Ballast, "RadioBtn_Ballast")
        Me.RadioBtn_Ballast.Name = "RadioBtn_Ballast"
        Me.RadioBtn_Ballast.TabStop = True
        Me.RadioBtn_Ballast.UseVisualStyleBackColor = True
        '
        'RadioBtn_Standby
        '
        resources.ApplyResources(Me.RadioBtn_Standby, "RadioBtn_Standby")
        Me.RadioBtn_Standby.Name = "RadioBtn_Standby"
        Me.RadioBtn_Standby.TabStop = True
        Me.RadioBtn_Standby.UseVisualStyleBackColor = True
        '
        'RadioBtn_Normal
        '
        resources.ApplyResources(Me.RadioBtn_Normal, "RadioBtn_Normal")
        Me.RadioBtn_Normal.Name = "RadioBtn_Normal"
        Me.RadioBtn_Normal.TabStop = True
        Me.RadioBtn_Normal.UseVisualStyleBackColor = True
        '
        'Panel_InputWizardOption
        '
        resources.ApplyResources(Me.Panel_InputWizardOption, "Panel_InputWizardOption")
        Me.Panel_InputWizardOption.Name = "Panel_InputWizardOption"
        '
        'RadioBtn_Inrush
        '
        resources.ApplyResources(Me.RadioBtn_Inrush, "RadioBtn_Inrush")
        Me.RadioBtn_Inrush.Name = "RadioBtn_Inrush"
        Me.RadioBtn_Inrush.TabStop = True
        Me.RadioBtn_Inrush.UseVisualStyleBackColor = True
        '
        'panel_InputWizard_OperatingMode
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Panel_InputWizardOption)
        Me.Controls.Add(Me.GroupBox_OperatingMode)
        Me.Name = "panel_InputWizard_OperatingMode"
        Me.GroupBox_OperatingMode.ResumeLayout(False)
        Me.GroupBox_OperatingMode.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox_OperatingMode As System.Windows.Forms.GroupBox
    Friend WithEvents RadioBtn_Ballast As System.Windows.Forms.RadioButton
    Friend WithEvents RadioBtn_Standby As System.Windows.Forms.RadioButton
    Friend WithEvents RadioBtn_Normal As System.Windows.Forms.RadioButton
    Friend WithEvents Panel_InputWizardOption As System.Windows.Forms.Panel
    Friend WithEvents RadioBtn_Integrator As System.Windows.Forms.RadioButton
    Friend WithEvents RadioBtn_Inrush As System.Windows.Forms.RadioButton

End Class
