''' <summary>
''' Declares a panel type that adds no code of its own.
''' </summary>
Public Class panel_Error

End Class
