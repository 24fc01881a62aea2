Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts each test from the program's first-start state in English, as a user who picked
''' English in the language dialog.
''' </summary>
Public MustInherit Class ProgramTest
    Implements IDisposable

    Protected Sub New()
        PM1000__Software.My.MySettings.Default.Language = "English"
        MainForm.ChosenLanguage = MainForm.Language.English
        Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US")
        Thread.CurrentThread.CurrentUICulture = New Globalization.CultureInfo("en-US")
    End Sub

    Public Overridable Sub Dispose() Implements IDisposable.Dispose
    End Sub
End Class
