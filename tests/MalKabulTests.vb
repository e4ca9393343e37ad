Imports System.Data.SqlClient

''' <summary>The goods receipts on the main window's fourth tab: list, new, edit, inspect, delete, approve, take back, quality records.</summary>
Public Class MalKabulTests
    Implements IClassFixture(Of SqlSunucu)
    ''' <summary>
    ''' The shared fixture; the tests read tables back through it via Oku.
    ''' </summary>
    Private ReadOnly sql As SqlSunucu
    ''' <summary>
    ''' The name prepared in the constructor and passed to every Oku call.
    ''' </summary>
    Private ReadOnly rst As String
    ''' <summary>
    ''' DepoSetting.ini in the startup path. The approval tests write its "objcek" switch and then
    ''' delete the file.
    ''' </summary>
    Private ReadOnly ini As String = Path.Combine(Application.StartupPath, "DepoSetting.ini")

    ''' <summary>
    ''' Before every test: a fresh name and connection, a new session reference, and ADMIN as the
    ''' logged-in user.
    ''' </summary>
    Public Sub New(sql As SqlSunucu)
        Me.sql = sql
        rst = "RST" & Guid.NewGuid.ToString("N").Substring(0, 8).ToUpperInvariant()
        sql.UretimAyarla(rst)
        Dim mesajlar As New MesajKutulari
        mesajlar.Calistir(Sub() SqlBaglan())
        sesref = Guid.NewGuid.ToString()
        girisyapankullanici = "ADMIN"
    End Sub

    Private Function Oku(sorgu As String) As DataTable
        Return sql.Oku(rst, sorgu)
    End Function

    ''' <summary>
    ''' Opens the main window on its fourth page, where GridView6 lists the goods receipts.
    ''' </summary>
    Private Function Pencere() As DepoForm
        Dim form As New DepoForm
        form.Show()
        form.TabFormControl1.SelectedPage = form.TabFormPage4
        Return form
    End Function

    ''' <summary>A receipt saved by malfisi: M001 untracked and M003 as lot LOT-YENI.</summary>
    Private Function FisKaydet(Optional lotlu As Boolean = True) As String
        ' Every message box shown while saving is collected, and the helper requires there were
        ' none.
        Dim mesajlar As New MesajKutulari
        Dim form As New malfisi With {.Tag = ""}
        mesajlar.Calistir(Sub()
                              form.Show()
                              form.girisisyr.SelectedIndex = 0
                              form.girisambar_yukleme()
                              form.girisambar.SelectedIndex = 0
                              ' With lotlu the receipt gets M001 and M003; without it only M001.
                              For Each barkod In If(lotlu, {"8691234500019", "8691234500033"}, {"8691234500019"})
                                  form.bartex.Text = barkod
                                  form.stokekle(1)
                              Next
                              If lotlu Then
                                  ' The last grid row is M003. Its ID links the lot entry to that
                                  ' line, and Lotmiktar 1 allows exactly one unit of LOT-YENI with
                                  ' the given expiry.
                                  Dim satir = form.GridView1.RowCount - 1
                                  serilot_depotransref = form.GridView1.GetRowCellValue(satir, "ID") : serilot_tracktype = "1" : serilot_itemref = "3"
                                  serilot_ambarno = form.girisambar.Text : serilot_place = "2" : serilot_Lotmiktar = 1 : serilot_inceleme = "0"
                                  Using lot As New Serilotform
                                      lot.Show()
                                      lot.serilotno.Text = "LOT-YENI"
                                      lot.miktar.Text = "1"
                                      lot.skt.DateTime = New Date(2030, 6, 30)
                                      lot.SimpleButton1.PerformClick()
                                  End Using
                              End If
                              ' The lot window is closed by its Using block before the receipt is
                              ' saved.
                              form.kaydet()
                          End Sub)
        Assert.Empty(mesajlar.Mesajlar)
        ' The newest KMKFIS ID is taken as the receipt just saved.
        Return Oku("SELECT MAX(ID) FROM KMKFIS").Rows(0)(0).ToString
    End Function

    ''' <summary>
    ''' Finds the first DataGridView among the grandchildren of the control. It raises the grid's
    ''' DoubleClick by calling the protected OnDoubleClick through reflection. First() throws if
    ''' there is no such grid.
    ''' </summary>
    Private Shared Sub CiftTikla(kontrol As Control)
        Dim izgara = kontrol.Controls.Cast(Of Control).SelectMany(Function(c) c.Controls.Cast(Of Control)).OfType(Of DataGridView).First()
        GetType(Control).GetMethod("OnDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(izgara, {EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' Reloads the list with kmkyukle, then focuses the row whose ID matches. If no row matches,
    ''' the focus is left as it was.
    ''' </summary>
    Private Sub Sec(form As DepoForm, id As String)
        form.kmkyukle()
        For i = 0 To form.GridView6.RowCount - 1
            If form.GridView6.GetRowCellValue(i, "ID").ToString = id Then form.GridView6.FocusedRowHandle = i
        Next
    End Sub

    <Fact>
    Public Sub ListeYeniFisleDolar()
        Using form = Pencere()
            Assert.Equal(0, form.GridView6.RowCount)
            ' The first delegate works on the malfisi window that the second delegate opens by
            ' clicking SimpleButton16 (new receipt).
            FormdaCalis(Of malfisi)(Sub(f)
                                        f.girisisyr.SelectedIndex = 0
                                        f.girisambar_yukleme()
                                        f.girisambar.SelectedIndex = 0
                                        ' This first stokekle call comes before any barcode is
                                        ' typed. Only one KMKTRANS row results, so it adds
                                        ' nothing.
                                        f.stokekle(1)
                                        f.bartex.Text = "8691234500019"
                                        f.stokekle(1)
                                        f.bno.Text = "E-9"
                                        f.SimpleButton1.PerformClick()
                                    End Sub, Sub() form.SimpleButton16.PerformClick())
            Assert.Equal(1, form.GridView6.RowCount)
            Assert.Single(Oku("SELECT * FROM KMKTRANS").Rows)
            ' A new receipt is listed with DRM "0" and LFREF "0" and its chosen warehouse.
            Assert.Equal({"0", "000, MERKEZ AMBAR", "0"}, {form.GridView6.GetRowCellValue(0, "DRM"), form.GridView6.GetRowCellValue(0, "AMBAR"), form.GridView6.GetRowCellValue(0, "LFREF")})
            Assert.StartsWith("KMK", form.GridView6.GetRowCellValue(0, "FISNO").ToString)
            FisKaydet(False)
            ' SimpleButton14 reloads the list, which now also shows the receipt saved by
            ' FisKaydet.
            form.SimpleButton14.PerformClick()
            Assert.Equal(2, form.GridView6.RowCount)
        End Using
    End Sub

    <Fact>
    Public Sub SiparisBaskaIsyerininAmbarlariylaGelir()
        alimsiparisref = "1"
        Dim mesajlar As New MesajKutulari
        Dim secilen As String() = Nothing
        mesajlar.Calistir(Sub()
                              Using form As New malfisi With {.Tag = ""}
                                  form.Show()
                                  ' Workplace 1 and its warehouse are chosen first. siparisekle
                                  ' replaces them with the order's workplace 000 and warehouse.
                                  form.girisisyr.SelectedIndex = 1
                                  form.girisambar_yukleme()
                                  form.girisambar.SelectedIndex = 0
                                  form.siparisekle()
                                  secilen = {form.girisisyr.Text, form.girisambar.Text}
                              End Using
                          End Sub)
        Assert.Empty(mesajlar.Mesajlar)
        Assert.Equal({"000, MERKEZ", "000, MERKEZ AMBAR"}, secilen)
    End Sub

    <Fact>
    Public Sub DegistirIncelerSiler()
        Dim id = FisKaydet()
        Using form = Pencere()
            Sec(form, id)
            Dim acilan As String = Nothing
            FormdaCalis(Of malfisi)(Sub(f)
                                        acilan = CStr(f.Tag)
                                        f.bno.Text = "E-DEGISTI"
                                        f.kaydet()
                                    End Sub, Sub() form.SimpleButton17.PerformClick())
            ' SimpleButton17 opens the receipt for editing with Tag "<id><><>".
            Assert.Equal(id & "<><>", acilan)
            Dim yeni = Oku("SELECT ID, BNO FROM KMKFIS").Rows.Cast(Of DataRow).Single()
            Assert.Equal("E-DEGISTI", yeni("BNO").ToString)
            ' The ID is read again after the edit instead of being reused, and the later steps use
            ' this value.
            id = yeni("ID").ToString
            Assert.Equal(2, Oku("SELECT * FROM KMKTRANS WHERE FISREF=" & id).Rows.Count)

            Sec(form, id)
            Dim salt As Boolean
            FormdaCalis(Of malfisi)(Sub(f)
                                        acilan = CStr(f.Tag)
                                        ' In inspect mode, opened with "<id><>1<>" by
                                        ' SimpleButton13, both saving and grid editing are off.
                                        ' SimpleButton3 closes the window.
                                        salt = Not f.SimpleButton1.Enabled AndAlso Not f.GridView1.OptionsBehavior.Editable
                                        f.SimpleButton3.PerformClick()
                                    End Sub, Sub() form.SimpleButton13.PerformClick())
            Assert.Equal(id & "<>1<>", acilan)
            Assert.True(salt)

            ' Answering No to the confirmation keeps the receipt. Answering Yes through the menu
            ' item removes the receipt and its lines.
            Dim mesajlar As New MesajKutulari With {.Cevap = DialogResult.No}
            mesajlar.Calistir(Sub() form.SimpleButton15.PerformClick())
            Assert.Equal({"Fişi Silmek İstediğinize Eminmisiniz?"}, mesajlar.Mesajlar)
            Assert.Equal(1, form.GridView6.RowCount)
            mesajlar.Cevap = DialogResult.Yes
            mesajlar.Calistir(Sub() form.malkabulsilmenu.PerformClick())
            Assert.Equal(0, form.GridView6.RowCount)
            Assert.Equal(0, Oku("SELECT * FROM KMKFIS").Rows.Count)
            Assert.Equal(0, Oku("SELECT * FROM KMKTRANS WHERE FISREF=" & id).Rows.Count)
        End Using
    End Sub

    <Fact>
    Public Sub IslenmisFisDegistirilmezSilinmez()
        Dim id = FisKaydet(False)
        ' DRM '1' marks the receipt as already processed.
        Using komut As New SqlCommand("UPDATE KMKFIS SET DRM='1' WHERE ID=@id", rcon)
            komut.Parameters.AddWithValue("@id", id)
            komut.ExecuteNonQuery()
        End Using
        Using form = Pencere()
            Sec(form, id)
            Dim mesajlar As New MesajKutulari With {.Cevap = DialogResult.Yes}
            mesajlar.Calistir(Sub()
                                  ' Edit, double-click on the list, and delete are each refused
                                  ' with the same message, so it appears three times. The answer
                                  ' is Yes, so only that check stops the delete.
                                  form.SimpleButton17.PerformClick()
                                  CiftTikla(form.GridControl4)
                                  form.SimpleButton15.PerformClick()
                              End Sub)
            Assert.Equal(Enumerable.Repeat("İrsaliyesi İşlenmiştir. İşlem Yapılamaz.", 3), mesajlar.Mesajlar)
            Assert.Equal(1, Oku("SELECT * FROM KMKFIS").Rows.Count)
            Assert.Equal(1, Oku("SELECT * FROM KMKTRANS WHERE FISREF=" & id).Rows.Count)
        End Using
    End Sub

    <Fact>
    Public Sub OnaylanirVeGeriAlinir()
        Dim id = FisKaydet()
        ' M003 becomes 40 at 12.5, its lot LOT-YENI becomes 25, and a copy named LOT-IKI gets 15.
        ' The two lots sum to the line's 40.
        Using komut As New SqlCommand("UPDATE KMKTRANS SET MIKTAR=40, FIYAT=12.5 WHERE CODE='M003'; UPDATE DEPOSERILOT SET MIKTAR=25; " &
                                      "INSERT INTO DEPOSERILOT (DTRANSREF, SLTRANSREF, SLREF, SERILOT, TIP, MIKTAR, PLACE, EXPDATE) SELECT DTRANSREF, SLTRANSREF, SLREF, 'LOT-IKI', TIP, 15, PLACE, EXPDATE FROM DEPOSERILOT", rcon)
            komut.ExecuteNonQuery()
        End Using
        Using program As New ProgramKopyasi, form = Pencere()
            Dim port = program.KontrolPortuAyarla()
            Process.Start("mono", """" & Path.Combine(program.Klasor, "RstConServis", "RstConServis.exe") & """ start")
            Assert.True(program.Dinliyor(port))
            kontrolserverip = "127.0.0.1"
            kontrolserverport = port.ToString()
            ' Connects to the control service using the address and port set just above.
            form.RstConServisControlBaglan()
            ' objcek "1" turns manual posting on; with "0" approval is refused.
            WriteINI("controlserver", "objcek", "1", ini)
            Try
                Sec(form, id)
                Dim mesajlar As New MesajKutulari
                mesajlar.Calistir(Sub() form.malkabulonaymenu.PerformClick())
                Assert.Empty(mesajlar.Mesajlar)
                Dim veri = Path.Combine(program.Klasor, "RstConServis", "data")
                ' Files are named "<number>.<kind>.xml" and sorted by the leading number. Approval
                ' writes two: first the one ending ".43.xml", then the one ending ".16.xml".
                Dim dosyalar = Directory.GetFiles(veri, "*.xml").Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) CInt(f.Split("."c)(0))).ToList()
                Assert.Equal(2, dosyalar.Count)
                Assert.EndsWith(".43.xml", dosyalar(0))
                Assert.EndsWith(".16.xml", dosyalar(1))
                Assert.Contains("<CODE>LOT-YENI</CODE>", File.ReadAllText(Path.Combine(veri, dosyalar(0))))
                Dim irsaliye = File.ReadAllText(Path.Combine(veri, dosyalar(1)))
                Assert.Contains("<MASTER_CODE>M003</MASTER_CODE>", irsaliye)
                Dim satir = Xml.Linq.XDocument.Parse(irsaliye).Descendants("TRANSACTION").Single(Function(t) t.Element("MASTER_CODE").Value = "M003")
                Assert.Equal({"40", "12.5"}, {satir.Element("QUANTITY").Value, satir.Element("PRICE").Value})
                ' Each SERIAL_LOT_TRN carries its lot code and the lot's quantity in all three
                ' quantity fields: 25 for LOT-YENI and 15 for LOT-IKI.
                Assert.Equal({"LOT-YENI 25 25 25", "LOT-IKI 15 15 15"}, satir.Descendants("SERIAL_LOT_TRN").Select(Function(t) String.Join(" ", {"SL_CODE", "SOURCE_QUANTITY", "MU_QUANTITY", "QUANTITY"}.Select(Function(a) t.Element(a).Value))))
                Dim fis = Oku("SELECT DRM, LFREF FROM KMKFIS WHERE ID=" & id).Rows(0)
                ' After approval the receipt has DRM "1", and LFREF holds the leading number of
                ' the ".16.xml" file. The focused list row shows the new state too.
                Assert.Equal({"1", dosyalar(1).Split("."c)(0)}, {fis("DRM").ToString, fis("LFREF").ToString})
                Assert.Equal("1", form.GridView6.GetRowCellValue(form.GridView6.FocusedRowHandle, "DRM"))

                ' Taking back removes only the ".16.xml" file, leaving the ".43.xml" file, and
                ' resets DRM and LFREF to "0".
                mesajlar.Calistir(Sub() form.malkabulfisgerialmenu.PerformClick())
                Assert.Empty(mesajlar.Mesajlar)
                Assert.Equal({dosyalar(0)}, Directory.GetFiles(veri, "*.xml").Select(Function(f) Path.GetFileName(f)))
                fis = Oku("SELECT DRM, LFREF FROM KMKFIS WHERE ID=" & id).Rows(0)
                Assert.Equal({"0", "0"}, {fis("DRM").ToString, fis("LFREF").ToString})
                Assert.Equal("0", form.GridView6.GetRowCellValue(form.GridView6.FocusedRowHandle, "DRM"))

                mesajlar.Calistir(Sub() form.malkabulonaymenu.PerformClick())
                Dim kayit = Directory.GetFiles(veri, "*.16.xml").Single()
                ' After approving again, the stored ".16.xml" record is deleted by hand, so the
                ' take-back finds nothing to remove.
                File.Delete(kayit)
                mesajlar.Calistir(Sub() form.malkabulfisgerialmenu.PerformClick())
                ' The take-back then reports that no record was found and leaves the receipt
                ' approved. LFREF still holds the deleted file's number.
                Assert.Single(mesajlar.Mesajlar, Function(m) m.StartsWith("Geri alınacak kayıt bulunamadı"))
                fis = Oku("SELECT DRM, LFREF FROM KMKFIS WHERE ID=" & id).Rows(0)
                Assert.Equal({"1", Path.GetFileName(kayit).Split("."c)(0)}, {fis("DRM").ToString, fis("LFREF").ToString})
                Assert.Equal("1", form.GridView6.GetRowCellValue(form.GridView6.FocusedRowHandle, "DRM"))
            Finally
                ' Cleanup runs even when an assertion fails: the settings file and
                ' LogoirsaliyeXml.xml in the startup path are deleted.
                File.Delete(ini)
                File.Delete(Path.Combine(Application.StartupPath, "LogoirsaliyeXml.xml"))
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub ObjcekKapaliykenOnaylanmaz()
        Dim id = FisKaydet()
        Using program As New ProgramKopyasi, form = Pencere()
            Dim port = program.KontrolPortuAyarla()
            Process.Start("mono", """" & Path.Combine(program.Klasor, "RstConServis", "RstConServis.exe") & """ start")
            Assert.True(program.Dinliyor(port))
            kontrolserverip = "127.0.0.1"
            kontrolserverport = port.ToString()
            form.RstConServisControlBaglan()
            Sec(form, id)
            Dim mesajlar As New MesajKutulari
            ' objcek is "0" only for this click; the file is deleted right after.
            WriteINI("controlserver", "objcek", "0", ini)
            mesajlar.Calistir(Sub() form.malkabulonaymenu.PerformClick())
            File.Delete(ini)
            ' Approval is refused with this message: no file is written and DRM and LFREF stay
            ' "0".
            Assert.Equal({"Manula Logo İşleme Aktif Değil."}, mesajlar.Mesajlar)
            Assert.Empty(Directory.GetFiles(Path.Combine(program.Klasor, "RstConServis", "data"), "*.xml"))
            Dim fis = Oku("SELECT DRM, LFREF FROM KMKFIS WHERE ID=" & id).Rows(0)
            Assert.Equal({"0", "0"}, {fis("DRM").ToString, fis("LFREF").ToString})
        End Using
    End Sub

    <Fact>
    Public Sub KaliteKayitlariOdakliFisIcinAcilir()
        Dim id = FisKaydet(False)
        ' One active quality form gets two records, for URETIMID id and id+1. Only the record
        ' matching the focused receipt's ID should be listed.
        Dim kalite As New PROSESKALITEFORM With {.ACK = "Giriş Kontrol", .AKTIF = True}
        Veritabani.UretimEngine.Insert(kalite)
        For Each uretim In {CInt(id), CInt(id) + 1}
            Veritabani.UretimEngine.Insert(New PROSESKALITEFORMKAYDI With {.FORMID = kalite.ID, .URETIMID = uretim, .KAYIT_TARIHI = Now, .KAYIT_KULID = 1})
        Next
        Using form = Pencere()
            Sec(form, id)
            Dim secimBasligi As String = Nothing
            Dim kayitSayisi = -1
            ' The windows opened by the menu click are handled from a timer. The form with btnOk
            ' gets row 0 chosen and confirmed once, guarded by secimBasligi. The records window's
            ' row count is captured and the window closed.
            Dim zamanlayici As New Timer With {.Interval = 200}
            AddHandler zamanlayici.Tick, Sub()
                                             Dim secim = Application.OpenForms.OfType(Of proseskaliteformkayit).FirstOrDefault(Function(f) f.Visible)
                                             If secim IsNot Nothing AndAlso secimBasligi Is Nothing Then
                                                 secimBasligi = secim.btnOk.Text
                                                 secim.GridView1.FocusedRowHandle = 0
                                                 secim.btnOk.PerformClick()
                                             End If
                                             Dim kayitlar = Application.OpenForms.OfType(Of proseskaliteformkayitlar).FirstOrDefault(Function(f) f.Visible)
                                             If kayitlar Is Nothing Then Return
                                             kayitSayisi = kayitlar.GridView1.DataRowCount
                                             kayitlar.Close()
                                         End Sub
            zamanlayici.Start()
            form.kalitekontrolmenu.PerformClick()
            ' The timer is disposed only after the menu click has returned.
            zamanlayici.Dispose()
            Assert.Equal("Seç", secimBasligi)
            ' The title "Seç" shows the picker appeared. One row shows only the focused receipt's
            ' record was listed, not the one for id+1.
            Assert.Equal(1, kayitSayisi)
        End Using
    End Sub
End Class
