''' <summary>
''' Declares a panel class that adds no members or event handlers here.
''' </summary>
Public Class panel_ParameterWizard_THD

End Class
