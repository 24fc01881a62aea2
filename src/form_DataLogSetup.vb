' Edits the datalog time slice and folder on copies loaded from MainForm, writing them back only
' on Finish, so Cancel leaves MainForm unchanged.
Option Explicit On

Public Class form_DataLogSetup
    Dim DatalogFileLocation As String = Nothing
    Dim DatalogFileName As String = Nothing

    Private Sub form_DataLogSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Browsing changes only this form's copy until Finish.
        DatalogFileLocation = MainForm.DatalogFileLocation
        NumUpDn_DatalogTimeSlice.Value = MainForm.DatalogTimeSlice

    End Sub

    Private Sub btn_Finish_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Finish.Click
        ' Sole place the dialog writes its settings back to MainForm.
        MainForm.DatalogTimeSlice = NumUpDn_DatalogTimeSlice.Value
        MainForm.DatalogFileLocation = DatalogFileLocation
        Me.Close()
    End Sub

    Private Sub btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Cancel.Click
        Me.Close()
    End Sub

    Private Sub btn_ChooseDatalogFileLocation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ChooseDatalogFileLocation.Click
        BrowseFolders()
        ' After a cancelled dialog this shows the unchanged location.
        txtBox_FileLocation.Text = DatalogFileLocation
    End Sub

    ' Function to browse for folders and set the root directory for the datalog files
    Private Sub BrowseFolders()
        Try
            With DatalogFolderBrowserDialog
                .RootFolder = System.Environment.SpecialFolder.Desktop
                .SelectedPath = DatalogFileLocation
                .Description = "Select the Datalog file root directory."
                .ShowNewFolderButton = True
                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    DatalogFileLocation = .SelectedPath
                    ' Only an OK result changes the location; a missing trailing backslash is
                    ' appended, e.g. C:\Logs becomes C:\Logs\.
                    If Not DatalogFileLocation.EndsWith("\") Then DatalogFileLocation = DatalogFileLocation & "\"
                End If
            End With
        Catch ex As Exception
            ' On any error the previous location is kept and the message is shown under the form's
            ' title.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub

End Class
