Imports System.Data.SqlClient

''' <summary>The transfer tab of the main window: lines by barcode and picker, grid editing, deleting, saving the slip.</summary>
Public Class TransferTests
    Implements IClassFixture(Of SqlSunucu)
    Private ReadOnly sql As SqlSunucu
    ''' <summary>
    ''' xUnit creates a new instance for each test, so every test gets a fresh database name.
    ''' </summary>
    Private ReadOnly rst As String = "RST" & Guid.NewGuid.ToString("N").Substring(0, 8).ToUpperInvariant()
    ''' <summary>
    ''' Cevap Yes answers every confirmation the form asks while a test runs.
    ''' </summary>
    Private ReadOnly mesajlar As New MesajKutulari With {.Cevap = DialogResult.Yes}

    Public Sub New(sql As SqlSunucu)
        Me.sql = sql
        sql.UretimAyarla(rst)
        mesajlar.Calistir(Sub() SqlBaglan())
        sesref = Guid.NewGuid.ToString()
        girisyapankullanici = "DEPO"
        ' The DEPO user gets YETKI '_2_', which makes saved slips start with ONAY 1. CISAMB and
        ' GISAMB supply the exit and entry warehouses that the saved slip records.
        Calistir("INSERT INTO DEPOUSER (KUL, SIFRE, YETKI, AYETKI, CISAMB, GISAMB, TLCIKGY, TLGIRGY, TLCIKOY, TLGIROY) VALUES ('DEPO', '1', '_2_', '-0_0-0_1-', '000, MERKEZ_000, MERKEZ AMBAR', '000, MERKEZ_001, SEVKIYAT AMBARI', '-0_0-', '', '', '')")
    End Sub

    Private Sub Calistir(sorgu As String)
        ' The command runs on rcon, the program's own connection, so the form sees the change at
        ' once.
        Dim komut As New SqlCommand(sorgu, rcon)
        komut.ExecuteNonQuery()
    End Sub

    Private Function Oku(sorgu As String) As DataTable
        Return sql.Oku(rst, sorgu)
    End Function

    Private Sub Duzenle(form As DepoForm, satir As Integer, alan As String, deger As Object)
        form.GridView1.FocusedRowHandle = satir
        form.GridView1.FocusedColumn = form.GridView1.Columns(alan)
        form.GridView1.ShowEditor()
        ' A read-only cell opens no editor and the method returns without changing anything. The
        ' tracked-line test relies on this.
        If form.GridView1.ActiveEditor Is Nothing Then Exit Sub
        form.GridView1.ActiveEditor.EditValue = deger
        ' Closing the editor posts the value to the row, and the form writes it through to
        ' DEPOTRANS.
        form.GridView1.CloseEditor()
    End Sub

    <Fact>
    Public Sub SatirlarEklenirDuzenlenirVeFisKaydedilir()
        Using form As New DepoForm
            form.Show()
            form.bartex.Text = "8691234500019"
            form.stokekle(1)
            ' An all-zero barcode and an empty barcode add nothing, so one row remains.
            form.bartex.Text = "0000000000000"
            form.stokekle(1)
            form.bartex.Text = ""
            form.stokekle(1)
            Assert.Equal(1, form.GridView1.RowCount)
            malzemesecimref = "3"
            form.stokekle(2)
            ' The tracked line shows "1-0". After one lot row is added and the grid reloaded, it
            ' shows "1-1", as checked below.
            Assert.Equal({"0", "1-0"}, {form.GridView1.GetRowCellValue(0, "TRACKTYPE"), form.GridView1.GetRowCellValue(1, "TRACKTYPE")})
            ' Lines are stored at once with FISREF 0 until a slip is saved.
            Dim satirlar = Oku("SELECT * FROM DEPOTRANS WHERE FISREF=0 ORDER BY ID")
            Assert.Equal({"M001", "ADET", "1"}, {satirlar.Rows(0)("CODE"), satirlar.Rows(0)("BIRIM"), satirlar.Rows(0)("MIKTAR").ToString()})

            Duzenle(form, 0, "MIKTAR", 4)
            Duzenle(form, 0, "BIRIM", "2")
            ' Row 1 is tracked, so its quantity stays 1 despite the edit to 9. Unit "2" turns row
            ' 0 into KOLI with BIRIMREF 2.
            Duzenle(form, 1, "MIKTAR", 9)
            satirlar = Oku("SELECT * FROM DEPOTRANS WHERE FISREF=0 ORDER BY ID")
            Assert.Equal({"4", "KOLI", "2", "1"}, {satirlar.Rows(0)("MIKTAR").ToString(), satirlar.Rows(0)("BIRIM"), satirlar.Rows(0)("BIRIMREF").ToString(), satirlar.Rows(1)("MIKTAR").ToString()})

            mesajlar.Calistir(Sub() form.kaydet())
            ' Saving is refused while a tracked line has no lot rows.
            Assert.Equal("Seri/Lot Numaralarında Hata Var.", mesajlar.Mesajlar.Last())
            Calistir("INSERT INTO DEPOSERILOT (DTRANSREF, SLTRANSREF, SLREF, SERILOT, TIP, MIKTAR, PLACE) VALUES (" & satirlar.Rows(1)("ID").ToString() & ", 1, 1, 'LOT-2026-001', 1, 1, 1)")
            form.yukle()
            Assert.Equal("1-1", form.GridView1.GetRowCellValue(1, "TRACKTYPE"))

            form.crkod.Text = "S001"
            form.ack.Text = "Deneme"
            mesajlar.Calistir(Sub() form.kaydet())
            Dim fis = Oku("SELECT * FROM DEPOTRANSFIS")
            Assert.Single(fis.Rows)
            ' The saved slip gets an "AT" number and ONAY 1. Both lines move to the slip's ID, the
            ' grid empties, and the pending tab shows a count of 1.
            Assert.StartsWith("AT", fis.Rows(0)("FISNO").ToString())
            Assert.Equal({"000, MERKEZ AMBAR", "001, SEVKIYAT AMBARI", "S001", "Deneme", "1"}, {fis.Rows(0)("CAMBAR"), fis.Rows(0)("GAMBAR"), fis.Rows(0)("CRKOD"), fis.Rows(0)("ACK"), fis.Rows(0)("ONAY").ToString()})
            Assert.Equal(2, Oku("SELECT * FROM DEPOTRANS WHERE FISREF=" & fis.Rows(0)("ID").ToString()).Rows.Count)
            Assert.Equal(0, form.GridView1.RowCount)
            Assert.Equal("Onay Bekleyenler (1)", form.TabFormPage2.Text)
        End Using
    End Sub

    ''' <summary>Presses a button of a customer field; the picker it opens chooses the customer with the given code.</summary>
    Private Shared Sub CariDugmesi(alan As DevExpress.XtraEditors.ButtonEdit, dugme As Integer, Optional kod As String = Nothing)
        ' FormdaCalis handles the picker that the button click opens. The handler focuses the row
        ' whose CODE equals kod and confirms it.
        FormdaCalis(Of cariform)(Sub(f)
                                     f.GridView1.FocusedRowHandle = Enumerable.Range(0, f.GridView1.RowCount).First(Function(i) f.GridView1.GetRowCellValue(i, "CODE").ToString() = kod)
                                     f.SimpleButton1.PerformClick()
                                 End Sub,
                                 Sub() alan.Controls.Cast(Of Control).SelectMany(Function(c) c.Controls.Cast(Of Control)).OfType(Of Button).First(Function(b) DirectCast(b.Tag, DevExpress.XtraEditors.Controls.EditorButton).Index = dugme).PerformClick())
    End Sub

    <Fact>
    Public Sub UnvandanSecilenCarininReferansiKaydedilir()
        Using form As New DepoForm
            form.Show()
            malzemesecimref = "1"
            form.stokekle(2)
            CariDugmesi(form.crkod, 0, "S001")
            CariDugmesi(form.unvan, 1)
            ' The last choice, C001 picked through the name field, is what the slip saves as code
            ' and reference.
            CariDugmesi(form.unvan, 0, "C001")
            mesajlar.Calistir(Sub() form.kaydet())
            Dim fis = Oku("SELECT CRKOD, CARIREF FROM DEPOTRANSFIS").Rows(0)
            Assert.Equal({"C001", "1"}, {fis("CRKOD").ToString(), fis("CARIREF").ToString()})
        End Using
    End Sub

    <Fact>
    Public Sub KaydetEksikVeHataliSatirlariReddeder()
        Using form As New DepoForm
            form.Show()
            malzemesecimref = "1"
            form.stokekle(2)
            Duzenle(form, 0, "MIKTAR", 0)
            mesajlar.Calistir(Sub() form.kaydet())
            Assert.Equal("Miktarı Hatalı Satırlar Var.", mesajlar.Mesajlar.Last())
            ' The quantity is still 0 here, yet the entry warehouse message comes first. Likewise
            ' a missing exit workplace is reported before both, so each check runs before the one
            ' set up earlier.
            form.girisambar.SelectedIndex = -1
            mesajlar.Calistir(Sub() form.kaydet())
            Assert.Equal("Giriş Ambar yok.!", mesajlar.Mesajlar.Last())
            form.cikisisyr.SelectedIndex = -1
            mesajlar.Calistir(Sub() form.kaydet())
            Assert.Equal("Çıkış işyeri yok.!", mesajlar.Mesajlar.Last())
            Assert.Equal(0, Oku("SELECT * FROM DEPOTRANSFIS").Rows.Count)
        End Using
    End Sub

    <Fact>
    Public Sub OnayDurumuYetkidenGelir()
        Using form As New DepoForm
            form.Show()
            ' Each pair is a YETKI value and the ONAY the newest slip should get: "" gives 0,
            ' "_2_" 1, "_3_" 2, "_2_3_" 3. The permission is read again at every save.
            For Each durum In {({"", "0"}), ({"_2_", "1"}), ({"_3_", "2"}), ({"_2_3_", "3"})}
                Calistir("UPDATE DEPOUSER SET YETKI='" & durum(0) & "' WHERE KUL='DEPO'")
                mesajlar.Calistir(Sub() form.kaydet())
                Assert.Equal(durum(1), Oku("SELECT TOP 1 ONAY FROM DEPOTRANSFIS ORDER BY ID DESC").Rows(0)(0).ToString())
            Next
        End Using
    End Sub

    <Fact>
    Public Sub IzlenenSatirinMiktariDegismezSilmeSeriLotlariylaSiler()
        Using form As New DepoForm
            form.Show()
            For Each ref In {"1", "4", "5"}
                malzemesecimref = ref
                form.stokekle(2)
            Next
            ' Row 1 holds item ref 4, a tracked line, so the edit to 7 leaves MIKTAR at 1.
            Duzenle(form, 1, "MIKTAR", 7)
            Assert.Equal("1", Oku("SELECT MIKTAR FROM DEPOTRANS WHERE ITEMREF=4").Rows(0)(0).ToString())
            Dim id = form.GridView1.GetRowCellValue(1, "ID").ToString()
            Calistir("INSERT INTO DEPOSERILOT (DTRANSREF, SLTRANSREF, SLREF, SERILOT, TIP, MIKTAR, PLACE) VALUES (" & id & ", 2, 3, 'SN-M004-0001', 2, 1, 1)")
            form.GridView1.FocusedRowHandle = 1
            ' Deleting the focused line also removes its serial row and leaves the other two
            ' lines. SimpleButton4 then deletes every remaining line.
            mesajlar.Calistir(Sub() form.SimpleButton3.PerformClick())
            Assert.Equal(2, form.GridView1.RowCount)
            Assert.Equal(0, Oku("SELECT * FROM DEPOSERILOT").Rows.Count)
            Assert.Equal(2, Oku("SELECT * FROM DEPOTRANS").Rows.Count)
            mesajlar.Calistir(Sub() form.SimpleButton4.PerformClick())
            Assert.Equal(0, form.GridView1.RowCount)
            Assert.Equal(0, Oku("SELECT * FROM DEPOTRANS").Rows.Count)
        End Using
    End Sub
End Class
