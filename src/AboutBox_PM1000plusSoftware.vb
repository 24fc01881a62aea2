''' <summary>
''' Help > About: the program's name, version and copyright, read from the assembly.
''' </summary>
Public Class AboutBox_PM1000plusSoftware
    Inherits Form

    Friend WithEvents lbl_Product As New Label
    Friend WithEvents lbl_Version As New Label
    Friend WithEvents lbl_Copyright As New Label
    Friend WithEvents btn_OK As New Button

    ''' <summary>
    ''' Builds the whole layout in code with fixed pixel bounds inside a 320 by 140 client area; the
    ''' labels stay empty until the Load handler fills them.
    ''' </summary>
    Public Sub New()
        Text = "About " & My.Application.Info.ProductName
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(320, 140)
        lbl_Product.SetBounds(16, 16, 288, 20)
        lbl_Version.SetBounds(16, 42, 288, 20)
        lbl_Copyright.SetBounds(16, 68, 288, 20)
        btn_OK.SetBounds(228, 104, 76, 24)
        btn_OK.Text = "OK"
        ' With DialogResult set, clicking the button closes a dialog opened by ShowDialog and
        ' returns OK, without any Click handler.
        btn_OK.DialogResult = DialogResult.OK
        AcceptButton = btn_OK
        ' Esc is mapped to the same button, so cancelling also returns OK.
        CancelButton = btn_OK
        Controls.AddRange(New Control() {lbl_Product, lbl_Version, lbl_Copyright, btn_OK})
    End Sub

    Private Sub AboutBox_PM1000plusSoftware_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lbl_Product.Text = My.Application.Info.ProductName
        lbl_Version.Text = "Version " & My.Application.Info.Version.ToString()
        lbl_Copyright.Text = My.Application.Info.Copyright
    End Sub

End Class
