Imports System.Data.SqlClient

''' <summary>Connecting, the own database, the login and the settings screen, against the SQL Server stand-in.</summary>
Public Class SqlBaglantiTests
    Implements IClassFixture(Of SqlSunucu)
    ''' <summary>
    ''' One fixture serves all tests in this class. Each test uses its own database name, so tests
    ''' do not see each other's data.
    ''' </summary>
    Private ReadOnly sql As SqlSunucu

    Public Sub New(sql As SqlSunucu)
        Me.sql = sql
    End Sub

    Private Function YeniVeritabani() As String
        ' "RST" plus 8 upper-case hex digits from a new GUID gives each test a database nobody
        ' else uses.
        Return "RST" & Guid.NewGuid.ToString("N").Substring(0, 8).ToUpperInvariant()
    End Function

    <Fact>
    Public Sub UretimKomutSatiriylaBaglanipGirisEkraninaGelir()
        Dim rst = YeniVeritabani()
        Using program As New ProgramKopyasi
            ' The command line is the fields joined with "<|>" and passed through sifrele. It
            ' carries the server address, the company database, the test's own database and the
            ' credentials.
            Dim komut = sifrele(String.Join("<|>", "norrilin", "1", "1", "1", sql.Adres, "LOGODB", rst, SqlSunucu.Kullanici, SqlSunucu.Sifre, "127.0.0.1", "38001"))
            ' The database is created in advance with a Turkish case-insensitive collation, so the
            ' program finds it already there.
            sql.Oku("master", "CREATE DATABASE [" & rst & "] COLLATE Turkish_CI_AS")
            Dim islem = program.Baslat(komut)
            Dim kullanicilar As DataTable = Nothing
            ' Polling lasts at most 120 × 500 ms = 60 s. An SqlException only means DEPOUSER is
            ' not readable yet, so it is ignored and polling continues.
            For i = 1 To 120
                Threading.Thread.Sleep(500)
                Try
                    kullanicilar = sql.Oku(rst, "SELECT KUL FROM DEPOUSER")
                    Exit For
                Catch ex As SqlException
                End Try
            Next
            Assert.NotNull(kullanicilar)
            Assert.Equal("ADMIN", kullanicilar.Rows(0)("KUL"))
            ' A process that is still running after the data appears shows the program stopped at
            ' the login screen instead of exiting.
            Assert.False(islem.HasExited, "the program waits at the login")
        End Using
    End Sub

    <Fact>
    Public Sub VeritabaniBirKezOlusurTablolarDegismez()
        Dim rst = YeniVeritabani()
        sql.UretimAyarla(rst)
        Dim mesajlar As New MesajKutulari
        ' The first connection to a missing database creates it and reports exactly one "not
        ' found, will be created" message.
        mesajlar.Calistir(Sub() Assert.True(SqlBaglan()))
        Assert.Single(mesajlar.Mesajlar, Function(m) m.Contains("Bulunamadı. Şimdi Oluşturulacaktır"))
        Assert.Contains(rst, sql.Oku("master", "SELECT * FROM master..sysdatabases").Rows.Cast(Of DataRow).Select(Function(r) CStr(r("name"))))
        Dim tablolar = {"DEPOUSER", "DEPOTRANSFIS", "DEPOTRANS", "DEPOSERILOT", "KMKFIS", "KMKTRANS", "REPORTDESIGN"}
        ' SELECT TOP 1 * returns the column schema even when a table is empty, so column counts
        ' can be compared between connections.
        Dim sutunlar = tablolar.Select(Function(t) sql.Oku(rst, "SELECT TOP 1 * FROM " & t).Columns.Count).ToList()
        Assert.True(sql.Oku(rst, "SELECT * FROM DEPOTRANSFIS").Columns.Contains("LFREF"))
        Assert.True(sql.Oku(rst, "SELECT * FROM KMKTRANS").Columns.Contains("ACK"))

        ' Mesajlar keeps growing across Calistir calls. Still holding a single message afterwards
        ' means the second connection reported nothing, changed no table and seeded no second
        ' user.
        mesajlar.Calistir(Sub() Assert.True(SqlBaglan()))
        Assert.Single(mesajlar.Mesajlar)
        Assert.Equal(sutunlar, tablolar.Select(Function(t) sql.Oku(rst, "SELECT TOP 1 * FROM " & t).Columns.Count).ToList())
        Assert.Equal(1, sql.Oku(rst, "SELECT * FROM DEPOUSER").Rows.Count)
    End Sub

    <Fact>
    Public Sub YanlisSifreyleBaglanmaz()
        ' The optional password argument puts a wrong password into the globals. The server's
        ' "Login failed" text is expected inside the program's message.
        sql.UretimAyarla(YeniVeritabani(), "yanlis")
        Dim mesajlar As New MesajKutulari
        mesajlar.Calistir(Sub() Assert.False(SqlBaglan()))
        Assert.Contains(mesajlar.Mesajlar, Function(m) m.StartsWith("Firma Veritabanı Bağlantısı Yapılamadı...") AndAlso m.Contains("Login failed"))
    End Sub

    <Fact>
    Public Sub KullaniciSifresiyleGirer()
        sql.UretimAyarla(YeniVeritabani())
        Dim mesajlar As New MesajKutulari
        mesajlar.Calistir(Sub() SqlBaglan())
        girisyapankullanici = ""
        Dim form As New kulgiris
        ' The first press uses a wrong password. The login stays open, no user is set, and a
        ' "wrong password" message appears.
        mesajlar.Calistir(Sub()
                              form.Show()
                              Assert.Contains("ADMIN", form.kul.Properties.Items.Cast(Of Object).Select(Function(o) o.ToString()))
                              form.kul.Text = "ADMIN"
                              form.sifre.Text = "yanlis"
                              form.SimpleButton1.PerformClick()
                          End Sub)
        Assert.Equal("", girisyapankullanici)
        Assert.True(form.Visible)
        Assert.Contains(mesajlar.Mesajlar, Function(m) m.Contains("Şifre Hatalı"))
        ' The right password is the one seeded for ADMIN. Logging in fills the user, password,
        ' permission and reference globals, and the permissions include "_4_".
        form.sifre.Text = "1234"
        form.SimpleButton1.PerformClick()
        Assert.False(form.Visible)
        Assert.Equal("ADMIN", girisyapankullanici)
        Assert.Equal("1234", girisyapankullaniciparola)
        Assert.Contains("_4_", girisyapankullaniciyetkisi)
        Assert.NotEqual("", girisyapankullaniciref)
    End Sub

    <Fact>
    Public Sub AyarEkraniVeritabanlariniFirmalariDonemleriListelerVeKaydeder()
        Dim rst = YeniVeritabani()
        Dim yer = Application.StartupPath
        Dim ini = Path.Combine(yer, "DepoSetting.ini")
        Using program As New ProgramKopyasi
            ' data.dbs is copied from the program copy's folder next to the test's startup path,
            ' because the settings screen reads it from there. The Using block disposes the copy
            ' right after.
            File.Copy(Path.Combine(program.Klasor, "data.dbs"), Path.Combine(yer, "data.dbs"), True)
        End Using
        Try
            ' 0 puts the settings screen in non-production mode, where it lists databases,
            ' companies and periods itself.
            uretimdencalistir = 0
            Dim form As New sqlbaglantiform
            Dim mesajlar As New MesajKutulari
            mesajlar.Calistir(Sub()
                                  form.Show()
                                  Assert.Equal("LOGODB", form.vrt.Text)
                                  ' Pressing the company list before connecting produces exactly
                                  ' one message, the one asking for a database to be chosen.
                                  form.SimpleButton3.PerformClick()
                                  form.srv.Text = sql.Adres
                                  form.pas.Text = SqlSunucu.Sifre
                                  form.SimpleButton2.PerformClick()
                              End Sub)
            Assert.Equal({"Logo Veritabanı Seçiniz."}, mesajlar.Mesajlar)
            Dim veritabanlari = form.vrt.Properties.Items.Cast(Of Object).Select(Function(o) o.ToString()).ToList()
            Assert.Contains("LOGODB", veritabanlari)
            ' The database list leaves out master, and the same list fills the own-database box
            ' (rstvrt).
            Assert.DoesNotContain("master", veritabanlari)
            Assert.Equal(veritabanlari, form.rstvrt.Properties.Items.Cast(Of Object).Select(Function(o) o.ToString()).ToList())
            form.vrt.SelectedIndex = veritabanlari.IndexOf("LOGODB")
            form.SimpleButton3.PerformClick()
            Assert.Equal({"1- ORNEK DEPO A.S."}, form.frm.Properties.Items.Cast(Of Object).Select(Function(o) o.ToString()))
            Assert.Equal(1, form.dnm.Properties.Items.Count)
            Assert.Equal("1- (1.01.2026 - 31.12.2026)", form.dnm.Properties.Items(0).ToString())
            form.frm.SelectedIndex = 0
            form.dnm.SelectedIndex = 0
            form.rstvrt.Text = rst
            form.TabControl1.SelectedIndex = 1
            form.objport.Text = "38002"
            form.objcek.Checked = True
            ' Saving hides the form, writes the port and the objcek flag to DepoSetting.ini under
            ' controlserver, and opens rcon on the chosen own database with company 1.
            mesajlar.Calistir(Sub() form.SimpleButton1.PerformClick())
            Assert.False(form.Visible)
            Assert.Equal("38002", ReadINI("controlserver", "port", ini))
            Assert.Equal("1", ReadINI("controlserver", "objcek", ini))
            Assert.Equal(ConnectionState.Open, rcon.State)
            Assert.Equal(rst, rcon.Database)
            Assert.Equal(1, firmasec)
            ' A new settings form reads the saved server, own database and check box back.
            Dim yeniForm As New sqlbaglantiform
            yeniForm.Show()
            Assert.Equal(sql.Adres, yeniForm.srv.Text)
            Assert.Equal(rst, yeniForm.rstvrt.Text)
            Assert.Equal(CheckState.Checked, yeniForm.objcek.CheckState)
            sqlayardegistir = 1
            yeniForm.Close()
        Finally
            ' The copied file and the INI are removed and the mode reset, so later tests start
            ' without saved settings.
            File.Delete(Path.Combine(yer, "data.dbs"))
            File.Delete(ini)
            uretimdencalistir = 0
        End Try
    End Sub

    <Fact>
    Public Sub FirmaListesiBaglanmadanKapanincaHataVermez()
        uretimdencalistir = 0
        Dim form As New sqlbaglantiform
        form.Show()
        Dim kutu = form.frm.Controls.OfType(Of ComboBox).Single()
        ' OnDropDownClosed is protected, so reflection calls it on the inner ComboBox to raise
        ' DropDownClosed without any connection. The period list is expected to stay empty.
        GetType(ComboBox).GetMethod("OnDropDownClosed", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(kutu, {EventArgs.Empty})
        Assert.Equal(0, form.dnm.Properties.Items.Count)
        sqlayardegistir = 1
        form.Close()
    End Sub

    <Fact>
    Public Sub DovizKuruTariheGoreOkunur()
        sql.UretimAyarla(YeniVeritabani())
        Dim mesajlar As New MesajKutulari
        mesajlar.Calistir(Sub() SqlBaglan())
        Dim gun As New Date(2026, 12, 15)
        doviztablosecimi = "0"
        ' With table choice "0" currency "1" has a rate on this day. The next day returns 0,
        ' meaning no rate was found.
        Dim gunluk = dovizkurual(gun, "1")
        Assert.True(gunluk > 0)
        Assert.Equal(0, dovizkurual(gun.AddDays(1), "1"))
        doviztablosecimi = "1"
        Assert.True(dovizkurual(gun, "20") > 0)
        doviztablosecimi = "0"
        ' a day-first culture whose calendar counts other years
        Dim kultur = Threading.Thread.CurrentThread.CurrentCulture
        ' The rate for the same day must not change when the thread culture counts years
        ' differently. The Finally restores the culture and the table choice.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("th-TH")
        Try
            Assert.Equal(gunluk, dovizkurual(gun, "1"))
            doviztablosecimi = "1"
            Assert.True(dovizkurual(gun, "20") > 0)
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = kultur
            doviztablosecimi = "0"
        End Try
    End Sub
End Class
