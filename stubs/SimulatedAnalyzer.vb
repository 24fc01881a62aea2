' Simulated PM1000+ analyzer behind the NI-VISA stand-in (placeholder; see ../shared/instrument-protocol.md).
Namespace NationalInstruments.VisaNS
    Friend Class SimulatedAnalyzer
        Public Shared ReadOnly Instance As New SimulatedAnalyzer
        Public ReadOnly Property ResourceNames As String() = {"ASRL1::INSTR"}
        Public Sub Write(ByVal resource As String, ByVal command As String)
        End Sub
        Public Function Query(ByVal resource As String, ByVal command As String) As String
            Return ""
        End Function
    End Class
End Namespace
