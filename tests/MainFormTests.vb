Public Class MainFormTests
    Inherits ProgramTest

    <Fact>
    Public Sub IndicesToItemsNamesIntegratorItems()
        MainForm.OperatingMode = MainForm.Operating_Mode.Integrator
        Dim Items As Collection = PM1000__Software.My.Forms.MainForm.IndicesToItems(New Collection From {9, 7})
        Assert.Equal({"VAhr", "Hrs"}, Items.Cast(Of String).ToArray())
    End Sub
End Class
