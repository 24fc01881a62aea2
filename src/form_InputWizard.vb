' Placeholder until the class is written.
Public Class form_InputWizard
    Inherits Form
    Public Event OperatingModeChanged(ByVal mode As String)
    Public Shared OperatingMode As MainForm.Operating_Mode, BallastModeFrequency As Integer, StandbyModeTimeWindow As Integer, FrequencySource As MainForm.Frequency_Source, CurrentInput As MainForm.ShuntMode, AutoZero As Boolean, Blanking As Boolean
End Class
