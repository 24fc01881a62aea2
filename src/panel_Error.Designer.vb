<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class panel_Error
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(panel_Error))
        Me.lbl_Error_Message = New System.Windows.Forms.Label
        Me.lbl_IDNString = New System.Windows.Forms.Label
        Me.lbl_IDN = New System.Windows.Forms.Label
        Me.PictureBox_Error = New System.Windows.Forms.PictureBox
        CType(Me.PictureBox_Error, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lbl_Error_Message
        '
        Me.lbl_Error_Message.AccessibleDescription = Nothing
        Me.lbl_Error_Message.AccessibleName = Nothing
        resources.ApplyResources(Me.lbl_Error_Message, "lbl_Error_Message")
        Me.lbl_Error_Message.Font = Nothing
        Me.lbl_Error_Message.Name = "lbl_Error_Message"
        '
        'lbl_IDNString
        '
        Me.lbl_IDNString.AccessibleDescription = Nothing
        Me.lbl_IDNString.AccessibleName = Nothing
        resources.ApplyResources(Me.lbl_IDNString, "lbl_IDNString")
        Me.lbl_IDNString.Font = Nothing
        Me.lbl_IDNString.Name = "lbl_IDNString"
        '
        'lbl_IDN
        '
        Me.lbl_IDN.AccessibleDescription = Nothing
        Me.lbl_IDN.AccessibleName = Nothing
        resources.ApplyResources(Me.lbl_IDN, "lbl_IDN")
        Me.lbl_IDN.Font = Nothing
        Me.lbl_IDN.Name = "lbl_IDN"
        '
        'PictureBox_Error
        '
        Me.PictureBox_Error.AccessibleDescription = Nothing
        Me.PictureBox_Error.AccessibleName = Nothing
        resources.ApplyResources(Me.PictureBox_Error, "PictureBox_Error")
        Me.PictureBox_Error.BackgroundImage = Nothing
        Me.PictureBox_Error.Font = Nothing
        Me.PictureBox_Error.Image = Global.PM1000__Software.My.Resources.myResource.myerror
        Me.PictureBox_Error.ImageLocation = Nothing
        Me.PictureBox_Error.Name = "PictureBox_Error"
        Me.PictureBox_Error.TabStop = False
        '
        'panel_Error
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.PictureBox_Error)
        Me.Controls.Add(Me.lbl_Error_Message)
        Me.Controls.Add(Me.lbl_IDNString)
        Me.Controls.Add(Me.lbl_IDN)
        Me.Font = Nothing
        Me.Name = "panel_Error"
        CType(Me.PictureBox_Error, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox_Error As System.Windows.Forms.PictureBox
    Friend WithEvents lbl_Error_Message As System.Windows.Forms.Label
    Friend WithEvents lbl_IDNString As System.Windows.Forms.Label
    Friend WithEvents lbl_IDN As System.Windows.Forms.Label

End Class
