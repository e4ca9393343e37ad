''' <summary>The program's start, run as a user runs it.</summary>
Public Class BaslangicTests
    <Fact>
    Public Sub LisansReddedilinceProgramBiterServisVeOturumKaydiKalir()
        Using program As New ProgramKopyasi
            Dim ini = Path.Combine(program.Klasor, "DepoSetting.ini")
            Dim port = program.KontrolPortuAyarla()
            ' The first start ends by itself because the licence is refused. The 60-second wait
            ' fails the test if the program hangs instead.
            Dim ilk = program.Baslat()
            Assert.True(ilk.WaitForExit(60000), "the licence refusal must end the program")
            Assert.True(program.Dinliyor(port), "the splash screen starts the control service")
            ' Before it exits, the program writes a session reference in GUID form and the control
            ' server address to DepoSetting.ini.
            Dim sesref = ReadINI("sesref", "value", ini)
            Assert.True(Guid.TryParse(sesref, Nothing))
            Assert.Equal("127.0.0.1", ReadINI("controlserver", "ip", ini))
            ' A second start with the argument "baska" must keep the stored session reference
            ' unchanged.
            Dim ikinci = program.Baslat("baska")
            Assert.True(ikinci.WaitForExit(60000))
            Assert.Equal(sesref, ReadINI("sesref", "value", ini))
        End Using
    End Sub
End Class
