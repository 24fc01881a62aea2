' Placeholder until the class is written.
Public Class form_ViewHarmonicBarchart
    Inherits Form
End Class
