Imports System.Data.SqlClient
Imports System.Drawing
Imports System.Reflection
Imports System.Xml.Linq

''' <summary>Approvals, posting a transfer to the ERP, taking it back, and the transfer list.</summary>
Public Class OnayTests
    Implements IClassFixture(Of SqlSunucu)
    ''' <summary>
    ''' Shared fixture for the SQL server; it is used to read both this test's database and LOGODB.
    ''' </summary>
    Private ReadOnly sql As SqlSunucu
    ''' <summary>
    ''' Name of this test's own database, fresh for each test instance.
    ''' </summary>
    Private ReadOnly rst As String
    ''' <summary>
    ''' The settings file the program reads from its startup folder; tests that change objcek save
    ''' it first and restore it afterwards.
    ''' </summary>
    Private ReadOnly ini As String = Path.Combine(Application.StartupPath, "DepoSetting.ini")

    Public Sub New(sql As SqlSunucu)
        Me.sql = sql
        ' Eight uppercase hex characters from a new GUID keep the databases of different tests
        ' apart.
        rst = "RST" & Guid.NewGuid.ToString("N").Substring(0, 8).ToUpperInvariant()
        sql.UretimAyarla(rst)
        Dim mesajlar As New MesajKutulari
        ' SqlBaglan runs inside MesajKutulari, so any message box it raises is closed instead of
        ' blocking the test.
        mesajlar.Calistir(Sub() SqlBaglan())
        sesref = Guid.NewGuid.ToString()
        ' Approvals and posting run as ADMIN unless a test switches the user.
        girisyapankullanici = "ADMIN"
    End Sub

    Private Sub Calistir(komutMetni As String, ParamArray degerler As Object())
        Dim komut As New SqlCommand(komutMetni, rcon)
        For i = 0 To degerler.Length - 1
            komut.Parameters.AddWithValue("@p" & i, degerler(i))
        Next
        komut.ExecuteNonQuery()
    End Sub

    ''' <summary>Adds an item by barcode, sets its quantity and gives it the ERP's serial/lot inputs (SLTRANS refs).</summary>
    Private Function SatirEkle(form As DepoForm, barkod As String, miktar As Double, ParamArray sltransref As Integer()) As String
        ' The item is added the way the form adds a scanned barcode.
        form.bartex.Text = barkod
        form.stokekle(1)
        ' The highest DEPOTRANS ID is taken as the line just added.
        Dim id = sql.Oku(rst, "SELECT MAX(ID) AS ID FROM DEPOTRANS").Rows(0)("ID").ToString()
        ' The quantity is set in the database directly rather than through the form.
        Calistir("UPDATE DEPOTRANS SET MIKTAR=@p0 WHERE ID=@p1", miktar, id)
        For Each sl In sltransref
            ' Each SLTRANS ref supplies the lot or serial code, its type and its expiry date from
            ' LOGODB.
            Dim t = sql.Oku("LOGODB", "SELECT T.SLREF, T.SLTYPE, T.EXPDATE, S.CODE FROM LG_001_01_SLTRANS T LEFT OUTER JOIN LG_001_SERILOTN S ON S.LOGICALREF=T.SLREF WHERE T.LOGICALREF=" & sl).Rows(0)
            ' A serial row (SLTYPE 2) always counts 1, and any other row takes the whole line
            ' quantity. So the drill with refs 2 and 3 gets two rows of 1, and the paint with ref
            ' 1 gets one row of 4.
            Calistir("INSERT INTO DEPOSERILOT (DTRANSREF, SLTRANSREF, SLREF, SERILOT, TIP, MIKTAR, OUTLFISREF, INLFISREF, PLACE, EXPDATE) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, '0', '0', '1', @p6)",
                     id, sl, t("SLREF"), t("CODE"), t("SLTYPE"), If(CInt(t("SLTYPE")) = 2, 1, miktar), t("EXPDATE"))
        Next
        Return id
    End Function

    ''' <summary>A transfer from 000 MERKEZ AMBAR to 002 ANKARA AMBAR: 2 A4 paper and 4 (or boyaMiktari) paint of lot LOT-2026-001 (unless only the serials), drills SN-0001 and SN-0002.</summary>
    Private Function FisKaydet(form As DepoForm, Optional yalnizSeri As Boolean = False, Optional boyaMiktari As Double = 4) As String
        ' Exit warehouse index 0 and entry index 1 are chosen, each followed by its loading step
        ' so the form's warehouse data follows the selection.
        form.cikisisyr.SelectedIndex = 0
        form.cikisambar_yukleme()
        form.girisisyr.SelectedIndex = 1
        form.girisambar_yukleme()
        If Not yalnizSeri Then
            SatirEkle(form, "8691234500019", 2)
            SatirEkle(form, "8691234500033", boyaMiktari, 1)
        End If
        SatirEkle(form, "8691234500040", 2, 2, 3)
        ' yukle runs after the lines were changed in the database, so the form holds them before
        ' saving.
        form.yukle()
        Dim mesajlar As New MesajKutulari
        mesajlar.Calistir(Sub() form.kaydet())
        ' Saving a valid slip raises no message box at all.
        Assert.Empty(mesajlar.Mesajlar)
        ' The newest DEPOTRANSFIS ID is the slip just saved.
        Return sql.Oku(rst, "SELECT MAX(ID) AS ID FROM DEPOTRANSFIS").Rows(0)("ID").ToString()
    End Function

    ''' <summary>Splits the paint line's 4 into 3 of lot LOT-2026-001 and 1 of LOT-2026-002.</summary>
    Private Sub IkiLot()
        ' The new row copies the first lot row's line, type, place and expiry, and the first row
        ' drops to 3, so the paint line's lot total stays 4.
        Calistir("INSERT INTO DEPOSERILOT (DTRANSREF, SLTRANSREF, SLREF, SERILOT, TIP, MIKTAR, OUTLFISREF, INLFISREF, PLACE, EXPDATE) SELECT DTRANSREF, 4, 2, 'LOT-2026-002', TIP, 1, '0', '0', PLACE, EXPDATE FROM DEPOSERILOT WHERE SLTRANSREF=1; UPDATE DEPOSERILOT SET MIKTAR=3 WHERE SLTRANSREF=1")
    End Sub

    Private Function FisSatiri(id As String) As DataRow
        Return sql.Oku(rst, "SELECT * FROM DEPOTRANSFIS WHERE ID=" & id).Rows(0)
    End Function

    Private Shared Function Izgara(view As DevExpress.XtraGrid.Views.Grid.GridView) As DataGridView
        ' The GridView keeps its DataGridView in a private field named Izgara, read by reflection
        ' so that clicks and painting can be driven on it.
        Return DirectCast(view.GetType().GetField("Izgara", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(view), DataGridView)
    End Function

    ''' <summary>Clicks a row with the left (row click) or right (context menu) mouse button, as a user does.</summary>
    Private Shared Sub Tikla(view As DevExpress.XtraGrid.Views.Grid.GridView, satir As Integer, dugme As MouseButtons)
        Dim dgv = Izgara(view)
        Dim alan = dgv.GetRowDisplayRectangle(satir, False)
        ' The click lands 40 pixels into the row, at half its height, so it falls inside the row
        ' rectangle.
        Dim fare As New MouseEventArgs(dugme, 1, alan.X + 40, alan.Y + alan.Height \ 2, 0)
        Dim yontem = If(dugme = MouseButtons.Left, "OnCellMouseClick", "OnMouseUp")
        ' A left click goes through OnCellMouseClick on column 0 as a row click; a right click
        ' goes through OnMouseUp with plain mouse arguments, which drives the context menu.
        Dim arg As Object = If(dugme = MouseButtons.Left, New DataGridViewCellMouseEventArgs(0, satir, 5, 5, fare), fare)
        GetType(DataGridView).GetMethod(yontem, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(dgv, {arg})
        ' DoEvents lets the handlers queued by the click run before the caller checks the result.
        Application.DoEvents()
    End Sub

    ''' <summary>The fore colours the grid paints its rows in.</summary>
    Private Shared Function Renkler(view As DevExpress.XtraGrid.Views.Grid.GridView) As Dictionary(Of Integer, Color)
        Dim renk As New Dictionary(Of Integer, Color)
        ' Each cell style event records its row's fore colour, so the last cell styled in a row
        ' decides that row's entry.
        Dim yakala = Sub(s As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) renk(e.RowHandle) = e.Appearance.ForeColor
        AddHandler view.RowCellStyle, yakala
        Dim dgv = Izgara(view)
        ' The minimum of 1 avoids a zero-sized bitmap; drawing into it makes the grid paint its
        ' rows and raise RowCellStyle.
        Using resim As New Bitmap(Math.Max(dgv.Width, 1), Math.Max(dgv.Height, 1))
            dgv.DrawToBitmap(resim, New Rectangle(0, 0, resim.Width, resim.Height))
        End Using
        ' The handler is removed so later painting stops writing to the dictionary.
        RemoveHandler view.RowCellStyle, yakala
        Return renk
    End Function

    ''' <summary>
    ''' Every message box shown while islem runs is answered with cevap, and the texts come back in
    ''' the order shown.
    ''' </summary>
    Private Shared Function Cevapla(cevap As DialogResult, islem As Action) As List(Of String)
        Dim mesajlar As New MesajKutulari With {.Cevap = cevap}
        mesajlar.Calistir(islem)
        Return mesajlar.Mesajlar
    End Function

    Private Function Ayarla(objcek As String) As String
        ' Nothing marks a file that did not exist, so GeriKoy deletes it instead of writing it
        ' back.
        Dim onceki = If(File.Exists(ini), File.ReadAllText(ini), Nothing)
        WriteINI("controlserver", "objcek", objcek, ini)
        Return onceki
    End Function

    Private Sub GeriKoy(onceki As String)
        If onceki Is Nothing Then File.Delete(ini) Else File.WriteAllText(ini, onceki)
    End Sub

    ''' <summary>Starts the control service of a copy of the program and connects the main window to it.</summary>
    Private Shared Function ServisBaslat(form As DepoForm) As ProgramKopyasi
        Dim program As New ProgramKopyasi
        Dim port = program.KontrolPortuAyarla()
        ' A copy of the service is started through mono with the start argument, and the test then
        ' waits for its control port to listen.
        Process.Start("mono", """" & Path.Combine(program.Klasor, "RstConServis", "RstConServis.exe") & """ start")
        Assert.True(program.Dinliyor(port))
        ' These globals tell RstConServisControlBaglan where to connect, so they must be set
        ' before that call.
        kontrolserverip = "127.0.0.1"
        kontrolserverport = port.ToString()
        form.RstConServisControlBaglan()
        ' The loop pumps messages until the status caption reads connected or 20 seconds pass,
        ' whichever comes first; it asserts nothing itself.
        Dim son = Now.AddSeconds(20)
        While form.BarStaticItem11.Caption <> "Kontrol Server Bağlı" AndAlso Now < son
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        End While
        Return program
    End Function

    Private Shared Function AnaPencereAc() As DepoForm
        Dim form As New DepoForm
        ' The form is shown so that its grids lay out and Application.OpenForms lists it as
        ' visible.
        form.Show()
        Return form
    End Function

    ''' <summary>Exit then entry approval of the first slip in the list, answering Yes; the messages after the two questions.</summary>
    Private Shared Function IkiOnay(form As DepoForm) As List(Of String)
        ' Approvals act on the focused row of the pending list, which is set to the first row.
        form.TabFormControl1.SelectedPage = form.TabFormPage2
        form.GridView2.FocusedRowHandle = 0
        Dim mesajlar = Cevapla(DialogResult.Yes, Sub() form.SimpleButton8.PerformClick())
        mesajlar.AddRange(Cevapla(DialogResult.Yes, Sub() form.SimpleButton9.PerformClick()))
        ' The first two texts must be the exit and entry confirmations; whatever follows is what
        ' the approval reported.
        Assert.Equal({"Çıkış Onayı Verilecek. Devam Etmek İstediğinize Eminmisiniz?", "Giriş Onayı Verilecek. Devam Etmek İstediğinize Eminmisiniz?"}, mesajlar.Take(2))
        Return mesajlar.Skip(2).ToList()
    End Function

    <Fact>
    Public Sub KaydedilenFisOnayListesindeSatirlariylaGorunur()
        Using form = AnaPencereAc()
            Dim id = FisKaydet(form)
            ' Removing one of the drill's two serial rows leaves one serial for a quantity of 2.
            Calistir("DELETE FROM DEPOSERILOT WHERE SLTRANSREF=3")
            form.TabFormControl1.SelectedPage = form.TabFormPage2
            ' ONAY is 3 right after saving, and the tab caption counts the pending slips.
            Assert.Equal("Onay Bekleyenler (1)", form.TabFormPage2.Text)
            Assert.Equal({id, "3", "000, MERKEZ AMBAR", "002, ANKARA AMBAR", "ERR"},
                         {"ID", "ONAY", "CAMBAR", "GAMBAR", "ERR"}.Select(Function(a) form.GridView2.GetRowCellValue(0, a).ToString()))
            Tikla(form.GridView2, 0, MouseButtons.Left)
            Assert.Equal(3, form.GridView3.DataRowCount)
            ' Only the M004 line carries the mismatch text, with TRACKTYPE 2-0 where the complete
            ' drill line in the next tests shows 2-1.
            Assert.Equal({"M001 0 ", "M003 1-1 ", "M004 2-0 Tranfer Miktarı İle Serilot Miktarı Uyuşmuyor."},
                         Enumerable.Range(0, 3).Select(Function(i) String.Join(" ", {"CODE", "TRACKTYPE", "ERR"}.Select(Function(a) form.GridView3.GetRowCellValue(i, a)))))
            ' A slip with an error is painted red in the pending list.
            Assert.Equal(Color.Red, Renkler(form.GridView2)(0))

            ' With TLCIKGY -1_2- and TLGIRGY -1_3-, SUBE sees no pending slip after a refresh;
            ' once TLGIRGY is changed to -1_2-, the slip is listed again.
            Calistir("INSERT INTO DEPOUSER (KUL, SIFRE, YETKI, AYETKI, CISAMB, GISAMB, TLCIKGY, TLGIRGY, TLCIKOY, TLGIROY) VALUES ('SUBE', '1', '_2_', '', '', '', '-1_2-', '-1_3-', '', '')")
            girisyapankullanici = "SUBE"
            form.SimpleButton10.PerformClick()
            Assert.Equal("Onay Bekleyenler (0)", form.TabFormPage2.Text)
            Calistir("UPDATE DEPOUSER SET TLGIRGY='-1_2-' WHERE KUL='SUBE'")
            form.SimpleButton10.PerformClick()
            Assert.Equal(1, form.GridView2.DataRowCount)
            ' ADMIN is restored for the rest of the test.
            girisyapankullanici = "ADMIN"
        End Using
    End Sub

    <Fact>
    Public Sub SatirinSeriLotlariFisinAmbarindanGirilir()
        Using form = AnaPencereAc()
            FisKaydet(form)
            Calistir("DELETE FROM DEPOSERILOT WHERE SLTRANSREF=3")
            form.TabFormControl1.SelectedPage = form.TabFormPage2
            Tikla(form.GridView2, 0, MouseButtons.Left)
            form.GridView3.FocusedRowHandle = 2
            serilot_place = ""
            Tikla(form.GridView3, 2, MouseButtons.Right)
            Dim bilgi As String = Nothing
            ' The timer drives Serilotform while the menu command runs: it reads the info label
            ' once, focuses the second row, then presses SimpleButton1 and SimpleButton3.
            Dim zamanlayici As New Timer With {.Interval = 100}
            AddHandler zamanlayici.Tick, Sub()
                                             Dim f = Application.OpenForms.OfType(Of Serilotform).FirstOrDefault()
                                             ' bilgi also acts as a done flag, so the form is
                                             ' handled only once.
                                             If f Is Nothing OrElse Not f.Visible OrElse bilgi IsNot Nothing Then Return
                                             bilgi = f.bilgi.Text
                                             f.GridView1.FocusedRowHandle = 1
                                             f.SimpleButton1.PerformClick()
                                             f.SimpleButton3.PerformClick()
                                         End Sub
            zamanlayici.Start()
            ' The command is wrapped so that any message box is answered OK; none is expected.
            Assert.Empty(Cevapla(DialogResult.OK, Sub() form.BarButtonItem3.PerformClick()))
            zamanlayici.Dispose()
            ' The label names the line, the exit warehouse, the line quantity 2 and the one serial
            ' already entered.
            Assert.Equal("M004 AKULU MATKAP   Ambar: 000, MERKEZ AMBAR   Miktar: 2   Girilen: 1", bilgi)
            ' Two serial rows now exist, so the chosen serial filled the gap, and a refresh then
            ' clears the line's error.
            Assert.Equal({"SN-M004-0001", "SN-M004-0002"}, sql.Oku(rst, "SELECT SERILOT FROM DEPOSERILOT WHERE TIP=2 ORDER BY SERILOT").Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString()))
            form.SimpleButton10.PerformClick()
            Assert.Equal("", form.GridView2.GetRowCellValue(0, "ERR"))
        End Using
    End Sub

    <Fact>
    Public Sub OnayAdimlariVeritabanindaVeListedeIlerler()
        Using form = AnaPencereAc()
            Dim id = FisKaydet(form)
            form.TabFormControl1.SelectedPage = form.TabFormPage2
            form.GridView2.FocusedRowHandle = 0
            Assert.True(form.SimpleButton8.Enabled)
            Assert.True(form.SimpleButton9.Enabled)
            ' Answering No leaves ONAY at 3.
            Assert.Equal({"Çıkış Onayı Verilecek. Devam Etmek İstediğinize Eminmisiniz?"}, Cevapla(DialogResult.No, Sub() form.SimpleButton8.PerformClick()))
            Assert.Equal("3", FisSatiri(id)("ONAY").ToString())
            ' Yes on exit approval moves ONAY from 3 to 2, both in the database and in the grid.
            Cevapla(DialogResult.Yes, Sub() form.SimpleButton8.PerformClick())
            Assert.Equal("2", FisSatiri(id)("ONAY").ToString())
            Assert.Equal("2", form.GridView2.GetRowCellValue(0, "ONAY"))
            ' A second exit approval shows no question and changes nothing.
            Assert.Empty(Cevapla(DialogResult.Yes, Sub() form.SimpleButton8.PerformClick()))
            Assert.Equal("2", FisSatiri(id)("ONAY").ToString())
            form.SimpleButton10.PerformClick()
            Tikla(form.GridView2, 0, MouseButtons.Left)
            ' After a refresh and a row click the exit button is disabled, while the entry button
            ' stays enabled.
            Assert.False(form.SimpleButton8.Enabled)
            Assert.True(form.SimpleButton9.Enabled)
            ' No control service runs in this test, so entry approval reports the missing
            ' connection but still sets ONAY to 4.
            Assert.Equal({"Giriş Onayı Verilecek. Devam Etmek İstediğinize Eminmisiniz?", "Kontrol servisine bağlantı yok."}, Cevapla(DialogResult.Yes, Sub() form.SimpleButton9.PerformClick()))
            Assert.Equal("4", FisSatiri(id)("ONAY").ToString())
        End Using
    End Sub

    <Fact>
    Public Sub SeriLotStoguHerSeriLotIcinBirKezDusulur()
        Using form = AnaPencereAc()
            ' The paint quantity 30 is also written to its lot row, so the lot and the line agree.
            Dim id = FisKaydet(form, boyaMiktari:=30)
            ' Rows 1 and 2 are the paint and drill lines, rendered as CODE, TRACKTYPE and ERR.
            Dim satirlar = Function(view As DevExpress.XtraGrid.Views.Grid.GridView) Enumerable.Range(1, 2).Select(Function(i) String.Join(" ", {"CODE", "TRACKTYPE", "ERR"}.Select(Function(a) view.GetRowCellValue(i, a))))
            form.TabFormControl1.SelectedPage = form.TabFormPage2
            Tikla(form.GridView2, 0, MouseButtons.Left)
            Assert.Equal({"M003 1-1 ", "M004 2-1 "}, satirlar(form.GridView3))
            ' With ONAY set to 4 the slip is listed on the transfer page, where the same lines
            ' show the same state.
            Calistir("UPDATE DEPOTRANSFIS SET ONAY=4 WHERE ID=@p0", id)
            form.TabFormControl1.SelectedPage = form.TabFormPage3
            form.SimpleButton12.PerformClick()
            Tikla(form.GridView5, 0, MouseButtons.Left)
            Assert.Equal({"M003 1-1 ", "M004 2-1 "}, satirlar(form.GridView4))

            ' Another pending row holds the drill's first serial, so that serial is short.
            Calistir("INSERT INTO DEPOSERILOT (DTRANSREF, SLTRANSREF, SLREF, SERILOT, TIP, MIKTAR, OUTLFISREF, INLFISREF, PLACE) VALUES (0, 2, 3, 'SN-M004-0001', 2, 1, '0', '0', '1')")
            ' After that row is added, the drill line shows 2-0 on the transfer page and, once
            ' ONAY is back to 3, also on the pending list.
            form.SimpleButton12.PerformClick()
            Tikla(form.GridView5, 0, MouseButtons.Left)
            Assert.Equal("2-0", form.GridView4.GetRowCellValue(2, "TRACKTYPE"))
            Calistir("UPDATE DEPOTRANSFIS SET ONAY=3 WHERE ID=@p0", id)
            form.TabFormControl1.SelectedPage = form.TabFormPage2
            form.SimpleButton10.PerformClick()
            Tikla(form.GridView2, 0, MouseButtons.Left)
            Assert.Equal("2-0", form.GridView3.GetRowCellValue(2, "TRACKTYPE"))
        End Using
    End Sub

    <Fact>
    Public Sub ObjeIleIslenirGeriAlinir()
        ' With objcek 1, posting writes an XML file into the service's data folder; the tests with
        ' 0 write ERP tables instead.
        Dim onceki = Ayarla("1")
        Try
            ' Using disposes both the form and the service copy, and Finally restores the settings
            ' file even if an assertion fails.
            Using form = AnaPencereAc(), program = ServisBaslat(form)
                Dim id = FisKaydet(form)
                IkiLot()
                ' Both approvals finish without any message, leaving ONAY at 5.
                Assert.Empty(IkiOnay(form))
                Dim fis = FisSatiri(id)
                Assert.Equal("5", fis("ONAY").ToString())
                Assert.Equal("5", form.GridView2.GetRowCellValue(0, "ONAY"))
                ' The file is named after the slip's LFREF with a .1.xml suffix.
                Dim xmlDosya = Path.Combine(program.Klasor, "RstConServis", "data", fis("LFREF").ToString() & ".1.xml")
                Dim xml = XDocument.Parse(File.ReadAllText(xmlDosya))
                Dim slip = xml.Root.Element("SLIP")
                Assert.Equal({"25", "0", "2"}, {"TYPE", "SOURCE_WH", "DEST_WH"}.Select(Function(a) slip.Element(a).Value))
                ' Each line carries its full quantity; the split paint lot appears as two entries
                ' of 3 and 1, and each drill serial as one entry of 1.
                Assert.Equal({"M001 2", "M003 4", "M004 2"}, slip.Descendants("TRANSACTION").Select(Function(t) t.Element("ITEM_CODE").Value & " " & t.Element("QUANTITY").Value))
                Assert.Equal({"LOT-2026-001 3 3", "LOT-2026-002 1 1", "SN-M004-0001 1 1", "SN-M004-0002 1 1"}, slip.Descendants("SERIAL_LOT_TRN").Select(Function(t) String.Join(" ", {"SL_CODE", "QUANTITY", "MU_QUANTITY"}.Select(Function(a) t.Element(a).Value))))

                ' The take-back command sits on the context menu of the pending list's row.
                Tikla(form.GridView2, 0, MouseButtons.Right)
                Assert.True(form.fisgerialmenu.Enabled)
                Assert.Empty(Cevapla(DialogResult.OK, Sub() form.fisgerialmenu.PerformClick()))
                fis = FisSatiri(id)
                ' Taking the slip back returns ONAY to 4, sets LFREF to 0 and deletes the XML
                ' file.
                Assert.Equal({"4", "0"}, {fis("ONAY").ToString(), fis("LFREF").ToString()})
                Assert.False(File.Exists(xmlDosya))
            End Using
        Finally
            GeriKoy(onceki)
        End Try
    End Sub

    <Fact>
    Public Sub YalnizSeriliFisObjeIleIslenir()
        Dim onceki = Ayarla("1")
        Try
            Using form = AnaPencereAc(), program = ServisBaslat(form)
                ' Only the drill line with its two serials is saved.
                Dim id = FisKaydet(form, True)
                Assert.Empty(IkiOnay(form))
                Assert.Equal("5", FisSatiri(id)("ONAY").ToString())
            End Using
        Finally
            GeriKoy(onceki)
        End Try
    End Sub

    <Fact>
    Public Sub LotlariYetmeyenFisReddedilirOnay4Kalir()
        Dim onceki = Ayarla("1")
        Try
            Using form = AnaPencereAc(), program = ServisBaslat(form)
                Dim id = FisKaydet(form)
                ' The paint lot now covers only 3 of the line's 4, so approval stops with the
                ' shortage message and ONAY stays 4.
                Calistir("UPDATE DEPOSERILOT SET MIKTAR=3 WHERE SLTRANSREF=1")
                Assert.Equal({"Seri/Lot numaralarında eksikler var. İşlem Durduruldu."}, IkiOnay(form))
                Assert.Equal("4", FisSatiri(id)("ONAY").ToString())
                Tikla(form.GridView2, 0, MouseButtons.Right)
                Assert.True(form.fisislemenu.Enabled)
                ' Retrying through fisislemenu repeats the same check, and no XML file is written.
                Assert.Equal({"Seri/Lot numaralarında eksikler var. İşlem Durduruldu."}, Cevapla(DialogResult.OK, Sub() form.fisislemenu.PerformClick()))
                Assert.Empty(Directory.GetFiles(Path.Combine(program.Klasor, "RstConServis", "data"), "*.xml"))
                ' With objcek switched to 0 and the TRACKTYPE 1 lines set to quantity 0, the
                ' zero-quantity check stops the posting instead, with a message beginning "1: ".
                WriteINI("controlserver", "objcek", "0", ini)
                Calistir("UPDATE DEPOTRANS SET MIKTAR=0 WHERE TRACKTYPE=1")
                Assert.Equal({"1: Miktarı sıfır olan satırlar var. İşlem Durduruldu."}, Cevapla(DialogResult.OK, Sub() form.fisislemenu.PerformClick()))
                Assert.Equal("4", FisSatiri(id)("ONAY").ToString())
            End Using
        Finally
            GeriKoy(onceki)
        End Try
    End Sub

    <Fact>
    Public Sub DogrudanErpTablolarinaIslenir()
        Dim onceki = Ayarla("0")
        Try
            Using form = AnaPencereAc(), program = ServisBaslat(form)
                Dim id = FisKaydet(form)
                Dim fisno = FisSatiri(id)("FISNO").ToString()
                ' Setting item ref 1 to 2.5 shows that a fractional amount reaches the ERP lines.
                Calistir("UPDATE DEPOTRANS SET MIKTAR=2.5 WHERE ITEMREF=1")
                IkiLot()
                Assert.Empty(IkiOnay(form))
                Dim fis = FisSatiri(id)
                ' Direct posting leaves LFREF at -1 and writes exactly one STFICHE under the
                ' slip's FISNO.
                Assert.Equal({"5", "-1"}, {fis("ONAY").ToString(), fis("LFREF").ToString()})
                Dim st = sql.Oku("LOGODB", "SELECT * FROM LG_001_01_STFICHE WHERE FICHENO='" & fisno & "'").Rows.Cast(Of DataRow).Single()
                Assert.Equal({"3", "25", "0", "2"}, {"GRPCODE", "TRCODE", "SOURCEINDEX", "DESTINDEX"}.Select(Function(a) st(a).ToString()))
                Dim satirlar = sql.Oku("LOGODB", "SELECT * FROM LG_001_01_STLINE WHERE STFICHEREF=" & st("LOGICALREF").ToString() & " ORDER BY LOGICALREF")
                ' Each item gives two STLINE rows, one with IOCODE 3 and source index 0 and one
                ' with IOCODE 2 and source index 2. The amounts are joined as text, so 2.5 reads
                ' 2,5.
                Assert.Equal({"1 3 0 2,5", "1 2 2 2,5", "3 3 0 4", "3 2 2 4", "4 3 0 2", "4 2 2 2"},
                             satirlar.Rows.Cast(Of DataRow).Select(Function(r) String.Join(" ", r("STOCKREF"), r("IOCODE"), r("SOURCEINDEX"), r("AMOUNT"))))
                Dim sl = sql.Oku("LOGODB", "SELECT * FROM LG_001_01_SLTRANS WHERE STFICHEREF=" & st("LOGICALREF").ToString() & " ORDER BY LOGICALREF")
                ' Each lot or serial gives an out row with REMAMOUNT 0 and an in row whose
                ' REMAMOUNT equals its amount; the split lot appears as 3 and 1.
                Assert.Equal({"1 3 0 3 3 0", "1 2 2 3 3 3", "2 3 0 1 1 0", "2 2 2 1 1 1", "3 3 0 1 1 0", "3 2 2 1 1 1", "4 3 0 1 1 0", "4 2 2 1 1 1"},
                             sl.Rows.Cast(Of DataRow).Select(Function(r) String.Join(" ", r("SLREF"), r("IOCODE"), r("INVENNO"), r("AMOUNT"), r("INSLAMOUNT"), r("REMAMOUNT"))))
                ' After posting, every serial or lot row has OUTLFISREF 1.
                Assert.All(sql.Oku(rst, "SELECT OUTLFISREF FROM DEPOSERILOT").Rows.Cast(Of DataRow), Sub(r) Assert.Equal("1", r(0).ToString()))
            End Using
        Finally
            GeriKoy(onceki)
        End Try
    End Sub

    <Fact>
    Public Sub DogrudanIslemeYarimKalirsaErpteFisKalmaz()
        Dim onceki = Ayarla("0")
        Try
            Using form = AnaPencereAc(), program = ServisBaslat(form)
                Dim id = FisKaydet(form)
                Dim fisler = "SELECT * FROM LG_001_01_STFICHE WHERE FICHENO='" & FisSatiri(id)("FISNO").ToString() & "'"
                ' Renaming STLINE makes posting fail partway, and the table is renamed back in
                ' Finally so later tests still find it.
                sql.Oku("LOGODB", "ALTER TABLE LG_001_01_STLINE RENAME TO STLINE_YOK")
                Try
                    ' The single message after the two questions starts with "7: ".
                    Assert.StartsWith("7: ", IkiOnay(form).Single())
                Finally
                    sql.Oku("LOGODB", "ALTER TABLE STLINE_YOK RENAME TO LG_001_01_STLINE")
                End Try
                Assert.Equal("4", FisSatiri(id)("ONAY").ToString())
                ' No STFICHE remains under the slip's number, so the partly written header was not
                ' kept.
                Assert.Empty(sql.Oku("LOGODB", fisler).Rows)
                ' With the table restored, fisislemenu posts the same slip, giving ONAY 5 and
                ' exactly one STFICHE.
                Assert.Empty(Cevapla(DialogResult.OK, Sub() form.fisislemenu.PerformClick()))
                Assert.Equal("5", FisSatiri(id)("ONAY").ToString())
                Assert.Single(sql.Oku("LOGODB", fisler).Rows)
            End Using
        Finally
            GeriKoy(onceki)
        End Try
    End Sub

    <Fact>
    Public Sub TransferListesiIslenenFisleriGosterir()
        Dim onceki = Ayarla("0")
        Try
            Using form = AnaPencereAc(), program = ServisBaslat(form)
                FisKaydet(form)
                FisKaydet(form)
                form.TabFormControl1.SelectedPage = form.TabFormPage3
                ' Slips that are saved but not approved do not appear in the transfer list.
                Assert.Equal(0, form.GridView5.DataRowCount)
                IkiOnay(form)
                Dim id = form.GridView2.GetRowCellValue(0, "ID").ToString()
                ' Removing a drill serial after posting makes the posted slip show the mismatch on
                ' the transfer list, where its row is painted red.
                Calistir("DELETE FROM DEPOSERILOT WHERE SLTRANSREF=3")
                form.TabFormControl1.SelectedPage = form.TabFormPage3
                form.SimpleButton12.PerformClick()
                ' Only the approved slip of the two is listed.
                Assert.Equal(1, form.GridView5.DataRowCount)
                Assert.Equal({id, "5", "Tranfer Miktarı İle Serilot Miktarı Uyuşmuyor."}, {"ID", "ONAY", "ERR"}.Select(Function(a) form.GridView5.GetRowCellValue(0, a).ToString()))
                Tikla(form.GridView5, 0, MouseButtons.Left)
                Assert.Equal({"M001", "M003", "M004"}, Enumerable.Range(0, form.GridView4.DataRowCount).Select(Function(i) form.GridView4.GetRowCellValue(i, "CODE").ToString()))
                Assert.Equal(Color.Red, Renkler(form.GridView5)(0))
            End Using
        Finally
            GeriKoy(onceki)
        End Try
    End Sub
End Class
