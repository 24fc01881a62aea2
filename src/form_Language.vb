''' <summary>
''' Sets the language from the combo-box entry the user picks. Each entry sets the current thread's
''' culture and UI culture and then closes the form. Only the English and Chinese entries also store
''' the choice in ChosenLanguage, in MainForm.ChosenLanguage and in the saved Language setting.
''' </summary>
Public Class form_Language

    ''' <summary>
    ''' Shared, so the choice outlives this form. It stays English until the Chinese entry is
    ''' picked.
    ''' </summary>
    Public Shared ChosenLanguage As MainForm.Language = MainForm.Language.English

    Private Sub cmbLocale_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbLocale.SelectedIndexChanged
        ' Entries are matched by their exact display text, so renaming an item without updating
        ' its Case means picking it does nothing.
        Select Case CType(cmbLocale.SelectedItem, String)
            Case "English (English)"
                ChosenLanguage = MainForm.Language.English
                MainForm.ChosenLanguage = MainForm.Language.English
                ' CurrentCulture controls number and date formatting, and CurrentUICulture
                ' controls resource lookup. Both apply only to the thread running this handler.
                System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")
                System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo("en-US")
                My.Settings.Language = "English"
                Me.Close()
            ' Great Britain and Italy change only the thread culture, leaving ChosenLanguage and
            ' the saved setting unchanged.
            Case "Great Britain"
                System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-GB")
                System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo("en-GB")
                Me.Close()
            Case "Italy"
                System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("it-IT")
                System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo("it-IT")
                Me.Close()
            Case "简体中文 (Chinese Simplified)"
                ChosenLanguage = MainForm.Language.ChineseSimplified
                MainForm.ChosenLanguage = MainForm.Language.ChineseSimplified
                System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("zh-CN")
                System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo("zh-CN")
                Me.Close()
                My.Settings.Language = "Chinese"
        End Select
    End Sub

End Class
