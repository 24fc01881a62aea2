''' <summary>
''' Declares a class that defines no fields, methods or event handlers here.
''' </summary>
Public Class panel_VerifyResult

End Class
