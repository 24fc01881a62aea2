<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class panel_ParameterWizard_Harmonics
    Inherits System.Windows.Forms.UserControl

    'UserControl avrà un metodo Dispose per ripulire l'elenco dei componenti.
<System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(panel_ParameterWizard_Harmonics))
        Me.RadioBtn_Volts_Harm = New System.Windows.Forms.RadioButton()
        Me.RadioBtn_Amps_Harm = New System.Windows.Forms.RadioButton()
        Me.GroupBox_Harms = New System.Windows.Forms.GroupBox()
        Me.RadioBtn_Odd_Even = New System.Windows.Forms.RadioButton()
        Me.RadioBtn_Odd_Only = New System.Windows.Forms.RadioButton()
        Me.lbl_MaxHarm = New System.Windows.Forms.Label()
        Me.NumUpDown_MaxHarm = New System.Windows.Forms.NumericUpDown()
        Me.GroupBox_Harms.SuspendLayout()
        CType(Me.NumUpDown_MaxHarm, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RadioBtn_Volts_Harm
        '
        Me.RadioBtn_Volts_Harm.AccessibleDescription = Nothing
        Me.RadioBtn_Volts_Harm.AccessibleName = Nothing
        resources.ApplyResources(Me.RadioBtn_Volts_Harm, "RadioBtn_Volts_Harm")
        Me.RadioBtn_Volts_Harm.BackgroundImage = Nothing
        Me.RadioBtn_Volts_Harm.Font = Nothing
        Me.RadioBtn_Volts_Harm.Name = "RadioBtn_Volts_Harm"
        Me.RadioBtn_Volts_Harm.TabStop = True
        Me.RadioBtn_Volts_Harm.UseVisualStyleBackColor = True
        '
        'RadioBtn_Amps_Harm
        '
        Me.RadioBtn_Amps_Harm.AccessibleDescription = Nothing
        Me.RadioBtn_Amps_Harm.AccessibleName = Nothing
        resources.ApplyResources(Me.RadioBtn_Amps_Harm, "RadioBtn_Amps_Harm")
        Me.RadioBtn_Amps_Harm.BackgroundImage = Nothing
        Me.RadioBtn_Amps_Harm.Font = Nothing
        Me.RadioBtn_Amps_Harm.Name = "RadioBtn_Amps_Harm"
        Me.RadioBtn_Amps_Harm.TabStop = True
        Me.RadioBtn_Amps_Harm.UseVisualStyleBackColor = True
        '
        'GroupBox_Harms
        '
        Me.GroupBox_Harms.AccessibleDescription = Nothing
        Me.GroupBox_Harms.AccessibleName = Nothing
        resources.ApplyResources(Me.GroupBox_Harms, "GroupBox_Harms")
        Me.GroupBox_Harms.BackgroundImage = Nothing
        Me.GroupBox_Harms.Controls.Add(Me.RadioBtn_Odd_Even)
        Me.GroupBox_Harms.Controls.Add(Me.RadioBtn_Odd_Only)
        Me.GroupBox_Harms.Controls.Add(Me.lbl_MaxHarm)
        Me.GroupBox_Harms.Controls.Add(Me.NumUpDown_MaxHarm)
        Me.GroupBox_Harms.Font = Nothing
        Me.GroupBox_Harms.Name = "GroupBox_Harms"
        Me.GroupBox_Harms.TabStop = False
        '
        'RadioBtn_Odd_Even
        '
        Me.RadioBtn_Odd_Even.AccessibleDescription = Nothing
        Me.RadioBtn_Odd_Even.AccessibleName = Nothing
        resources.ApplyResources(Me.RadioBtn_Odd_Even, "RadioBtn_Odd_Even")
        Me.RadioBtn_Odd_Even.BackgroundImage = Nothing
        Me.RadioBtn_Odd_Even.Font = Nothing
        Me.RadioBtn_Odd_Even.Name = "RadioBtn_Odd_Even"
        Me.RadioBtn_Odd_Even.TabStop = True
        Me.RadioBtn_Odd_Even.UseVisualStyleBackColor = True
        '
        'RadioBtn_Odd_Only
        '
        Me.RadioBtn_Odd_Only.AccessibleDescription = Nothing
        Me.RadioBtn_Odd_Only.AccessibleName = Nothing
        resources.ApplyResources(Me.RadioBtn_Odd_Only, "RadioBtn_Odd_Only")
        Me.RadioBtn_Odd_Only.BackgroundImage = Nothing
        Me.RadioBtn_Odd_Only.Font = Nothing
        Me.RadioBtn_Odd_Only.Name = "RadioBtn_Odd_Only"
        Me.RadioBtn_Odd_Only.TabStop = True
        Me.RadioBtn_Odd_Only.UseVisualStyleBackColor = True
        '
        'lbl_MaxHarm
        '
        Me.lbl_MaxHarm.AccessibleDescription = Nothing
        Me.lbl_MaxHarm.AccessibleName = Nothing
        resources.ApplyResources(Me.lbl_MaxHarm, "lbl_MaxHarm")
        Me.lbl_MaxHarm.Font = Nothing
        Me.lbl_MaxHarm.Name = "lbl_MaxHarm"
        '
        'NumUpDown_MaxHarm
        '
        Me.NumUpDown_MaxHarm.AccessibleDescription = Nothing
        Me.NumUpDown_MaxHarm.AccessibleName = Nothing
        resources.ApplyResources(Me.NumUpDown_MaxHarm, "NumUpDown_MaxHarm")
        Me.NumUpDown_MaxHarm.Font = Nothing
        Me.NumUpDown_MaxHarm.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.NumUpDown_MaxHarm.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumUpDown_MaxHarm.Name = "NumUpDown_MaxHarm"
        Me.NumUpDown_MaxHarm.Value = New Decimal(New Integer() {7, 0, 0, 0})
        '
        'panel_ParameterWizard_Harmonics
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.GroupBox_Harms)
        Me.Controls.Add(Me.RadioBtn_Amps_Harm)
        Me.Controls.Add(Me.RadioBtn_Volts_Harm)
        Me.Font = Nothing
        Me.Name = "panel_ParameterWizard_Harmonics"
        Me.GroupBox_Harms.ResumeLayout(False)
        Me.GroupBox_Harms.PerformLayout()
        CType(Me.NumUpDown_MaxHarm, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents RadioBtn_Volts_Harm As System.Windows.Forms.RadioButton
    Friend WithEvents RadioBtn_Amps_Harm As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox_Harms As System.Windows.Forms.GroupBox
    Friend WithEvents RadioBtn_Odd_Even As System.Windows.Forms.RadioButton
    Friend WithEvents RadioBtn_Odd_Only As System.Windows.Forms.RadioButton
    Friend WithEvents lbl_MaxHarm As System.Windows.Forms.Label
    Friend WithEvents NumUpDown_MaxHarm As System.Windows.Forms.NumericUpDown

End Class
