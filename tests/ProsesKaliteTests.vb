Imports System.Data.SqlClient
Imports System.Drawing
Imports System.Reflection
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Views.Grid

''' <summary>Process-quality forms, their fields and the quality records of a goods receipt, against the SQL Server stand-in.</summary>
Public Class ProsesKaliteTests
    Implements IClassFixture(Of SqlSunucu)
    ''' <summary>
    ''' One SqlSunucu is shared by every test of the class; rows are kept apart per test by rst.
    ''' </summary>
    Private ReadOnly sql As SqlSunucu
    ''' <summary>
    ''' Set by Baglan, which each database test calls first; Oku reads with it.
    ''' </summary>
    Private rst As String

    Public Sub New(sql As SqlSunucu)
        Me.sql = sql
    End Sub

    Private Sub Baglan()
        ' A fresh name per test, e.g. "RST" plus the first 8 GUID hex digits in upper case, so one
        ' test never sees another's rows.
        rst = "RST" & Guid.NewGuid.ToString("N").Substring(0, 8).ToUpperInvariant()
        sql.UretimAyarla(rst)
        Dim mesajlar As New MesajKutulari
        ' Runs under a MesajKutulari so any message texts shown while connecting are collected
        ' rather than left waiting on the screen.
        mesajlar.Calistir(Sub() SqlBaglan())
        ' Logged in as a second user, as the login leaves it: girisyapankullaniciref is the user's LOGICALREF.
        Using komut As New SqlCommand("INSERT INTO DEPOUSER (KUL, SIFRE, YETKI, AYETKI, CISAMB, GISAMB, TLCIKGY, TLGIRGY, TLCIKOY, TLGIROY) VALUES ('KALITE', '1', '', '', '', '', '', '', '', ''); SELECT SCOPE_IDENTITY()", rcon)
            ' SCOPE_IDENTITY returns the new row's key; it is kept as text, and the record tests
            ' later compare its CInt with KAYIT_KULID and DUZENLEME_KULID.
            girisyapankullaniciref = Convert.ToString(komut.ExecuteScalar())
        End Using
    End Sub

    ''' <summary>
    ''' Used for ALTER TABLE steps that break the schema in mid-test and then restore it, to force a
    ''' save to fail.
    ''' </summary>
    Private Sub Calistir(sorgu As String)
        Using komut As New SqlCommand(sorgu, rcon)
            komut.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>Types text into a box key by key, as the keyboard does.</summary>
    Private Shared Sub Yaz(kutu As Control, metin As String)
        ' WndProc is protected, so it is reached by reflection; &H102 is WM_CHAR, and sending one
        ' per character makes the control's own key handling run (parsing, the comma as decimal
        ' separator), which setting Text directly would skip.
        Dim wndProc = GetType(Control).GetMethod("WndProc", BindingFlags.NonPublic Or BindingFlags.Instance)
        For Each c In metin
            wndProc.Invoke(kutu, {Message.Create(kutu.Handle, &H102, New IntPtr(AscW(c)), IntPtr.Zero)})
        Next
    End Sub

    Private Function Oku(sorgu As String) As DataTable
        Return sql.Oku(rst, sorgu)
    End Function

    Private Shared Function Resim(renk As Color) As Byte()
        ' A 16×16 bitmap cleared to one colour and saved as PNG; the viewer test checks this
        ' 16-pixel width.
        Using bmp As New Bitmap(16, 16), ms As New MemoryStream
            Using g = Graphics.FromImage(bmp) : g.Clear(renk) : End Using
            bmp.Save(ms, Imaging.ImageFormat.Png)
            Return ms.ToArray()
        End Using
    End Function

    ''' <summary>A saved form with one field of each type, a choice field with two options and a fixed picture.</summary>
    Private Function OrnekForm() As PROSESKALITEFORM
        ' Later lines read form.ID and alan.ID right after Insert, so these rely on Insert setting
        ' the new keys on the objects.
        Dim motor = Veritabani.UretimEngine
        Dim form As New PROSESKALITEFORM With {.ACK = "Giriş Kontrol", .AKTIF = True}
        motor.Insert(form)
        Dim adlar = {"Not", "Adet", "Ağırlık", "Uygun", "Üretim Tarihi", "Renk", "Fotoğraflar", "Ölçüler", "Şablon"}
        For i = 0 To 8
            ' TUR is the loop index and SIRA is index+1, so the field names follow the type order;
            ' e.g. i=1 gives "Adet", TUR 1, SIRA 2, default "5", and i=8 gives "Şablon" with a
            ' Base64 blue PNG.
            Dim alan As New PROSESKALITEFORMALAN With {.FORMID = form.ID, .ACK = adlar(i), .TUR = CShort(i), .SIRA = CShort(i + 1),
                .VARSAYILANDEGER = If(i = 8, Convert.ToBase64String(Resim(Color.Blue)), If(i = 1, "5", ""))}
            motor.Insert(alan)
            ' Only the choice field "Renk" (TUR 5) gets options: Kırmızı, then Mavi.
            If i = 5 Then
                motor.Insert(New PROSESKALITEFORMALANSECENEK With {.FORMALANID = alan.ID, .ACK = "Kırmızı"})
                motor.Insert(New PROSESKALITEFORMALANSECENEK With {.FORMALANID = alan.ID, .ACK = "Mavi"})
            End If
        Next
        Return form
    End Function

    Private Function UretimEkle(uno As String) As Integer
        ' Returns the new URETIM key; BNO becomes e.g. "B-U2", which the Excel test reads back.
        Using komut As New SqlCommand("INSERT INTO URETIM (UNO, BNO, UACK) VALUES (@uno, @bno, 'Açıklama'); SELECT SCOPE_IDENTITY()", rcon)
            komut.Parameters.AddWithValue("@uno", uno)
            komut.Parameters.AddWithValue("@bno", "B-" & uno)
            Return Convert.ToInt32(komut.ExecuteScalar())
        End Using
    End Function

    ''' <summary>Answers the next open-file dialogs with the given files, as a user picking them would.</summary>
    Private Shared Sub DosyaSec(islem As Action, ParamArray dosyalar As String())
        ' sira is the index of the next file to hand over; bekleme counts the ticks since a dialog
        ' was first seen.
        Dim sira = 0, bekleme = 0
        ' A Windows Forms timer ticks on the UI thread, so it keeps firing while islem sits in a
        ' modal dialog's message loop.
        Dim zamanlayici As New Timer With {.Interval = 200}
        AddHandler zamanlayici.Tick, Sub()
                                         For Each form In Application.OpenForms.Cast(Of Form).ToList()
                                             ' A form whose private "owner" field holds a
                                             ' FileDialog is that dialog's window; other forms
                                             ' give Nothing through ?. and are skipped, as are all
                                             ' dialogs once every file has been handed over.
                                             Dim dialog = TryCast(form.GetType().GetField("owner", BindingFlags.NonPublic Or BindingFlags.Instance)?.GetValue(form), FileDialog)
                                             If dialog Is Nothing OrElse sira >= dosyalar.Length Then Continue For
                                             ' The dialog lists the folder on a thread of its own; answering before it is done hangs it.
                                             bekleme += 1
                                             ' With a 200 ms interval, five ticks wait about a
                                             ' second before answering; resetting the count makes
                                             ' each later dialog wait again.
                                             If bekleme < 5 Then Continue For
                                             bekleme = 0
                                             Dim alan = Function(ad As String) GetType(FileDialog).GetField(ad, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dialog)
                                             ' The path goes into the dialog's file-name box and
                                             ' Open is clicked; sira moves on first, so a dialog
                                             ' that opens next gets the next file.
                                             CType(alan("fileNameComboBox"), ComboBox).Text = dosyalar(sira)
                                             sira += 1
                                             CType(alan("openSaveButton"), Button).PerformClick()
                                         Next
                                     End Sub
        zamanlayici.Start()
        Try
            islem()
        Finally
            ' Stopped in Finally, so even if islem throws the timer cannot answer dialogs opened
            ' later.
            zamanlayici.Stop()
            zamanlayici.Dispose()
        End Try
    End Sub

    Private Shared Function Girdi(Of T As Control)(form As proseskalitegirisform, sira As Integer) As T
        ' Matches the exact type rather than using OfType, so derived editors (e.g. ComboBoxEdit
        ' under TextEdit) are not counted; sira counts in Controls order among controls of that
        ' one type.
        Return form.Container1.Controls.Cast(Of Control).Where(Function(c) c.GetType() Is GetType(T)).Cast(Of T).ElementAt(sira)
    End Function

    Private Shared Function Dugme(form As proseskalitegirisform, metin As String) As SimpleButton
        ' First throws if no button has this caption.
        Return form.Container1.Controls.OfType(Of SimpleButton).First(Function(b) b.Text = metin)
    End Function

    Private Shared Function Galeri(form As proseskalitegirisform) As DevExpress.XtraBars.Ribbon.GalleryItemGroup
        ' Single throws unless the form holds exactly one gallery; the images are read from its
        ' first group.
        Return form.Container1.Controls.OfType(Of DevExpress.XtraBars.Ribbon.GalleryControl).Single().Gallery.Groups(0)
    End Function

    ''' <summary>The grid's new-item row.</summary>
    Private Const YeniSatir As Integer = Integer.MinValue + 1

    ''' <summary>Opens the cell's editor as a click on it does and returns it; on the new-item row this adds the row.</summary>
    Private Shared Function HucreAc(gorunum As GridView, satir As Integer, alan As String) As BaseEdit
        ' Focusing the row and column before ShowEditor opens the editor on that cell; on the
        ' new-item handle, this is what starts a new row.
        gorunum.FocusedRowHandle = satir
        gorunum.FocusedColumn = gorunum.Columns(alan)
        gorunum.ShowEditor()
        ' Nothing if no editor opened, and callers then fail on it.
        Return gorunum.ActiveEditor
    End Function

    ''' <summary>Types a value into a cell; returns the row's handle.</summary>
    Private Shared Function HucreYaz(gorunum As GridView, satir As Integer, alan As String, deger As Object) As Integer
        HucreAc(gorunum, satir, alan).EditValue = deger
        ' Closing the editor posts the value; on the new-item row the focus then sits on the newly
        ' added row, so the returned handle is that row's real handle, which callers reuse.
        gorunum.CloseEditor()
        Return gorunum.FocusedRowHandle
    End Function

    ''' <summary>Picks an entry of a cell's drop-down list.</summary>
    Private Shared Sub HucreSec(gorunum As GridView, satir As Integer, alan As String, metin As String)
        ' The cell editor hosts a Windows Forms ComboBox; a text not in its list gives IndexOf -1,
        ' which clears the selection.
        Dim kutu = HucreAc(gorunum, satir, alan).Controls.OfType(Of ComboBox).Single()
        kutu.SelectedIndex = kutu.Items.Cast(Of Object).Select(Function(o) o.ToString()).ToList().IndexOf(metin)
        gorunum.CloseEditor()
    End Sub

    ''' <summary>Presses a button of a cell's editor.</summary>
    Private Shared Sub HucreDugmesi(gorunum As GridView, satir As Integer, alan As String, Optional baslik As String = Nothing)
        Dim editor = HucreAc(gorunum, satir, alan)
        ' Editor buttons sit two levels down, inside a child of the editor; each button's Tag
        ' holds its EditorButton.
        Dim dugmeler = editor.Controls.Cast(Of Control).SelectMany(Function(c) c.Controls.Cast(Of Control)).OfType(Of Button)()
        ' baslik Nothing presses the first button; "" matches a button with an empty caption.
        dugmeler.First(Function(b) baslik Is Nothing OrElse DirectCast(b.Tag, DevExpress.XtraEditors.Controls.EditorButton).Caption = baslik).PerformClick()
        gorunum.CloseEditor()
    End Sub

    <Fact>
    Public Sub FormListesiEklerKaydederSilineniPasifYaparVeGizler()
        Baglan()
        ' Yes answers the delete confirmation below.
        Dim mesajlar As New MesajKutulari With {.Cevap = DialogResult.Yes}
        Dim liste As New proseskaliteformkayit
        liste.Show()
        Dim giris = HucreYaz(liste.GridView1, YeniSatir, "ACK", "Giriş Kontrol")
        Dim cikis = HucreYaz(liste.GridView1, YeniSatir, "ACK", "Çıkış Kontrol")
        Dim satirlar = {CType(liste.GridView1.GetRow(giris), PROSESKALITEFORM), CType(liste.GridView1.GetRow(cikis), PROSESKALITEFORM)}
        ' Opening fields on an unsaved form is refused with only a message.
        mesajlar.Calistir(Sub() HucreDugmesi(liste.GridView1, giris, ""))
        Assert.Equal({"Kaydetmeden önce alanlar görüntülenemez."}, mesajlar.Mesajlar)
        mesajlar.Calistir(Sub() liste.btnOk.PerformClick())
        ' Save writes the keys back onto the same row objects, so ID > 0 is read straight from
        ' them.
        Assert.All(satirlar, Sub(f) Assert.True(f.ID > 0 AndAlso f.AKTIF))
        Assert.Equal({"Giriş Kontrol", "Çıkış Kontrol"}, Oku("SELECT ACK FROM PROSESKALITEFORM ORDER BY ID").Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))))

        Dim acilan As proseskaliteformalankayit = Nothing
        ' FormdaCalis gets the proseskaliteformalankayit that the second lambda opens; Cancel
        ' closes it so the test can go on.
        FormdaCalis(Of proseskaliteformalankayit)(Sub(f)
                                                      acilan = f
                                                      f.btnCancel.PerformClick()
                                                  End Sub, Sub() HucreDugmesi(liste.GridView1, giris, ""))
        Assert.NotNull(acilan)

        liste.GridView1.FocusedRowHandle = cikis
        mesajlar.Calistir(Sub()
                              liste.btnSil.PerformClick()
                              liste.btnOk.PerformClick()
                          End Sub)
        liste.Dispose()
        ' Deleting a saved form keeps its row and sets AKTIF to false.
        Assert.False(CBool(Oku("SELECT AKTIF FROM PROSESKALITEFORM WHERE ID = " & satirlar(1).ID).Rows(0)(0)))
        Using yeni As New proseskaliteformkayit
            ' As a selection form it lists only active forms: one row, and OK returns it as
            ' SelectedRow.
            yeni.SecimFormuOlarakAyarla()
            yeni.Show()
            Assert.Equal(1, yeni.GridView1.DataRowCount)
            yeni.GridView1.FocusedRowHandle = 0
            yeni.btnOk.PerformClick()
            Assert.Equal(DialogResult.OK, yeni.DialogResult)
            Assert.Equal(satirlar(0).ID, yeni.SelectedRow.ID)
        End Using
    End Sub

    <Fact>
    Public Sub KayitliAlaninTuruSecilenSatiraYazilir()
        Baglan()
        Dim alanlar As New proseskaliteformalankayit(OrnekForm().ID)
        alanlar.Show()
        ' Row 1 ("Adet", TUR 1) set to "Tarih" becomes 4, while rows 0 and 2 keep 0 and 2, so the
        ' type goes to the chosen row only.
        HucreSec(alanlar.GridView1, 1, "TUR", "Tarih")
        Assert.Equal({0S, 4S, 2S}, Enumerable.Range(0, 3).Select(Function(i) CShort(alanlar.GridView1.GetRowCellValue(i, "TUR"))))
        alanlar.Dispose()
    End Sub

    <Fact>
    Public Sub VirgulluSayiVarsayilaniKesirliYazilir()
        Baglan()
        Using alanlar As New proseskaliteformalankayit(OrnekForm().ID)
            alanlar.Show()
            ' Row 2 is "Ağırlık" (decimal type); its editor is a NumericUpDown, and the text is
            ' typed into that control's inner TextBox.
            Dim kutu = HucreAc(alanlar.GridView1, 2, "VARSAYILANDEGER").Controls.OfType(Of NumericUpDown).Single().Controls.OfType(Of TextBox).Single()
            kutu.Focus()
            kutu.SelectAll()
            Yaz(kutu, "2,5")
            ' Moving focus to the grid makes the NumericUpDown leave and take the typed text
            ' before the grid editor closes.
            alanlar.GridControl1.Focus()
            alanlar.GridView1.CloseEditor()
            alanlar.btnOk.PerformClick()
        End Using
        ' "2,5" typed with a comma must be saved as 2.5.
        Assert.Equal(2.5D, CDec(Oku("SELECT VARSAYILANDEGER FROM PROSESKALITEFORMALAN WHERE ACK = 'Ağırlık'").Rows(0)(0)))
    End Sub

    <Fact>
    Public Sub AlanlarHatadanSonraYenidenKaydedilir()
        Baglan()
        Dim form As New PROSESKALITEFORM With {.ACK = "Giriş Kontrol", .AKTIF = True}
        Veritabani.UretimEngine.Insert(form)
        Dim mesajlar As New MesajKutulari
        Using alanlar As New proseskaliteformalankayit(form.ID)
            alanlar.Show()
            HucreYaz(alanlar.GridView1, YeniSatir, "ACK", "Not")
            HucreYaz(alanlar.GridView1, YeniSatir, "ACK", "Adet")
            ' Dropping a column the save writes makes OK fail; the message must name the column.
            Calistir("ALTER TABLE PROSESKALITEFORM DROP COLUMN OZELLIKLERIGORUNTULE")
            mesajlar.Calistir(Sub() alanlar.btnOk.PerformClick())
            Assert.Contains(mesajlar.Mesajlar, Function(m) m.Contains("OZELLIKLERIGORUNTULE"))
            ' No field rows remain, so the failed save left nothing behind; after the column is
            ' restored, the same two fields save once, in order.
            Assert.Equal(0, Oku("SELECT * FROM PROSESKALITEFORMALAN").Rows.Count)
            Calistir("ALTER TABLE PROSESKALITEFORM ADD OZELLIKLERIGORUNTULE bit NOT NULL DEFAULT 0")
            alanlar.btnOk.PerformClick()
            Assert.Equal(DialogResult.OK, alanlar.DialogResult)
        End Using
        Assert.Equal({"Not", "Adet"}, Oku("SELECT ACK FROM PROSESKALITEFORMALAN ORDER BY SIRA").Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))))
    End Sub

    <Fact>
    Public Sub AlanlarHerTurleTanimlanirSiralanirVeKaydedilir()
        Baglan()
        Dim form As New PROSESKALITEFORM With {.ACK = "Giriş Kontrol", .AKTIF = True}
        Veritabani.UretimEngine.Insert(form)
        Dim sablon = Path.Combine(Path.GetTempPath(), "kalite" & Guid.NewGuid.ToString("N") & ".png")
        Dim sablonResmi = Resim(Color.Blue)
        File.WriteAllBytes(sablon, sablonResmi)
        Dim mesajlar As New MesajKutulari With {.Cevap = DialogResult.Yes}
        Dim alanlar As New proseskaliteformalankayit(form.ID)
        alanlar.Show()
        Dim gorunum = alanlar.GridView1
        ' TUR is the index in this list; the tenth entry (a second "Yazı") is added only to be
        ' deleted.
        Dim turler = {"Yazı", "Tam Sayı", "Virgüllü Sayı", "Evet/Hayır", "Tarih", "Seçenek", "Eklenebilir Görüntü", "Başlık", "Sabit Görüntü", "Yazı"}
        For i = 0 To turler.Length - 1
            Dim satir = HucreYaz(gorunum, YeniSatir, "ACK", "Alan " & i)
            HucreSec(gorunum, satir, "TUR", turler(i))
        Next
        ' SIRA runs 1..10 in the order the rows were added.
        Assert.Equal(Enumerable.Range(1, 10).Select(Function(i) CShort(i)), Enumerable.Range(0, 10).Select(Function(i) CShort(gorunum.GetRowCellValue(i, "SIRA"))))
        ' Defaults by type: row 1 an integer, row 3 a checked box, row 4 a date.
        HucreYaz(gorunum, 1, "VARSAYILANDEGER", 5)
        HucreAc(gorunum, 3, "VARSAYILANDEGER").Controls.OfType(Of CheckBox).Single().CheckState = CheckState.Checked
        gorunum.CloseEditor()
        HucreYaz(gorunum, 4, "VARSAYILANDEGER", New Date(2026, 12, 15))
        FormdaCalis(Of proseskaliteformalansecenekkayit)(Sub(f)
                                                             HucreYaz(f.GridView1, YeniSatir, "ACK", "Kırmızı")
                                                             HucreYaz(f.GridView1, YeniSatir, "ACK", "Mavi")
                                                             f.btnOk.PerformClick()
                                                         End Sub, Sub()
                                                                      gorunum.FocusedRowHandle = 5
                                                                      ' With row 5 ("Seçenek") focused, the button opens
                                                                      ' the option list, where two options are added and
                                                                      ' saved.
                                                                      mesajlar.Calistir(Sub() alanlar.btnSecenekleriGoster.PerformClick())
                                                                  End Sub)
        ' The default of a choice field is picked from the options just saved.
        HucreSec(gorunum, 5, "VARSAYILANDEGER", "Mavi")
        ' Row 8 ("Sabit Görüntü"): "Seç" opens a file dialog, and the chosen file's bytes become
        ' the cell's Base64 default.
        DosyaSec(Sub() HucreDugmesi(gorunum, 8, "VARSAYILANDEGER", "Seç"), sablon)
        Assert.Equal(Convert.ToBase64String(sablonResmi), gorunum.GetRowCellValue(8, "VARSAYILANDEGER"))
        FormdaCalis(Of goruntugosterform)(Sub(f)
                                              Assert.Equal(16, f.PictureEdit1.Image.Width)
                                              f.Close()
                                          End Sub, Sub() HucreDugmesi(gorunum, 8, "VARSAYILANDEGER", "Göster"))
        ' Row 9 is deleted after confirmation, leaving 9 fields.
        gorunum.FocusedRowHandle = 9
        mesajlar.Calistir(Sub() alanlar.btnSil.PerformClick())
        gorunum.FocusedRowHandle = 1
        ' Down then up leaves the order unchanged; the assertions below check the moves keep SIRA
        ' consistent.
        alanlar.btnAsagiKaydir.PerformClick()
        alanlar.btnYukariKaydir.PerformClick()
        ' Sets MAMULRESIMLERINIGOSTER; OZELLIKLERIGORUNTULE stays false.
        alanlar.ceMamulResimleriniGoruntule.Checked = True
        alanlar.btnOk.PerformClick()
        Assert.Equal(DialogResult.OK, alanlar.DialogResult)
        alanlar.Dispose()
        File.Delete(sablon)

        Dim kayitli = Oku("SELECT ACK, TUR, SIRA, VARSAYILANDEGER FROM PROSESKALITEFORMALAN ORDER BY SIRA").Rows.Cast(Of DataRow).ToList()
        Assert.Equal(Enumerable.Range(0, 9).Select(Function(i) "Alan " & i), kayitli.Select(Function(r) CStr(r("ACK"))))
        Assert.Equal(Enumerable.Range(0, 9).Select(Function(i) CShort(i)), kayitli.Select(Function(r) CShort(r("TUR"))))
        ' Take(8) with index 4 skipped gives rows 0,1,2,3,5,6,7 → "", "5", "", "True", "Mavi", "",
        ' "".
        Assert.Equal({"", "5", "", "True", "Mavi", "", ""}, kayitli.Take(8).Where(Function(r, i) i <> 4).Select(Function(r) CStr(r("VARSAYILANDEGER"))))
        ' The date is compared as Date.ToString() in this same process, so the culture format
        ' matches.
        Assert.Equal(New Date(2026, 12, 15).ToString(), kayitli(4)("VARSAYILANDEGER"))
        Assert.Equal(Convert.ToBase64String(sablonResmi), kayitli(8)("VARSAYILANDEGER"))
        Assert.Equal({"Kırmızı", "Mavi"}, Oku("SELECT ACK FROM PROSESKALITEFORMALANSECENEK ORDER BY ID").Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))))
        Dim kayitliForm = Oku("SELECT MAMULRESIMLERINIGOSTER, OZELLIKLERIGORUNTULE FROM PROSESKALITEFORM").Rows(0)
        Assert.True(CBool(kayitliForm(0)))
        Assert.False(CBool(kayitliForm(1)))
    End Sub

    <Fact>
    Public Sub KayitGirilirFotografEklenirKaydedilirVeYenidenAcilinca()
        Baglan()
        Dim form = OrnekForm()
        Dim uretim = UretimEkle("U1")
        Dim foto = Path.Combine(Path.GetTempPath(), "kalite" & Guid.NewGuid.ToString("N") & ".png")
        File.WriteAllBytes(foto, Resim(Color.Red))
        Dim mesajlar As New MesajKutulari
        ' A new, unsaved record for the sample form and one production.
        Dim giris As New proseskalitegirisform(form.ID, uretim, New PROSESKALITEFORMKAYDI With {.FORMID = form.ID, .URETIMID = uretim})
        giris.Show()
        ' The second TextEdit shows the "Adet" default "5"; the fixed image loads into the
        ' PictureEdit.
        Assert.Equal("5", Girdi(Of TextEdit)(giris, 1).Text)
        Assert.Equal({"Kırmızı", "Mavi"}, Girdi(Of ComboBoxEdit)(giris, 0).Properties.Items.Cast(Of Object).Select(Function(o) o.ToString()))
        Assert.NotNull(Girdi(Of PictureEdit)(giris, 0).Image)
        Girdi(Of TextEdit)(giris, 0).Text = "ilk kontrol"
        Girdi(Of TextEdit)(giris, 1).Text = "12"
        Girdi(Of CheckEdit)(giris, 0).Checked = True
        Girdi(Of ComboBoxEdit)(giris, 0).SelectedIndex = 1
        ' "Görüntü Yükle" opens a file dialog; the chosen photo appears as one gallery item.
        DosyaSec(Sub() Dugme(giris, "Görüntü Yükle").PerformClick(), foto)
        Assert.Single(Galeri(giris).Items)
        mesajlar.Calistir(Sub() giris.btnOk.PerformClick())
        Assert.True(giris.KaydedildiMi)
        giris.Dispose()

        Dim kayit = New DbProsesKaliteFormKaydi().ToViewList(form.ID, uretim).Single()
        Dim degerler = Oku("SELECT ACK, DEGER, PROSESKALITEFORMDEGER.ID FROM PROSESKALITEFORMDEGER JOIN PROSESKALITEFORMALAN ON PROSESKALITEFORMALAN.ID = FORMALANID WHERE KAYITID = " & kayit.ID).Rows.Cast(Of DataRow).ToDictionary(Function(r) CStr(r("ACK")))
        ' One value row per field, all 9, including the heading and fixed-image fields.
        Assert.Equal(9, degerler.Count)
        Assert.Equal("ilk kontrol", degerler("Not")("DEGER"))
        Assert.Equal("12", degerler("Adet")("DEGER"))
        Assert.Equal("True", degerler("Uygun")("DEGER"))
        Assert.Equal("Mavi", degerler("Renk")("DEGER"))
        ' Photos hang off the "Fotoğraflar" value's ID; ISIM is the file name without extension,
        ' and DATA holds the exact file bytes.
        Dim fotograflar = New DbProsesKaliteFormFotograf().ToList(CInt(degerler("Fotoğraflar")("ID")))
        Assert.Equal(Path.GetFileNameWithoutExtension(foto), fotograflar.Single().ISIM)
        Assert.Equal(File.ReadAllBytes(foto), fotograflar.Single().DATA)

        ' Reopened with the saved record, the form shows the stored text, check, choice and photo.
        giris = New proseskalitegirisform(form.ID, uretim, kayit)
        giris.Show()
        Assert.Equal("ilk kontrol", Girdi(Of TextEdit)(giris, 0).Text)
        Assert.True(Girdi(Of CheckEdit)(giris, 0).Checked)
        Assert.Equal("Mavi", Girdi(Of ComboBoxEdit)(giris, 0).Text)
        Assert.Equal(Path.GetFileNameWithoutExtension(foto), Galeri(giris).Items.Single().Description)
        Girdi(Of TextEdit)(giris, 0).Text = "düzeltildi"
        ' Checking the gallery item marks it for "Sil"; Yes confirms the removal.
        Galeri(giris).Items(0).Checked = True
        mesajlar.Cevap = DialogResult.Yes
        mesajlar.Calistir(Sub()
                              Dugme(giris, "Sil").PerformClick()
                              giris.btnOk.PerformClick()
                          End Sub)
        giris.Dispose()
        File.Delete(foto)
        ' The same value row (same ID) is updated, and the count stays 9, so editing does not add
        ' value rows.
        Assert.Equal("düzeltildi", Oku("SELECT DEGER FROM PROSESKALITEFORMDEGER WHERE ID = " & CInt(degerler("Not")("ID"))).Rows(0)(0))
        Assert.Equal(9, Oku("SELECT * FROM PROSESKALITEFORMDEGER").Rows.Count)
        Assert.Empty(New DbProsesKaliteFormFotograf().ToList(CInt(degerler("Fotoğraflar")("ID"))))
        ' Editing sets DUZENLEME_TARIHI.
        Assert.NotNull(New DbProsesKaliteFormKaydi().ToViewList(form.ID, uretim).Single().DUZENLEME_TARIHI)
    End Sub

    <Fact>
    Public Sub KayitlarListedenEklenirDuzenlenirSilinir()
        Baglan()
        Dim form = OrnekForm()
        Dim uretim = UretimEkle("U1")
        ' A record for another production (uretim + 1) must stay out of this list and survive the
        ' delete below.
        Veritabani.UretimEngine.Insert(New PROSESKALITEFORMKAYDI With {.FORMID = form.ID, .URETIMID = uretim + 1, .KAYIT_TARIHI = Now, .KAYIT_KULID = 1})
        Dim mesajlar As New MesajKutulari With {.Cevap = DialogResult.Yes}
        Dim gorulen As String = Nothing
        Using liste As New proseskaliteformkayitlar(form.ID, uretim)
            liste.Show()
            Assert.Equal(0, liste.GridView1.DataRowCount)
            mesajlar.Calistir(Sub() FormdaCalis(Of proseskalitegirisform)(Sub(g)
                                                                              Girdi(Of TextEdit)(g, 0).Text = "ilk"
                                                                              g.btnOk.PerformClick()
                                                                          End Sub, Sub() liste.btnEkle.PerformClick()))
            Dim kayit As ProsesKaliteFormKaydiViewModel = liste.GridView1.GetFocusedRow()
            Assert.Equal(1, liste.GridView1.DataRowCount)
            Assert.Equal("Kaydeden", kayit.KAYIT_KUL)
            Assert.Null(kayit.DUZENLEME_TARIHI)
            mesajlar.Calistir(Sub() FormdaCalis(Of proseskalitegirisform)(Sub(g)
                                                                              gorulen = Girdi(Of TextEdit)(g, 0).Text
                                                                              Girdi(Of TextEdit)(g, 0).Text = "ikinci"
                                                                              g.btnOk.PerformClick()
                                                                          End Sub, Sub() liste.btnDuzenle.PerformClick()))
            Assert.Equal("ilk", gorulen)
            Assert.NotNull(CType(liste.GridView1.GetFocusedRow(), ProsesKaliteFormKaydiViewModel).DUZENLEME_TARIHI)
            Dim kullanicilar = Oku("SELECT KAYIT_KULID, DUZENLEME_KULID FROM PROSESKALITEFORMKAYDI WHERE URETIMID = " & uretim).Rows(0)
            ' Both the creating and the editing user are the logged-in user's key.
            Assert.Equal({CInt(girisyapankullaniciref), CInt(girisyapankullaniciref)}, {CInt(kullanicilar(0)), CInt(kullanicilar(1))})
            ' Single confirms the edit updated the one "Not" value instead of adding one.
            Assert.Equal("ikinci", Oku("SELECT DEGER FROM PROSESKALITEFORMDEGER JOIN PROSESKALITEFORMALAN ON PROSESKALITEFORMALAN.ID = FORMALANID WHERE ACK = 'Not'").Rows.Cast(Of DataRow).Single()(0))
            mesajlar.Calistir(Sub() liste.btnSil.PerformClick())
            Assert.Equal(0, liste.GridView1.DataRowCount)
        End Using
        ' Only the other production's record remains after the delete.
        Assert.Equal({uretim + 1}, Oku("SELECT URETIMID FROM PROSESKALITEFORMKAYDI").Rows.Cast(Of DataRow).Select(Function(r) CInt(r(0))))
    End Sub

    <Fact>
    Public Sub KayitKaydiHatadaGeriAlinirYenidenKaydedilir()
        Baglan()
        Dim form = OrnekForm()
        Dim uretim = UretimEkle("U1")
        Dim foto = Path.Combine(Path.GetTempPath(), "kalite" & Guid.NewGuid.ToString("N") & ".png")
        File.WriteAllBytes(foto, Resim(Color.Red))
        Dim mesajlar As New MesajKutulari
        Using giris As New proseskalitegirisform(form.ID, uretim, New PROSESKALITEFORMKAYDI With {.FORMID = form.ID, .URETIMID = uretim})
            giris.Show()
            DosyaSec(Sub() Dugme(giris, "Görüntü Yükle").PerformClick(), foto)
            ' Dropping ISIM makes the photo insert fail after the record and its values are
            ' written.
            Calistir("ALTER TABLE PROSESKALITEFORMFOTOGRAF DROP COLUMN ISIM")
            mesajlar.Calistir(Sub() giris.btnOk.PerformClick())
            Assert.False(giris.KaydedildiMi)
            Assert.Contains(mesajlar.Mesajlar, Function(m) m.Contains("ISIM"))
            ' No record or value rows remain, so the whole save was rolled back and KaydedildiMi
            ' stays false.
            Assert.Equal(0, Oku("SELECT * FROM PROSESKALITEFORMKAYDI").Rows.Count)
            Assert.Equal(0, Oku("SELECT * FROM PROSESKALITEFORMDEGER").Rows.Count)
            Calistir("ALTER TABLE PROSESKALITEFORMFOTOGRAF ADD ISIM nvarchar(250) NULL")
            ' After the column is restored, the same form saves: 1 record, 9 values, 1 photo, with
            ' nothing left over from the failed try.
            mesajlar.Calistir(Sub() giris.btnOk.PerformClick())
            Assert.True(giris.KaydedildiMi)
        End Using
        File.Delete(foto)
        Assert.Equal(1, Oku("SELECT * FROM PROSESKALITEFORMKAYDI").Rows.Count)
        Assert.Equal(9, Oku("SELECT * FROM PROSESKALITEFORMDEGER").Rows.Count)
        Assert.Equal(1, Oku("SELECT * FROM PROSESKALITEFORMFOTOGRAF").Rows.Count)
    End Sub

    <Fact>
    Public Sub ExcelKayitBasinaBirSatirDegerAlaniBasinaBirSutunVerir()
        Baglan()
        Dim form = OrnekForm()
        Dim mesajlar As New MesajKutulari
        For Each uno In {"U1", "U2"}
            Dim uretim = UretimEkle(uno)
            Using giris As New proseskalitegirisform(form.ID, uretim, New PROSESKALITEFORMKAYDI With {.FORMID = form.ID, .URETIMID = uretim})
                giris.Show()
                Girdi(Of TextEdit)(giris, 0).Text = "not " & uno
                ' Assigns the comparison: true only for U1.
                Girdi(Of CheckEdit)(giris, 0).Checked = uno = "U1"
                mesajlar.Calistir(Sub() giris.btnOk.PerformClick())
            End Using
        Next
        ' The second argument is an extra SQL condition; "" applies none, and the last line passes
        ' "URETIM.UNO = 'U2'".
        Dim tablo = New DbProsesKaliteKontrolForm().ToExcel(form.ID, "")
        Assert.Equal(2, tablo.Rows.Count)
        Assert.Equal({"UretimNo", "BelgeNo", "UretimAciklama"}, tablo.Columns.Cast(Of DataColumn).Take(3).Select(Function(c) c.ColumnName))
        ' After the three fixed columns comes one column per field, captioned by name in SIRA
        ' order; the photo and fixed-image fields get none.
        Assert.Equal({"Not", "Adet", "Ağırlık", "Uygun", "Üretim Tarihi", "Renk", "Ölçüler"}, tablo.Columns.Cast(Of DataColumn).Skip(3).Select(Function(c) c.Caption))
        ' Column names differ from captions, so columns are looked up by caption.
        Dim uygun = tablo.Columns.Cast(Of DataColumn).Single(Function(c) c.Caption = "Uygun").ColumnName
        Dim notSutunu = tablo.Columns.Cast(Of DataColumn).Single(Function(c) c.Caption = "Not").ColumnName
        Assert.Equal({"U1", "U2"}, tablo.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("UretimNo"))))
        ' Booleans are written as Evet/Hayır.
        Assert.Equal({"Evet", "Hayır"}, tablo.Rows.Cast(Of DataRow).Select(Function(r) CStr(r(uygun))))
        Assert.Equal({"not U1", "not U2"}, tablo.Rows.Cast(Of DataRow).Select(Function(r) CStr(r(notSutunu))))
        Assert.Equal("B-U2", New DbProsesKaliteKontrolForm().ToExcel(form.ID, "URETIM.UNO = 'U2'").Rows.Cast(Of DataRow).Single()("BelgeNo"))
    End Sub

    <Fact>
    Public Sub DbSiniflariVeGirisFormuGecersizDegerleriReddeder()
        ' Zero IDs, a negative production ID and a Nothing record are each rejected with the
        ' parameter's name.
        Assert.Equal("formId", Assert.Throws(Of ArgumentOutOfRangeException)(Function() New DbProsesKaliteFormKaydi().ToViewList(0, 1)).ParamName)
        Assert.Equal("uretimId", Assert.Throws(Of ArgumentOutOfRangeException)(Function() New DbProsesKaliteFormKaydi().ToViewList(1, -1)).ParamName)
        Assert.Equal("formId", Assert.Throws(Of ArgumentOutOfRangeException)(Function() New DbProsesKaliteKontrolForm().ToExcel(0, "")).ParamName)
        Dim kayit As New PROSESKALITEFORMKAYDI
        Assert.Equal("formId", Assert.Throws(Of ArgumentOutOfRangeException)(Function() New proseskalitegirisform(0, 1, kayit)).ParamName)
        Assert.Equal("uretimId", Assert.Throws(Of ArgumentOutOfRangeException)(Function() New proseskalitegirisform(1, 0, kayit)).ParamName)
        Assert.Equal("kayit", Assert.Throws(Of ArgumentNullException)(Function() New proseskalitegirisform(1, 1, Nothing)).ParamName)
    End Sub
End Class
