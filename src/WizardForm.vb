''' <summary>
''' The frame the set-up wizards share: one page (a panel_* user control) at a time, with Back,
''' Next, Finish and Cancel. A wizard adds its pages to Pages and overrides FinishWizard; Cancel
''' closes without calling it, so nothing changes.
''' </summary>
Public Class WizardForm
    Inherits Form

    Protected ReadOnly Pages As New List(Of Control)
    Protected PageIndex As Integer = -1

    Friend WithEvents Panel_Page As New Panel
    Friend WithEvents btn_Back As New Button
    Friend WithEvents btn_Next As New Button
    Friend WithEvents btn_Finish As New Button
    Friend WithEvents btn_Cancel As New Button

    Public Sub New()
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(520, 380)
        Panel_Page.SetBounds(0, 0, 520, 332)
        btn_Back.SetBounds(178, 344, 80, 26)
        btn_Next.SetBounds(262, 344, 80, 26)
        btn_Finish.SetBounds(346, 344, 80, 26)
        btn_Cancel.SetBounds(430, 344, 80, 26)
        btn_Cancel.DialogResult = DialogResult.Cancel
        CancelButton = btn_Cancel
        Select Case MainForm.ChosenLanguage
            Case MainForm.Language.ChineseSimplified
                btn_Back.Text = "< 上一步"
                btn_Next.Text = "下一步 >"
                btn_Finish.Text = "完成"
                btn_Cancel.Text = "取消"
            Case Else
                btn_Back.Text = "< &Back"
                btn_Next.Text = "&Next >"
                btn_Finish.Text = "&Finish"
                btn_Cancel.Text = "&Cancel"
        End Select
        Controls.AddRange(New Control() {Panel_Page, btn_Back, btn_Next, btn_Finish, btn_Cancel})
    End Sub

    ''' <summary>
    ''' Shows Pages(index) and enables the buttons that make sense there.
    ''' </summary>
    Protected Sub ShowPage(ByVal index As Integer)
        Panel_Page.Controls.Clear()
        PageIndex = index
        Panel_Page.Controls.Add(Pages(index))
        btn_Back.Enabled = index > 0
        btn_Next.Enabled = index < Pages.Count - 1
        btn_Finish.Enabled = CanFinish()
    End Sub

    ''' <summary>
    ''' Whether Finish may be pressed on the page shown; by default on the last page.
    ''' </summary>
    Protected Overridable Function CanFinish() As Boolean
        Return PageIndex = Pages.Count - 1
    End Function

    ''' <summary>
    ''' Hands the wizard's values on; called by Finish.
    ''' </summary>
    Protected Overridable Sub FinishWizard()
    End Sub

    Private Sub WizardForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Pages.Count > 0 Then ShowPage(0)
    End Sub

    Private Sub btn_Back_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Back.Click
        ShowPage(PageIndex - 1)
    End Sub

    Private Sub btn_Next_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Next.Click
        ShowPage(PageIndex + 1)
    End Sub

    Private Sub btn_Finish_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Finish.Click
        FinishWizard()
        DialogResult = DialogResult.OK
        Close()
    End Sub

End Class
