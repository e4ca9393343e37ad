''' <summary>
''' A copy of the built program in a temporary folder, started as a user starts it (mono, under
''' the test's X display), and everything started from that folder stopped afterwards.
''' </summary>
Public Class ProgramKopyasi
    Implements IDisposable
    ''' <summary>
    ''' Each copy gets its own folder under the temp path ("depo" plus a 32-hex-digit GUID), so
    ''' parallel copies never share files; Dispose uses the same path to find the copy's processes
    ''' and to delete it.
    ''' </summary>
    Public ReadOnly Klasor As String = Path.Combine(Path.GetTempPath(), "depo" & Guid.NewGuid.ToString("N"))

    Public Sub New()
        ' BaseDirectory ends with a separator; without the trim, GetDirectoryName would give the
        ' test folder itself (…/net48) instead of its parent, and the configuration name would
        ' come out as "net48".
        Dim testKlasoru = AppDomain.CurrentDomain.BaseDirectory.TrimEnd(Path.DirectorySeparatorChar)
        Dim ayar = Path.GetFileName(Path.GetDirectoryName(testKlasoru))
        ' From …/tests/bin/Debug/net48, four ".." steps reach the folder above tests, then
        ' src/bin/Debug/net48, so the copy always matches the configuration the tests were built
        ' in.
        Dim kaynak = Path.GetFullPath(Path.Combine(testKlasoru, "..", "..", "..", "..", "src", "bin", ayar, "net48"))
        For Each dosya In Directory.GetFiles(kaynak, "*", SearchOption.AllDirectories)
            ' GetFullPath leaves no trailing separator, so the +1 also drops the separator and
            ' leaves the relative path, e.g. "de/x.dll".
            Dim hedef = Path.Combine(Klasor, dosya.Substring(kaynak.Length + 1))
            Directory.CreateDirectory(Path.GetDirectoryName(hedef))
            File.Copy(dosya, hedef)
        Next
    End Sub

    ''' <summary>Points the copy's control server at a free port of this machine.</summary>
    Public Function KontrolPortuAyarla() As Integer
        ' Port 0 lets the system pick a free loopback port; the listener is stopped at once so the
        ' copy can bind that port itself.
        Dim dinleyici As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        dinleyici.Start()
        Dim port = CType(dinleyici.LocalEndpoint, Net.IPEndPoint).Port
        dinleyici.Stop()
        WriteINI("controlserver", "port", port.ToString(), Path.Combine(Klasor, "DepoSetting.ini"))
        Return port
    End Function

    Public Function Dinliyor(port As Integer) As Boolean
        ' Polls up to 40 times with 250 ms pauses (about 10 seconds); a refused connection throws,
        ' is swallowed and retried.
        For i = 1 To 40
            Try
                Using istemci As New Net.Sockets.TcpClient("127.0.0.1", port)
                    Return True
                End Using
            Catch
                Threading.Thread.Sleep(250)
            End Try
        Next
        Return False
    End Function

    Public Function Baslat(Optional komutSatiri As String = "") As Process
        ' The exe path is quoted so spaces in the temp path survive; komutSatiri is appended as
        ' given.
        Dim bilgi As New ProcessStartInfo("mono", """" & Path.Combine(Klasor, "LogoDepoYonetim.exe") & """ " & komutSatiri) With {
            .UseShellExecute = False, .WorkingDirectory = Klasor, .RedirectStandardOutput = True, .RedirectStandardError = True}
        bilgi.EnvironmentVariables("MONO_IOMAP") = "all"
        bilgi.EnvironmentVariables("LANG") = "tr_TR.UTF-8"
        Dim islem = Process.Start(bilgi)
        ' Both redirected streams are read asynchronously so the child never blocks on a full
        ' pipe.
        islem.BeginOutputReadLine()
        islem.BeginErrorReadLine()
        Return islem
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Every /proc entry whose cmdline contains the folder is killed, including processes the
        ' program started from there; entries that are not processes, or have already exited,
        ' throw and are skipped.
        For Each klasorIslem In Directory.GetDirectories("/proc")
            Try
                Dim satir = File.ReadAllText(Path.Combine(klasorIslem, "cmdline"))
                If satir.Contains(Klasor) Then Process.GetProcessById(CInt(Path.GetFileName(klasorIslem))).Kill()
            Catch
            End Try
        Next
        Try
            ' Deletion comes after the kills so no file is still held open; a failure is ignored.
            Directory.Delete(Klasor, True)
        Catch
        End Try
    End Sub
End Class
