Imports System.Data.SqlClient

''' <summary>Report designs: the design list's modes, saving a design, and the label and checklist rows of a goods receipt.</summary>
Public Class RaporTests
    Implements IClassFixture(Of SqlSunucu)
    ''' <summary>
    ''' One server instance is shared by every test in this class through xUnit's class fixture, so
    ''' each test keeps its data apart by using its own database name (rst).
    ''' </summary>
    Private ReadOnly sql As SqlSunucu
    Private rst As String

    Public Sub New(sql As SqlSunucu)
        Me.sql = sql
    End Sub

    Private Sub Baglan()
        ' The database name is "RST" plus the first 8 hex digits of a new GUID in upper case, so
        ' each test that calls Baglan starts on an empty database of its own.
        rst = "RST" & Guid.NewGuid.ToString("N").Substring(0, 8).ToUpperInvariant()
        ' The globals must point at the new database before SqlBaglan runs, because SqlBaglan
        ' reads them and creates the database when it is missing, as the connection tests check.
        sql.UretimAyarla(rst)
        Dim mesajlar As New MesajKutulari
        mesajlar.Calistir(Sub() SqlBaglan())
        ' Report code runs as the ADMIN user, which SqlBaglan seeds into DEPOUSER when it creates
        ' a database.
        girisyapankullanici = "ADMIN"
    End Sub

    ''' <summary>Runs an INSERT with @p0, @p1, ... and returns the new row's ID.</summary>
    Private Shared Function Ekle(komut As String, ParamArray degerler() As Object) As String
        ' SCOPE_IDENTITY is appended so that the ID of the row just inserted comes back from the
        ' same command. The command runs on rcon, the connection SqlBaglan opens, so Baglan must
        ' run first.
        Using cmd As New SqlCommand(komut & "; SELECT SCOPE_IDENTITY() AS ID", rcon)
            ' Parameter names follow position: degerler(0) fills @p0, degerler(1) fills @p1, and
            ' so on. The SQL text must use the same order.
            For i = 0 To degerler.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, degerler(i))
            Next
            ' The ID comes back as a string (for example "1"), so it can be compared directly with
            ' the string globals such as yazdirraporid.
            Return Convert.ToString(cmd.ExecuteScalar())
        End Using
    End Function

    Private Shared Function TasarimEkle(ad As String, tip As Integer, duzen As String) As String
        ' The layout text is stored in REPDATA as UTF-8 bytes.
        Return Ekle("INSERT INTO REPORTDESIGN (REPNAME,REPTYPE,REPDATA) VALUES(@p0,@p1,@p2)", ad, tip, Text.Encoding.UTF8.GetBytes(duzen))
    End Function

    ''' <summary>Answers the name prompts (InputBox) that appear while islem runs.</summary>
    Private Shared Sub AdVer(ad As String, islem As Action)
        ' A WinForms Timer ticks only while messages are pumped, so it fires while a modal prompt
        ' opened by islem is waiting, every 100 ms.
        Dim zamanlayici As New Timer With {.Interval = 100}
        AddHandler zamanlayici.Tick, Sub()
                                         ' Any open form with an accept button and exactly one
                                         ' text box counts as a name prompt. ToList takes a copy
                                         ' first, because clicking accept closes the form and
                                         ' changes OpenForms during the loop.
                                         For Each form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.AcceptButton IsNot Nothing AndAlso f.Controls.OfType(Of TextBox).Count = 1).ToList()
                                             form.Controls.OfType(Of TextBox).Single().Text = ad
                                             form.AcceptButton.PerformClick()
                                         Next
                                     End Sub
        zamanlayici.Start()
        Try
            islem()
        Finally
            ' The timer is disposed even when islem throws, so no later code has its dialogs
            ' answered by accident.
            zamanlayici.Dispose()
        End Try
    End Sub

    ''' <summary>The rows the open preview shows; the preview is closed.</summary>
    Private Shared Function Onizleme() As DataTable
        ' The newest open form that holds a grid is taken as the preview. Last throws if no such
        ' form is open.
        Dim form = Application.OpenForms.Cast(Of Form).Last(Function(f) f.Controls.OfType(Of DataGridView).Any())
        Dim satirlar = CType(form.Controls.OfType(Of DataGridView).Single().DataSource, DataTable)
        ' The form is closed first. The DataTable stays usable because the function holds a
        ' reference to it.
        form.Close()
        Return satirlar
    End Function

    ''' <summary>A goods receipt with a lot line (two lots), a serial line of 3 units and a plain line of 5.</summary>
    Private Shared Sub MalKabulEkle()
        ' This header's ID becomes FISREF for the three lines below.
        Dim fis = Ekle("INSERT INTO KMKFIS (DRM,FISNO,UNVAN,TARIH) VALUES(0,'MK001',@p0,@p1)", "ABC TEDARIK", Now)
        ' TRACKTYPE 1 is the lot line. Its quantity of 2 is split into two lot rows of 1 each, L01
        ' and L02.
        Dim lot = Ekle("INSERT INTO KMKTRANS (CODE,NAME,BIRIM,MIKTAR,FISREF,TRACKTYPE,BARCODE,ACK) VALUES('M1','Malzeme 1','ADET',2,@p0,1,'8690001','')", fis)
        ' PLACE '2' shows up in the label's tracking code: barcode, lot and place joined by spaces
        ' give "8690001 L01 2".
        Ekle("INSERT INTO DEPOSERILOT (DTRANSREF,SERILOT,MIKTAR,EXPDATE,PLACE) VALUES(@p0,'L01',1,@p1,'2')", lot, New Date(2030, 1, 31))
        Ekle("INSERT INTO DEPOSERILOT (DTRANSREF,SERILOT,MIKTAR,EXPDATE,PLACE) VALUES(@p0,'L02',1,@p1,'2')", lot, New Date(2030, 2, 28))
        ' TRACKTYPE 2 is the serial line of 3 units. It has no DEPOSERILOT rows.
        Ekle("INSERT INTO KMKTRANS (CODE,NAME,BIRIM,MIKTAR,FISREF,TRACKTYPE,BARCODE,ACK) VALUES('M2','Malzeme 2','ADET',3,@p0,2,'8690002','')", fis)
        Ekle("INSERT INTO KMKTRANS (CODE,NAME,BIRIM,MIKTAR,FISREF,TRACKTYPE,BARCODE,ACK) VALUES('M3','Malzeme 3','KOLI',5,@p0,0,'8690003','')", fis)
    End Sub

    <Fact>
    Public Sub TasarimListesiDuzenlemeVeYazdirmaKiplerinde()
        Baglan()
        Dim etiket = TasarimEkle("Etiket A", 1, Global.LogoDepoYonetim.My.Resources.Resources.etiketBosdata)
        TasarimEkle("Kontrol A", 2, Global.LogoDepoYonetim.My.Resources.Resources.malkabulbosdata)

        ' In edit mode the new-label button is shown, preview is hidden, and both designs are
        ' listed whatever their type.
        yazdiractipi = "edit"
        Using liste As New tasarimlisteform
            liste.Show()
            Assert.True(liste.yenietiket.Visible)
            Assert.False(liste.onizlebuton.Visible)
            Assert.Equal(2, liste.GridView1.RowCount)
        End Using

        yazdiractipi = "print"
        yazdirreptype = "1"
        ' yazdirraporid is set beforehand to show that opening the list in print mode clears it.
        yazdirraporid = "99"
        Using liste As New tasarimlisteform
            liste.Show()
            Assert.Equal("", yazdirraporid)
            Assert.False(liste.yenietiket.Visible)
            Assert.Equal(1, liste.GridView1.RowCount)
            ' Print mode filtered the list to the one type-1 design. Pressing print stores that
            ' design's ID in yazdirraporid and sets yazdirmasecimi to "2".
            liste.yazdirbuton.PerformClick()
        End Using
        Assert.Equal(etiket, yazdirraporid)
        Assert.Equal("2", yazdirmasecimi)

        ' Type "0" lists designs of every type (2 rows). Closing without choosing leaves
        ' yazdirraporid empty, which callers read as no selection.
        yazdirreptype = "0"
        Using liste As New tasarimlisteform
            liste.Show()
            Assert.Equal(2, liste.GridView1.RowCount)
            liste.kapatbuton.PerformClick()
        End Using
        Assert.Equal("", yazdirraporid)

        yazdiractipi = "edit"
        ' Cevap Yes answers the delete confirmation. The database check afterwards shows the label
        ' design was the row removed.
        Dim mesajlar As New MesajKutulari With {.Cevap = DialogResult.Yes}
        Using liste As New tasarimlisteform
            liste.Show()
            mesajlar.Calistir(Sub() liste.silbuton.PerformClick())
            Assert.Equal(1, liste.GridView1.RowCount)
        End Using
        Assert.Equal({"Kontrol A"}, sql.Oku(rst, "SELECT REPNAME FROM REPORTDESIGN").Rows.Cast(Of DataRow).Select(Function(r) CStr(r("REPNAME"))))
    End Sub

    <Fact>
    Public Sub YeniTasarimAdiSorularakEklenirAcilincaGuncellenir()
        Baglan()
        ' An empty yazdirraporidedit makes raporkaydet ask for a name and insert a new row with
        ' the type from yazdirreptypeedit. The new ID is then written back into yazdirraporidedit.
        yazdirraporidedit = ""
        yazdirreptypeedit = "2"
        Using form As New raporeditform
            form.Show()
            AdVer("Kontrol Formu B", Sub() form.raporkaydet())
        End Using
        Dim kayit = sql.Oku(rst, "SELECT * FROM REPORTDESIGN").Rows.Cast(Of DataRow).Single()
        Assert.Equal("Kontrol Formu B", kayit("REPNAME"))
        Assert.Equal(2, CInt(kayit("REPTYPE")))
        Assert.Equal(CStr(kayit("ID")), yazdirraporidedit)

        ' yazdirraporidedit now holds the saved ID, so this form loads that design and shows its
        ' name.
        Using form As New raporeditform
            form.Show()
            Assert.Equal("Kontrol Formu B", form.ReportDesigner1.ActiveDesignPanel.Report.DisplayName)
            ' Saving an existing design asks for no name and inserts no row. BarButtonItem3 asks
            ' for a name and adds a second row with the same layout bytes and type.
            form.raporkaydet()
            AdVer("Kontrol Formu C", Sub() form.BarButtonItem3.PerformClick())
        End Using
        Dim sonra = sql.Oku(rst, "SELECT * FROM REPORTDESIGN ORDER BY ID").Rows.Cast(Of DataRow).ToList()
        Assert.Equal({"Kontrol Formu B", "Kontrol Formu C"}, sonra.Select(Function(r) CStr(r("REPNAME"))))
        Assert.Equal(kayit("REPDATA"), sonra(0)("REPDATA"))
        Assert.Equal(kayit("REPDATA"), sonra(1)("REPDATA"))
        Assert.Equal(2, CInt(sonra(1)("REPTYPE")))
    End Sub

    <Fact>
    Public Sub SilinmisTasarimVeBilinmeyenTurTasarimciyiAcar()
        Baglan()
        yazdiractipi = "edit"
        Using liste As New tasarimlisteform
            liste.Show()
            ' FormdaCalis closes the designer that the second lambda opens. Both a missing design
            ' ID and an unknown type ("3") are expected to open an empty designer.
            FormdaCalis(Of raporeditform)(Sub(f) f.Close(), Sub() liste.tasarimac("999", ""))
            FormdaCalis(Of raporeditform)(Sub(f) f.Close(), Sub() liste.tasarimac("", "3"))
        End Using
    End Sub

    <Fact>
    Public Sub OnSutunluEtiketTasarimiHerSatirdan11EtiketVerir()
        Baglan()
        MalKabulEkle()
        ' The 10-column layout comes from replacing ColumnCount=1 in the empty label template.
        yazdirraporid = TasarimEkle("Etiket 10", 1, Global.LogoDepoYonetim.My.Resources.Resources.etiketBosdata.Replace("ColumnCount=1", "ColumnCount=10"))
        ' With yazdirmasecimi "1" printing opens a preview form, which Onizleme reads.
        yazdirmasecimi = "1"
        Using form As New DepoForm
            form.Show()
            form.kmkyukle()
            form.malkabuletiketyazdir()
        End Using
        Dim satirlar = Onizleme()
        ' Four source rows (lots L01 and L02, the serial line and the plain line) at 11 labels
        ' each give 4 × 11 = 44 rows.
        Assert.Equal(44, satirlar.Rows.Count)
        Dim l01 = satirlar.Rows.Cast(Of DataRow).Where(Function(r) CStr(r("SERILOT")) = "L01").ToList()
        Assert.Equal(11, l01.Count)
        Assert.Equal("ABC TEDARIK", l01(0)("TEDARIKCI"))
        Assert.Equal("8690001 L01 2", l01(0)("IZLEMEKOD"))
        ' The expiry date appears as day.month.year separated by dots.
        Assert.Equal("31.01.2030", l01(0)("SKT"))
        Assert.Equal(11, satirlar.Rows.Cast(Of DataRow).Count(Function(r) CStr(r("URUNKODU")) = "M3"))
    End Sub

    <Fact>
    Public Sub KontrolFormuSeriSatirindaHerBirimIcinBirSatirVerir()
        Baglan()
        MalKabulEkle()
        yazdirraporid = TasarimEkle("Kontrol", 2, Global.LogoDepoYonetim.My.Resources.Resources.malkabulbosdata)
        yazdirmasecimi = "1"
        Using form As New DepoForm
            form.Show()
            form.kmkyukle()
            form.malkabulformyazdir()
        End Using
        Dim satirlar = Onizleme().Rows.Cast(Of DataRow).Select(Function(r) r("URUNKODU") & " " & r("MIKTAR")).ToList()
        ' The serial line M2 with 3 units becomes three rows of 1. The lot line stays one row of 2
        ' and the plain line one row of 5.
        Assert.Equal({"M1 2", "M2 1", "M2 1", "M2 1", "M3 5"}, satirlar)
    End Sub
End Class
