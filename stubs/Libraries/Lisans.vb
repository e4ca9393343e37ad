' Stand-in for the licence client (SolretorSystem.Lisans). The licence server cannot be had,
' so this check always refuses: it contacts no address and ends with LisansStartStop(False).
Namespace SolretorSystem
    Public Class Lisans
        Public Event MsgString(Value As String)
        Public Event LisansStartStop(Value As Boolean)

        Public Property ProgramKodu As String
        Public Property ProgramAciklama As String
        Public Property ProgramVersiyon As String
        Public Property ProgramServerGuncellemeKlasoru As String
        Public Property ProgramSerinoKey As String
        Public Property ProgramManualSerino As String
        Public Property DllKey As String
        Public Property ProgressFormVisible As Boolean
        Public Property LisansUrl1 As String
        Public Property LisansUrl2 As String
        Public Property LisansUrl3 As String

        Public Function LisansStart() As String
            RaiseEvent MsgString("Lisans doğrulanamadı.")
            RaiseEvent LisansStartStop(False)
            Return ""
        End Function
    End Class
End Namespace
