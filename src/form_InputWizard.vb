''' <summary>
''' Sets the operating mode and the input settings. The pages write to the Shared fields below
''' (the scalings to panel_InputWizard_OtherSettings's own); Finish hands them to MainForm and
''' sends them to the analyzer.
''' </summary>
Public Class form_InputWizard
    Inherits WizardForm

    Public Event OperatingModeChanged(ByVal mode As String)
    Public Shared OperatingMode As MainForm.Operating_Mode, BallastModeFrequency As Integer, StandbyModeTimeWindow As Integer, FrequencySource As MainForm.Frequency_Source, CurrentInput As MainForm.ShuntMode, AutoZero As Boolean, Blanking As Boolean

    Public Sub New()
        Text = If(MainForm.ChosenLanguage = MainForm.Language.ChineseSimplified, "输入向导", "Input Wizard")
        ' Start from MainForm's settings; the pages' handlers fire only on a change.
        OperatingMode = MainForm.OperatingMode
        BallastModeFrequency = MainForm.BallastModeFrequency
        StandbyModeTimeWindow = MainForm.StandbyModeTimeWindow
        FrequencySource = MainForm.FrequencySource
        CurrentInput = MainForm.CurrentInput
        AutoZero = MainForm.AutoZero
        Blanking = MainForm.Blanking
        panel_InputWizard_OtherSettings.VoltageScaling = 0
        panel_InputWizard_OtherSettings.CurrentScaling = 0
        Pages.Add(New panel_InputWizard_OperatingMode)
        Pages.Add(New panel_InputWizard_OtherSettings)
        ' A mode button that gets the focus checks itself, so the focus starts on Next.
        ActiveControl = btn_Next
    End Sub

    ''' <summary>
    ''' Finish needs a chosen operating mode.
    ''' </summary>
    Protected Overrides Function CanFinish() As Boolean
        Return MyBase.CanFinish() AndAlso OperatingMode <> MainForm.Operating_Mode.NotSet
    End Function

    Protected Overrides Sub FinishWizard()
        MainForm.OperatingMode = OperatingMode
        MainForm.BallastModeFrequency = BallastModeFrequency
        MainForm.StandbyModeTimeWindow = StandbyModeTimeWindow
        MainForm.FrequencySource = FrequencySource
        MainForm.CurrentInput = CurrentInput
        MainForm.AutoZero = AutoZero
        MainForm.Blanking = Blanking
        ' A scaling of 0 was not changed on the page.
        If panel_InputWizard_OtherSettings.VoltageScaling <> 0 Then MainForm.VoltageScaling = panel_InputWizard_OtherSettings.VoltageScaling
        If panel_InputWizard_OtherSettings.CurrentScaling <> 0 Then MainForm.CurrentScaling = panel_InputWizard_OtherSettings.CurrentScaling
        Try
            MainForm.SendInputSettings()
        Catch Ex As Exception
            MessageBox.Show(Ex.Message)
        End Try
        ' Sets the title when opened from the menu; after the quick start MainForm_Load sets it.
        RaiseEvent OperatingModeChanged(OperatingMode.ToString())
        MainForm.OperationModeStatusChanged()
    End Sub

End Class
