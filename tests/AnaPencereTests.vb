Imports System.Data.SqlClient

''' <summary>The login and the main window: lists by the user's rights, layouts, the control-service status.</summary>
Public Class AnaPencereTests
    Implements IClassFixture(Of SqlSunucu)
    ''' <summary>
    ''' The fixture that xUnit shares across all tests of this class through IClassFixture. Each
    ''' test still passes its own fresh name to it through Baglan.
    ''' </summary>
    Private ReadOnly sql As SqlSunucu

    Public Sub New(sql As SqlSunucu)
        Me.sql = sql
    End Sub

    ''' <summary>
    ''' Prepares a fresh name with UretimAyarla before SqlBaglan runs, so the program connects only
    ''' after the fixture is set up. SqlBaglan runs inside MesajKutulari.Calistir, which collects
    ''' any message boxes it shows. The name is returned but most tests ignore it.
    ''' </summary>
    Private Function Baglan() As String
        ' The name is "RST" plus the first 8 hex digits of a new GUID in upper case, for example
        ' "RST3F2A91C0". Every call therefore yields a different name.
        Dim rst = "RST" & Guid.NewGuid.ToString("N").Substring(0, 8).ToUpperInvariant()
        sql.UretimAyarla(rst)
        Dim mesajlar As New MesajKutulari
        mesajlar.Calistir(Sub() SqlBaglan())
        Return rst
    End Function

    ''' <summary>
    ''' Inserts a DEPOUSER row with password '1' and empty YETKI and TL columns. It uses the shared
    ''' rcon connection, so it only works after Baglan has connected. Warehouse lists are joined
    ''' with "_", as in "001, ANKARA SUBE_003, ANKARA IADE AMBARI".
    ''' </summary>
    Private Sub KullaniciEkle(kul As String, ayetki As String, cisamb As String, gisamb As String)
        Dim komut As New SqlCommand("INSERT INTO DEPOUSER (KUL, SIFRE, YETKI, AYETKI, CISAMB, GISAMB, TLCIKGY, TLGIRGY, TLCIKOY, TLGIROY) VALUES (@kul, '1', '', @ayetki, @cisamb, @gisamb, '', '', '', '')", rcon)
        komut.Parameters.AddWithValue("@kul", kul)
        komut.Parameters.AddWithValue("@ayetki", ayetki)
        komut.Parameters.AddWithValue("@cisamb", cisamb)
        komut.Parameters.AddWithValue("@gisamb", gisamb)
        komut.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Returns the text of every item in the combo box, in list order, so a whole list can be
    ''' compared in one assertion.
    ''' </summary>
    Private Shared Function Ogeler(kutu As DevExpress.XtraEditors.ComboBoxEdit) As String()
        Return kutu.Properties.Items.Cast(Of Object).Select(Function(o) o.ToString()).ToArray()
    End Function

    <Fact>
    Public Sub GirisAnaPencereyiAcarVeListelerDolar()
        Baglan()
        ' The login window is driven through its fields and button, as a user would use it. A
        ' successful ADMIN/1234 login leaves a DepoForm open.
        Dim giris As New kulgiris
        giris.Show()
        giris.kul.Text = "ADMIN"
        giris.sifre.Text = "1234"
        giris.SimpleButton1.PerformClick()
        ' Single() fails if the login opened no DepoForm or more than one, so earlier tests must
        ' have disposed theirs.
        Dim form = Application.OpenForms.OfType(Of DepoForm).Single()
        Try
            Assert.True(form.Visible)
            Assert.Equal(4, form.TabFormControl1.Pages.Count)
            ' ADMIN sees both workplaces in both the outgoing and incoming workplace lists.
            Assert.Equal({"000, MERKEZ", "001, ANKARA SUBE"}, Ogeler(form.cikisisyr))
            Assert.Equal({"000, MERKEZ", "001, ANKARA SUBE"}, Ogeler(form.girisisyr))
            Assert.Contains("ADMIN", form.tatext.Properties.Items.Cast(Of Object).Select(Function(o) o.ToString()))
            Assert.Equal("ADMIN", form.BarStaticItem9.Caption)
            ' The title of the second page is read only after that page is selected.
            form.TabFormControl1.SelectedPage = form.TabFormPage2
            Assert.Equal("Onay Bekleyenler (0)", form.TabFormPage2.Text)
        Finally
            ' Both windows are disposed even when an assertion fails, so later lookups through
            ' Application.OpenForms find none of them.
            form.Dispose()
            giris.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub YetkiliAmbarlarVeVarsayilanlarSecilir()
        Baglan()
        ' SUBE has warehouse right "-1_3-", outgoing warehouses 001 and 003, and incoming "000,
        ' MERKEZ_". The expected lists below come from exactly these values.
        KullaniciEkle("SUBE", "-1_3-", "001, ANKARA SUBE_003, ANKARA IADE AMBARI", "000, MERKEZ_")
        KullaniciEkle("YETKISIZ", "", "", "")
        ' DepoForm reads this shared logged-in user name when it is shown, so it must be set
        ' before Show.
        girisyapankullanici = "SUBE"
        Using form As New DepoForm
            form.Show()
            Assert.Equal({"001, ANKARA SUBE"}, Ogeler(form.cikisisyr))
            Assert.Equal("001, ANKARA SUBE", form.cikisisyr.Text)
            Assert.Equal({"003, ANKARA IADE AMBARI"}, Ogeler(form.cikisambar))
            Assert.Equal("003, ANKARA IADE AMBARI", form.cikisambar.Text)
            ' Although SUBE has an incoming warehouse, no incoming workplace is preselected.
            Assert.Equal(-1, form.girisisyr.SelectedIndex)
        End Using
        ' A user whose rights and warehouse columns are all empty gets empty lists.
        girisyapankullanici = "YETKISIZ"
        Using form As New DepoForm
            form.Show()
            Assert.Empty(Ogeler(form.cikisisyr))
            Assert.Empty(Ogeler(form.girisambar))
        End Using
    End Sub

    <Fact>
    Public Sub KaydedilenDuzenAcilistaGeriGelir()
        Baglan()
        girisyapankullanici = "ADMIN"
        ' Grid layouts live in the Liste folder under the startup path, so the folder is created
        ' before saving.
        Directory.CreateDirectory(Path.Combine(Application.StartupPath, "Liste"))
        Using form As New DepoForm
            form.Show()
            form.GridView1.Columns("NAME").Width = 333
            form.GridView1.Columns("CODE").VisibleIndex = 0
            ' Saves the changed layout of GridView1 under the key "DepoTransfer". The second form
            ' must load this layout when it opens.
            gridayar(ayartipi.kaydet, form.GridView1, "DepoTransfer")
        End Using
        Using yeni As New DepoForm
            yeni.Show()
            Assert.Equal(333, yeni.GridView1.Columns("NAME").Width)
            Assert.Equal(0, yeni.GridView1.Columns("CODE").VisibleIndex)
        End Using
        ' Removing the folder lets other tests start with the default layout.
        Directory.Delete(Path.Combine(Application.StartupPath, "Liste"), True)
    End Sub

    <Fact>
    Public Sub KontrolServerDurumuCubuktaGorunur()
        Baglan()
        girisyapankullanici = "ADMIN"
        ' ProgramKopyasi supplies a working copy of the program and a control port. The form is
        ' disposed together with it at the end of the Using block.
        Using program As New ProgramKopyasi, form As New DepoForm
            Dim port = program.KontrolPortuAyarla()
            ' These shared settings are set before Show, because the form reads them when it opens
            ' to reach the control service.
            uretimdencalistir = 1
            kontrolserverip = "127.0.0.1"
            kontrolserverport = port.ToString()
            form.Show()
            ' Polls the status caption for up to 20 seconds, pumping messages with DoEvents so the
            ' form can update. On timeout it returns quietly, and the assertion that follows
            ' reports the failure.
            Dim bekle = Sub(metin As String)
                            Dim son = Now.AddSeconds(20)
                            While form.BarStaticItem11.Caption <> metin AndAlso Now < son
                                Application.DoEvents()
                                Threading.Thread.Sleep(50)
                            End While
                        End Sub
            ' Starts the control service under mono with the "start" argument. The path is quoted
            ' so a folder with spaces still works.
            Dim servis = Process.Start("mono", """" & Path.Combine(program.Klasor, "RstConServis", "RstConServis.exe") & """ start")
            Assert.True(program.Dinliyor(port))
            bekle("Kontrol Server Bağlı")
            Assert.Equal("Kontrol Server Bağlı", form.BarStaticItem11.Caption)
            ' Killing the service process must change the caption to the no-connection text
            ' without any action in the form.
            servis.Kill()
            bekle("Kontrol Server Bağlantı Yok")
            Assert.Equal("Kontrol Server Bağlantı Yok", form.BarStaticItem11.Caption)
            ' This is reset only when the test reaches this line; an earlier failed assertion
            ' leaves it at 1.
            uretimdencalistir = 0
        End Using
    End Sub
End Class
