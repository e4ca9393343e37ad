Imports System.Text
Imports RstConServisControl

''' <summary>The control service: the settings screen's connection test, posting and taking back.</summary>
Public Class KontrolServisTests
    ''' <summary>
    ''' Waits up to 20 seconds for the condition, checking every 50 ms and pumping messages. On
    ''' timeout it returns without failing, and the next assertion reports the failure.
    ''' </summary>
    Private Shared Sub Bekle(kosul As Func(Of Boolean))
        Dim son = Now.AddSeconds(20)
        While Not kosul() AndAlso Now < son
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        End While
    End Sub

    <Fact>
    Public Sub AyarEkraniBaglanirVeKopunca_Yok_Der()
        Using program As New ProgramKopyasi
            Dim port = program.KontrolPortuAyarla()
            ' The service runs as a separate mono process. The test waits until the port listens
            ' before using the settings form.
            Dim servis = Process.Start("mono", """" & Path.Combine(program.Klasor, "RstConServis", "RstConServis.exe") & """ start")
            Assert.True(program.Dinliyor(port))
            Dim form As New sqlbaglantiform
            Dim mesajlar As New MesajKutulari
            mesajlar.Calistir(Sub()
                                  form.Show()
                                  ' The control server address fields are on the second tab, and
                                  ' SimpleButton6 tests the connection.
                                  form.TabControl1.SelectedIndex = 1
                                  form.objip.Text = "127.0.0.1"
                                  form.objport.Text = port.ToString()
                                  form.SimpleButton6.PerformClick()
                                  ' The result arrives later as a message box, so the test waits
                                  ' on the message count rather than on the click.
                                  Bekle(Function() mesajlar.Mesajlar.Count > 0)
                                  ' Killing the service brings a second, no-connection message
                                  ' without any click. A new test click then brings a third.
                                  servis.Kill()
                                  Bekle(Function() mesajlar.Mesajlar.Count > 1)
                                  form.SimpleButton6.PerformClick()
                                  Bekle(Function() mesajlar.Mesajlar.Count > 2)
                              End Sub)
            ' The expected texts match what the form shows, spelling included.
            Assert.Equal({"Konrol Server Bağlandı", "Konrol Server Bağlandı Yok.", "Konrol Server Bağlandı Yok."}, mesajlar.Mesajlar)
            ' sqlayardegistir is set to 1 only while the form is disposed, then set back to 0.
            sqlayardegistir = 1
            form.Dispose()
            sqlayardegistir = 0
        End Using
    End Sub

    <Fact>
    Public Sub FisGonderilirVeGeriAlinir()
        Using program As New ProgramKopyasi
            Dim port = program.KontrolPortuAyarla()
            Process.Start("mono", """" & Path.Combine(program.Klasor, "RstConServis", "RstConServis.exe") & """ start")
            Assert.True(program.Dinliyor(port))
            ' ControlClass is the client side of the control service. Connection returns before
            ' the link is up, so the test waits for the ConnectionOpen event.
            Dim rc As New ControlClass
            Dim acildi = False
            AddHandler rc.ConnectionOpen, Sub() acildi = True
            rc.Connection("127.0.0.1", port.ToString())
            Bekle(Function() acildi)
            Assert.True(rc.GetConnection)
            Dim bos = Encoding.UTF8.GetBytes("")
            ' Before Login, IsLoggedIn answers false. Login answers true, and an unclosed
            ' "<ITEM_SLIPS>" document is refused.
            Assert.False(rc.LogoObjectControl(ControlClass.LogoObjectControlType.IsLoggedIn, ControlClass.ObjectDataObjectType.None, bos))
            Assert.True(rc.LogoObjectControl(ControlClass.LogoObjectControlType.Login, ControlClass.ObjectDataObjectType.None, bos))
            Assert.False(rc.LogoObjectControl(ControlClass.LogoObjectControlType.AppendObject, ControlClass.ObjectDataObjectType.MaterialSlip, Encoding.UTF8.GetBytes("<ITEM_SLIPS>")))
            Dim xml = "<?xml version=""1.0"" encoding=""UTF-8""?><ITEM_SLIPS><SLIP><TYPE>25</TYPE><NUMBER>TRF-1</NUMBER></SLIP></ITEM_SLIPS>"
            ' After a well-formed slip is accepted, ReceivedData holds "|"-separated text. Field 1
            ' is "logicalref" and field 2 is the key used to delete the slip.
            Assert.True(rc.LogoObjectControl(ControlClass.LogoObjectControlType.AppendObject, ControlClass.ObjectDataObjectType.MaterialSlip, Encoding.UTF8.GetBytes(xml)))
            Dim cevap = Encoding.UTF8.GetString(rc.ReceivedData).Split("|")
            Assert.Equal("logicalref", cevap(1))
            Dim veri = Path.Combine(program.Klasor, "RstConServis", "data")
            ' The service keeps the posted XML unchanged as a file in its data folder.
            Assert.Contains(Directory.GetFiles(veri), Function(f) File.ReadAllText(f) = xml)
            ' Deleting by the returned key removes the file. Repeating the delete fails and leaves
            ' a non-empty ErrorString.
            Assert.True(rc.LogoObjectControl(ControlClass.LogoObjectControlType.DeleteObject, ControlClass.ObjectDataObjectType.MaterialSlip, Encoding.UTF8.GetBytes(cevap(2))))
            Assert.DoesNotContain(Directory.GetFiles(veri), Function(f) File.ReadAllText(f) = xml)
            Assert.False(rc.LogoObjectControl(ControlClass.LogoObjectControlType.DeleteObject, ControlClass.ObjectDataObjectType.MaterialSlip, Encoding.UTF8.GetBytes(cevap(2))))
            Assert.NotEqual("", rc.ErrorString)
            rc.Close()
        End Using
    End Sub
End Class
