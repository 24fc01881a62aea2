<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class panel_VerifyResult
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(panel_VerifyResult))
        Me.lbl_Verified_Message = New System.Windows.Forms.Label
        Me.lbl_IDNString = New System.Windows.Forms.Label
        Me.lbl_IDN = New System.Windows.Forms.Label
        Me.PictureBox_OK = New System.Windows.Forms.PictureBox
        CType(Me.PictureBox_OK, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lbl_Verified_Message
        '
        Me.lbl_Verified_Message.AccessibleDescription = Nothing
        Me.lbl_Verified_Message.AccessibleName = Nothing
        resources.ApplyResources(Me.lbl_Verified_Message, "lbl_Verified_Message")
        Me.lbl_Verified_Message.Font = Nothing
        Me.lbl_Verified_Message.Name = "lbl_Verified_Message"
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
        'PictureBox_OK
        '
        Me.PictureBox_OK.AccessibleDescription = Nothing
        Me.PictureBox_OK.AccessibleName = Nothing
        resources.ApplyResources(Me.PictureBox_OK, "PictureBox_OK")
        Me.PictureBox_OK.BackgroundImage = Nothing
        Me.PictureBox_OK.Font = Nothing
        Me.PictureBox_OK.ImageLocation = Nothing
        Me.PictureBox_OK.Name = "PictureBox_OK"
        Me.PictureBox_OK.TabStop = False
        '
        'panel_VerifyResult
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.lbl_Verified_Message)
        Me.Controls.Add(Me.PictureBox_OK)
        Me.Controls.Add(Me.lbl_IDNString)
        Me.Controls.Add(Me.lbl_IDN)
        Me.Font = Nothing
        Me.Name = "panel_VerifyResult"
        CType(Me.PictureBox_OK, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lbl_Verified_Message As System.Windows.Forms.Label
    Friend WithEvents PictureBox_OK As System.Windows.Forms.PictureBox
    Friend WithEvents lbl_IDNString As System.Windows.Forms.Label
    Friend WithEvents lbl_IDN As System.Windows.Forms.Label

End Class
