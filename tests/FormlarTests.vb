Imports System.Data.SqlClient

''' <summary>The pickers, the serial/lot form, users and rights, and the goods-receipt form.</summary>
Public Class FormlarTests
    Implements IClassFixture(Of SqlSunucu)
    ''' <summary>
    ''' The shared fixture; the tests read database tables back through its Oku method.
    ''' </summary>
    Private ReadOnly sql As SqlSunucu
    ''' <summary>
    ''' The name prepared for this test's instance, passed to sql.Oku when rows are read back.
    ''' </summary>
    Private rst As String

    ''' <summary>
    ''' Before every test: a fresh name and connection, the firm and period table prefixes LG_001
    ''' and LG_001_01, a new session reference, and ADMIN as the logged-in user.
    ''' </summary>
    Public Sub New(sql As SqlSunucu)
        Me.sql = sql
        rst = "RST" & Guid.NewGuid.ToString("N").Substring(0, 8).ToUpperInvariant()
        sql.UretimAyarla(rst)
        Dim mesajlar As New MesajKutulari
        mesajlar.Calistir(Sub() SqlBaglan())
        sorgufirmalı = "LG_001"
        sorgufirmalıdonemlı = "LG_001_01"
        sesref = Guid.NewGuid.ToString()
        girisyapankullanici = "ADMIN"
    End Sub

    ''' <summary>
    ''' Inserts a DEPOTRANS line for the current sesref with unit ADET and tracking type 0, then
    ''' returns its new ID. SCOPE_IDENTITY in the same batch supplies the ID, which the tests pass
    ''' on as serilot_depotransref.
    ''' </summary>
    Private Function Satir(itemref As Integer, miktar As Double) As String
        Dim komut As New SqlCommand("INSERT INTO DEPOTRANS (SESREF, ITEMREF, CODE, NAME, BIRIM, BIRIMREF, BSETREF, MIKTAR, TRACKTYPE) VALUES (@sesref, @itemref, '', '', 'ADET', 1, 1, @miktar, 0); SELECT SCOPE_IDENTITY() AS ID", rcon)
        komut.Parameters.AddWithValue("@sesref", sesref)
        komut.Parameters.AddWithValue("@itemref", itemref)
        komut.Parameters.AddWithValue("@miktar", miktar)
        Return komut.ExecuteScalar().ToString()
    End Function

    <Fact>
    Public Sub MalzemeSecilirVeVazgecilir()
        Using form As New malzemeform
            form.Show()
            ' Filtering on "boya" leaves a single material row, which SimpleButton1 then picks.
            form.ara.Text = "boya"
            Assert.Equal(1, form.GridView1.RowCount)
            form.SimpleButton1.PerformClick()
        End Using
        ' The picker hands its choice back only through these shared variables, which are read
        ' after the window closes.
        Assert.Equal({"3", "M003", "IC CEPHE BOYASI 2,5 LT", "1"}, {malzemesecimref, malzemesecimkod, malzemesecimaciklama, malzemesecimbirimset})
        Using form As New malzemeform
            form.Show()
            ' With no filter all five materials are listed. SimpleButton2 cancels and clears the
            ' chosen reference to "".
            Assert.Equal(5, form.GridView1.RowCount)
            form.SimpleButton2.PerformClick()
        End Using
        Assert.Equal("", malzemesecimref)
    End Sub

    <Fact>
    Public Sub CariSecilirVeVazgecilir()
        Using form As New cariform
            form.Show()
            form.ara.Text = "TEDARIK"
            ' Picking after the "TEDARIK" filter fills the shared customer code, title and
            ' reference.
            form.SimpleButton1.PerformClick()
        End Using
        Assert.Equal({"S001", "ORNEK TEDARIK A.S.", "2"}, {carikodu, cariunvani, carirefi})
        Using form As New cariform
            form.Show()
            form.SimpleButton2.PerformClick()
        End Using
        Assert.Equal("", carikodu)
    End Sub

    <Fact>
    Public Sub SiparisSecilirVeVazgecilir()
        Using form As New alimsiparis
            form.Show()
            ' The first order row belongs to the supplier. SimpleButton1 picks it and sets
            ' alimsiparisref to "1".
            Assert.Equal("ORNEK TEDARIK A.S.", form.GridView1.GetRowCellValue(0, "UNVAN"))
            form.SimpleButton1.PerformClick()
        End Using
        Assert.Equal("1", alimsiparisref)
        Using form As New alimsiparis
            form.Show()
            form.SimpleButton2.PerformClick()
        End Using
        Assert.Equal("", alimsiparisref)
    End Sub

    <Fact>
    Public Sub AktarimdaAmbardakiSeriLotlardanAlinir()
        ' lot is a line for item 3 with quantity 5; seri is a line for item 4 with quantity 2.
        ' Each variable holds the new DEPOTRANS ID as text.
        Dim lot = Satir(3, 5)
        Dim seri = Satir(4, 2)
        serilot_ambarno = "000, MERKEZ AMBAR"
        serilot_place = "1"
        Dim mesajlar As New MesajKutulari
        ' Tracking type "1" puts the form in lot mode for item 3 against the lot line, taking
        ' stock from warehouse "000, MERKEZ AMBAR" with place "1".
        serilot_depotransref = lot : serilot_tracktype = "1" : serilot_itemref = "3"
        Using form As New Serilotform
            mesajlar.Calistir(Sub()
                                  form.Show()
                                  Assert.Equal("LOT-2026-001", form.GridView1.GetRowCellValue(0, "SERILOT"))
                                  ' 6 is more than the 5 needed, so it is refused with a message.
                                  ' 3 and then 2 are accepted and fill the line exactly.
                                  form.miktar.Text = "6"
                                  form.SimpleButton1.PerformClick()
                                  form.miktar.Text = "3"
                                  form.SimpleButton1.PerformClick()
                                  form.miktar.Text = "2"
                                  form.SimpleButton1.PerformClick()
                              End Sub)
            ' The first lot row shows 45 remaining after the two accepted entries.
            Assert.Equal(45.0, CDbl(form.GridView1.GetRowCellValue(0, "KALAN")))
        End Using
        Assert.Equal({"Girilen Miktar Kalan Miktardan Fazla Olamaz."}, mesajlar.Mesajlar)
        ' The query is built from the ID that Satir returned, which is always a number here.
        Dim lotlar = sql.Oku(rst, "SELECT * FROM DEPOSERILOT WHERE DTRANSREF=" & lot)
        ' Each accepted entry is stored as its own DEPOSERILOT row, in entry order: 3, then 2.
        Assert.Equal({3.0, 2.0}, lotlar.Rows.Cast(Of DataRow).Select(Function(r) CDbl(r("MIKTAR"))))
        Assert.All(lotlar.Rows.Cast(Of DataRow), Sub(r)
                                                      ' Both rows point to the same stock lot LOT-2026-001
                                                      ' with TIP 1 and place 1. No out or in slip is
                                                      ' linked yet.
                                                      Assert.Equal({"1", "1", "LOT-2026-001", "1", "1", "0", "0"}, {r("SLTRANSREF").ToString, r("SLREF").ToString, r("SERILOT").ToString, r("TIP").ToString, r("PLACE").ToString, r("OUTLFISREF").ToString, r("INLFISREF").ToString})
                                                      Assert.Equal(New Date(2028, 11, 30), CDate(r("EXPDATE")))
                                                  End Sub)

        ' The collector is emptied so the serial phase is checked on its own.
        mesajlar.Mesajlar.Clear()
        ' Tracking type "2" puts the form in serial mode for item 4 against the serial line, which
        ' needs 2.
        serilot_depotransref = seri : serilot_tracktype = "2" : serilot_itemref = "4" : serilot_place = "1"
        Using form As New Serilotform
            mesajlar.Calistir(Sub()
                                  form.Show()
                                  Assert.Equal(2, form.GridView1.RowCount)
                                  form.GridView1.FocusedRowHandle = 0
                                  ' The second click on the same serial is refused as "Seri/Lot
                                  ' Kalan Miktarı Yetersiz." Only the click on row 1 adds a second
                                  ' serial, so GridView2 holds two.
                                  form.SimpleButton1.PerformClick()
                                  form.SimpleButton1.PerformClick()
                                  form.GridView1.FocusedRowHandle = 1
                                  form.SimpleButton1.PerformClick()
                                  Assert.Equal(2, form.GridView2.RowCount)
                                  form.GridView2.FocusedRowHandle = 1
                                  ' SimpleButton2 removes the focused row 1 from the chosen list,
                                  ' and the database keeps only the first serial with quantity 1.
                                  form.SimpleButton2.PerformClick()
                                  Assert.Equal(1, form.GridView2.RowCount)
                              End Sub)
        End Using
        Assert.Equal({"Seri/Lot Kalan Miktarı Yetersiz."}, mesajlar.Mesajlar)
        Dim seriler = sql.Oku(rst, "SELECT * FROM DEPOSERILOT WHERE DTRANSREF=" & seri)
        Assert.Equal("SN-M004-0001", seriler.Rows.Cast(Of DataRow).Single()("SERILOT"))
        Assert.Equal(1.0, CDbl(seriler.Rows(0)("MIKTAR")))
    End Sub

    <Fact>
    Public Sub MalKabuldeYeniSeriNumaralariGirilir()
        serilot_depotransref = "77" : serilot_tracktype = "2" : serilot_itemref = "4"
        serilot_ambarno = "000, MERKEZ AMBAR" : serilot_place = "2" : serilot_Lotmiktar = 2 : serilot_inceleme = "0"
        Dim mesajlar As New MesajKutulari
        Using form As New Serilotform
            mesajlar.Calistir(Sub()
                                  form.Show()
                                  ' No list of existing stock lots is shown in this mode.
                                  Assert.False(form.GridControl1.Visible)
                                  ' Clicking with no number typed gives "Seri/Lot Numarası
                                  ' Giriniz."
                                  form.SimpleButton1.PerformClick()
                                  ' Although 5 is typed, each stored serial row has quantity 1.
                                  ' Once two are stored the third is refused as more than the
                                  ' remaining amount.
                                  form.miktar.Text = "5"
                                  form.skt.DateTime = New Date(2031, 1, 31)
                                  For Each kod In {"SN-YENI-1", "SN-YENI-2", "SN-YENI-3"}
                                      form.serilotno.Text = kod
                                      form.SimpleButton1.PerformClick()
                                  Next
                              End Sub)
        End Using
        Assert.Equal({"Seri/Lot Numarası Giriniz.", "Girilen Miktar Kalan Miktardan Fazla Olamaz."}, mesajlar.Mesajlar)
        Dim seriler = sql.Oku(rst, "SELECT * FROM DEPOSERILOT WHERE DTRANSREF=77 ORDER BY ID")
        Assert.Equal({"SN-YENI-1", "SN-YENI-2"}, seriler.Rows.Cast(Of DataRow).Select(Function(r) r("SERILOT").ToString))
        Assert.All(seriler.Rows.Cast(Of DataRow), Sub(r)
                                                      ' Each new serial has quantity 1, place 2, TIP 2, no
                                                      ' source lot (SLTRANSREF 0) and the typed expiry
                                                      ' date.
                                                      Assert.Equal({"1", "2", "2", "0"}, {CDbl(r("MIKTAR")).ToString, r("PLACE").ToString, r("TIP").ToString, r("SLTRANSREF").ToString})
                                                      Assert.Equal(New Date(2031, 1, 31), CDate(r("EXPDATE")))
                                                  End Sub)

        ' Setting serilot_inceleme to "1" opens the form read-only. It lists the two stored
        ' serials with both edit buttons disabled, and SimpleButton3 closes it and clears
        ' serilot_inceleme to "".
        serilot_place = "2" : serilot_inceleme = "1"
        Using form As New Serilotform
            form.Show()
            Assert.Equal(2, form.GridView2.RowCount)
            Assert.False(form.SimpleButton1.Enabled)
            Assert.False(form.SimpleButton2.Enabled)
            form.SimpleButton3.PerformClick()
        End Using
        Assert.Equal("", serilot_inceleme)
    End Sub

    <Fact>
    Public Sub KaydedilenKullaniciGirisYapar()
        Dim mesajlar As New MesajKutulari
        Using form As New parametreler
            mesajlar.Calistir(Sub()
                                  form.Show()
                                  ' The form opens on the saved ADMIN user, with right 4 ticked.
                                  Assert.Equal("ADMIN", form.kul.Text)
                                  Assert.True(form.yetki4.Checked)
                                  ' After SimpleButton2, saving under the existing name ADMIN is
                                  ' refused with "Bu Kullanıcı Adı Kullanılıyor." No other message
                                  ' appears.
                                  form.SimpleButton2.PerformClick()
                                  form.kul.Text = "ADMIN"
                                  form.SimpleButton1.PerformClick()
                                  form.kul.Text = "DEPOCU"
                                  form.sifre.Text = "abc"
                                  form.yetki2.Checked = True
                                  ' Ticked grid rows are stored as "-1_<row>-" pieces joined in
                                  ' row order. Rows 2 and 3 give AYETKI "-1_2-1_3-", and row 2
                                  ' alone gives TLCIKGY "-1_2-".
                                  form.ambarlar.Rows(2).Cells("AYETKI").Value = True
                                  form.ambarlar.Rows(3).Cells("AYETKI").Value = True
                                  form.ambarlar.Rows(2).Cells("TLCIKGY").Value = True
                                  form.gisamb.Text = "001, ANKARA SUBE_002, ANKARA AMBAR"
                                  form.SimpleButton1.PerformClick()
                              End Sub)
        End Using
        Assert.Equal({"Bu Kullanıcı Adı Kullanılıyor."}, mesajlar.Mesajlar)
        Dim satir = sql.Oku(rst, "SELECT * FROM DEPOUSER WHERE KUL='DEPOCU'").Rows(0)
        ' Ticking yetki2 alone gives YETKI "_2_". The password and incoming warehouses are stored
        ' as typed, and the untouched columns stay empty.
        Assert.Equal({"abc", "_2_", "-1_2-1_3-", "", "001, ANKARA SUBE_002, ANKARA AMBAR", "-1_2-", ""},
                     {"SIFRE", "YETKI", "AYETKI", "CISAMB", "GISAMB", "TLCIKGY", "TLGIRGY"}.Select(Function(a) satir(a).ToString))

        Dim giris As New kulgiris
        giris.Show()
        giris.kul.Text = "DEPOCU"
        giris.sifre.Text = "abc"
        giris.SimpleButton1.PerformClick()
        Assert.Equal("DEPOCU", girisyapankullanici)
        ' The user's rights string from the login lacks "_4_", because only right 2 was ticked.
        Assert.DoesNotContain("_4_", girisyapankullaniciyetkisi)
        ' Login opens a main window, so every DepoForm is disposed here. ADMIN is restored for
        ' code that reads the shared user afterwards.
        For Each ana In Application.OpenForms.OfType(Of DepoForm).ToList()
            ana.Dispose()
        Next
        giris.Dispose()
        girisyapankullanici = "ADMIN"
    End Sub

    <Fact>
    Public Sub MalKabulFisiKaydedilirDegistirilirIncelenir()
        Dim mesajlar As New MesajKutulari
        ' An empty Tag opens a new receipt whose number starts with "KMK". The tests later use
        ' "<id><><>" to edit a receipt and "<id><>1<>" to inspect one.
        Dim form As New malfisi With {.Tag = ""}
        mesajlar.Calistir(Sub()
                              form.Show()
                              Assert.StartsWith("KMK", form.fisno.Text)
                              form.girisisyr.SelectedIndex = 0
                              ' Choosing workplace 0 and calling girisambar_yukleme fills the
                              ' warehouses. Each stokekle(1) call then adds a row for the barcode
                              ' typed in bartex.
                              form.girisambar_yukleme()
                              For Each barkod In {"8691234500019", "8691234500033"}
                                  form.bartex.Text = barkod
                                  form.stokekle(1)
                              Next
                              form.bno.Text = "E-1"
                              form.kaydet()
                          End Sub)
        Assert.Empty(mesajlar.Mesajlar)
        Dim fis = sql.Oku(rst, "SELECT * FROM KMKFIS").Rows.Cast(Of DataRow).Single()
        Assert.Equal({"E-1", "000, MERKEZ", "000, MERKEZ AMBAR"}, {fis("BNO").ToString, fis("ISYERI").ToString, fis("AMBAR").ToString})
        Assert.Equal({"M001", "M003"}, sql.Oku(rst, "SELECT CODE FROM KMKTRANS WHERE FISREF=" & fis("ID").ToString & " ORDER BY ID").Rows.Cast(Of DataRow).Select(Function(r) r("CODE").ToString))

        ' Reopening with "<id><><>" loads the saved warehouse and both lines. Saving again still
        ' leaves a single KMKFIS row, now with BNO E-2, and two KMKTRANS rows.
        form = New malfisi With {.Tag = fis("ID").ToString & "<><>"}
        mesajlar.Calistir(Sub()
                              form.Show()
                              Assert.Equal("000, MERKEZ AMBAR", form.girisambar.Text)
                              Assert.Equal(2, form.GridView1.RowCount)
                              form.bno.Text = "E-2"
                              form.kaydet()
                          End Sub)
        Assert.Empty(mesajlar.Mesajlar)
        fis = sql.Oku(rst, "SELECT * FROM KMKFIS").Rows.Cast(Of DataRow).Single()
        Assert.Equal("E-2", fis("BNO").ToString)
        Assert.Equal(2, sql.Oku(rst, "SELECT * FROM KMKTRANS WHERE FISREF=" & fis("ID").ToString).Rows.Count)

        ' In inspect mode both the save button and SimpleButton5 are disabled.
        Using inceleme As New malfisi With {.Tag = fis("ID").ToString & "<>1<>"}
            inceleme.Show()
            Assert.False(inceleme.SimpleButton1.Enabled)
            Assert.False(inceleme.SimpleButton5.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub MalKabulSiparistenDolar()
        ' The order must be chosen before siparisekle, which reads alimsiparisref. It fills the
        ' header and three lines from that order.
        alimsiparisref = "1"
        Dim mesajlar As New MesajKutulari
        Dim form As New malfisi With {.Tag = ""}
        mesajlar.Calistir(Sub()
                              form.Show()
                              form.siparisekle()
                              Assert.Equal({"000, MERKEZ", "000, MERKEZ AMBAR", "TDR-2026-118", "S001"}, {form.girisisyr.Text, form.girisambar.Text, form.bno.Text, form.crkod.Text})
                              Assert.Equal(3, form.GridView1.RowCount)
                              form.kaydet()
                          End Sub)
        Assert.Empty(mesajlar.Mesajlar)
        Dim fis = sql.Oku(rst, "SELECT * FROM KMKFIS").Rows.Cast(Of DataRow).Single()
        Assert.Equal({"S001", "ORNEK TEDARIK A.S.", "2"}, {fis("CARIKODU").ToString, fis("UNVAN").ToString, fis("CARIREF").ToString})
        Dim satirlar = sql.Oku(rst, "SELECT * FROM KMKTRANS WHERE FISREF=" & fis("ID").ToString & " ORDER BY ID")
        ' Each line is joined as CODE BIRIM MIKTAR FIYAT TUTAR, and TUTAR equals MIKTAR times
        ' FIYAT: 10×300=3000, 40×150=6000, 5×2500=12500.
        Assert.Equal({"M001 KOLI 10 300 3000", "M003 ADET 40 150 6000", "M004 ADET 5 2500 12500"},
                     satirlar.Rows.Cast(Of DataRow).Select(Function(r) String.Join(" ", r("CODE"), r("BIRIM"), r("MIKTAR"), r("FIYAT"), r("TUTAR"))))
        Assert.All(satirlar.Rows.Cast(Of DataRow), Sub(r) Assert.Equal("", r("ACK").ToString))
    End Sub
End Class
