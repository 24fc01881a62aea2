''' <summary>
''' Declares a panel class with no members of its own.
''' </summary>
Public Class panel_Notice

End Class
