' Builds a quality-control entry form at run time from the field definitions stored for one form,
' shows an editor for each field, and saves the entered values and attached photos against a
' record. The constructor loads the form. Init then loads its fields in SIRA order and any saved
' values of the record, and calls one builder per field type. Each builder adds its controls to
' Container1 below the previous ones and appends an AlanDeger to _liste. Each AlanDeger pairs a
' value entity with a closure that copies the editor's content into it. On OK every closure runs,
' and the record, values and photos are written in one transaction that is rolled back as a whole
' on any error.
Imports AngelORM
Imports DevExpress.XtraBars.Ribbon
Imports DevExpress.XtraGrid
Imports System.ComponentModel.DataAnnotations
Imports System.IO

Public Class proseskalitegirisform

    ' Alan Deger çiftlerini oluşturduktan sonra oluşan yeni değeri 
    ' Dolaştırmak için bir AlanDeger nesnesi ve 
    ' Uzaktan yeni değeri güncellemek için Control referansı
    ' Gerekiyor.
    Private Class AlanDeger
        ''' <summary>
        ''' The editor that the pass in Init moves to the shared left edge. It is Nothing for image,
        ''' heading and fixed-image fields, so that pass never moves their controls.
        ''' </summary>
        Public Property Control As DevExpress.XtraEditors.BaseEdit
        ''' <summary>
        ''' The value row for this field, either loaded from the record or created new with ID 0.
        ''' This is the object btnOk_Click inserts or updates.
        ''' </summary>
        Public Property Deger As PROSESKALITEFORMDEGER
        Public Property Alan As PROSESKALITEFORMALAN
        ''' <summary>
        ''' Photos shown in the gallery, kept in the same order as its items, so a gallery index
        ''' also indexes this list. Only image fields fill it.
        ''' </summary>
        Public Property Fotograflar As New List(Of PROSESKALITEFORMFOTOGRAF)
        ''' <summary>
        ''' Photos the user removed. At save they are left out of the inserts, and those with a
        ''' nonzero ID are deleted.
        ''' </summary>
        Public Property SilinenFotograflar As New List(Of PROSESKALITEFORMFOTOGRAF)
        ''' <summary>
        ''' Copies the editor's content into Deger.DEGER. It runs once per field at save time,
        ''' before the value is written.
        ''' </summary>
        Public Property DegerYenile As Action
    End Class

    Private _formId As Int32
    Private _form As PROSESKALITEFORM
    Private _uretimId As Int32
    Private _kayit As PROSESKALITEFORMKAYDI
    Private _alanlar As List(Of PROSESKALITEFORMALAN)
    Private _degerler As List(Of PROSESKALITEFORMDEGER)
    Private _liste As List(Of AlanDeger)
    ''' <summary>
    ''' Vertical position where the next field starts. Each builder moves it to the bottom of what
    ''' it added, and Init adds a 7-pixel gap after every field.
    ''' </summary>
    Private _sonYukseklikKonumu As Int32
    ''' <summary>
    ''' Left edge for the editors: the widest label plus margin seen so far, but never below 100.
    ''' </summary>
    Private _maksimumGenislik As Int32 = 100
    Private _labelMarginRight As Int32 = 5
    Private _font As New Font("Tahoma", 12)
    ''' <summary>
    ''' Set to True only after the transaction commits, so a caller can tell after the dialog closes
    ''' whether anything was saved.
    ''' </summary>
    Public KaydedildiMi As Boolean = False

    Public Sub New(formId As Int32, uretimId As Int32, kayit As PROSESKALITEFORMKAYDI)
        ' All three arguments are checked before any control is created, so a bad call fails
        ' without building the form.
        If formId <= 0 Then Throw New ArgumentOutOfRangeException("formId")
        If uretimId <= 0 Then Throw New ArgumentOutOfRangeException("uretimId")
        If kayit Is Nothing Then Throw New ArgumentNullException("kayit")
        InitializeComponent()
        _formId = formId
        ' First throws when no form has this ID, so the dialog cannot open for an unknown form.
        _form = Veritabani.UretimEngine.ProsesKaliteForm.Where(Function(x) x.ID = _formId).ToList.First
        _uretimId = uretimId
        _kayit = kayit
        ' Init reads _formId, _form and _kayit, so it must run after these assignments.
        Init()
    End Sub


    Private Sub Init()
        ' Form alanlarını yükle
        _alanlar = Veritabani.UretimEngine.ProsesKaliteFormAlan.Where(Function(x) x.FORMID = _formId).ToList
        ' Sorting by SIRA fixes the top-to-bottom order of the fields, because each builder places
        ' its controls below the previous one.
        _alanlar = _alanlar.OrderBy(Function(x) x.SIRA).ToList()

        ' Kayıtlı olan bir kontrol değerini yükle
        If _kayit.ID <> 0 Then
            ' A record with ID 0 is not saved yet and has no values. Otherwise its saved values
            ' are loaded so each builder can fill its editor from them instead of from the field
            ' default.
            _degerler = Veritabani.UretimEngine.ProsesKaliteFormDeger.Where(Function(x) x.KAYITID = _kayit.ID).ToList
            ' Every loaded value is stamped with the current user, so each value updated at save
            ' carries that user.
            _degerler.ForEach(Sub(x) x.KULID = girisyapankullaniciref)
        Else
            _degerler = New List(Of PROSESKALITEFORMDEGER)
        End If

        _liste = New List(Of AlanDeger)

        ' Kontrol formunun tüm alanlarını görüntüye dök (maket)
        For i As Int32 = 0 To _alanlar.Count - 1
            ' Each listed type has its own builder. Any other type, including TamSayi and
            ' VirgulluSayi, falls through to the text builder, which adds a numeric mask for those
            ' two.
            If _alanlar(i).TUR = ProsesKaliteFormAlanTur.EvetHayir Then
                EvetHayirAlaniOlustur(_alanlar(i), i)
            ElseIf _alanlar(i).TUR = ProsesKaliteFormAlanTur.Tarih Then
                TarihAlaniOlustur(_alanlar(i), i)
            ElseIf _alanlar(i).TUR = ProsesKaliteFormAlanTur.Secenek Then
                SecenekAlaniOlustur(_alanlar(i), i)
            ElseIf _alanlar(i).TUR = ProsesKaliteFormAlanTur.EklenebilirGoruntu Then
                GoruntuAlaniOlustur(_alanlar(i), i)
            ElseIf _alanlar(i).TUR = ProsesKaliteFormAlanTur.Baslik Then
                BaslikAlaniOlustur(_alanlar(i), i)
            ElseIf _alanlar(i).TUR = ProsesKaliteFormAlanTur.SabitGoruntu Then
                SabitGoruntuAlaniOlustur(_alanlar(i), i)
            Else
                YaziAlaniOlustur(_alanlar(i), i)
            End If

            ' Son konum sabit tutuluyor;
            ' Oluşturulmuş olan tüm dinamik nesnelerin left konumunu maksimumGenisligi ile güncelle
            ' Böylelikle tüm Control'ler aynı yükseklikten başlamış oluyor.
            _liste.ForEach(Sub(x) If x.Control IsNot Nothing Then x.Control.Left = _maksimumGenislik)
            ' Worked example: with labels 80 and 140 pixels wide and a 5-pixel margin, the first
            ' field keeps Left 100 (Max of 100 and 85). The second field raises the edge to 145,
            ' and the pass above moves the first editor to 145 as well.
            _sonYukseklikKonumu += 7
        Next

        ' When the properties panel is hidden, its width is given to the field container.
        If _form.OZELLIKLERIGORUNTULE Then
            'Hiç bir şey yapma
        Else
            XtraTabControl1.Visible = False
            lblOzellikler.Visible = False
            Container1.Width += XtraTabControl1.Width
        End If

        If _form.MAMULRESIMLERINIGOSTER Then
            'Hiç bir şey yapma
        Else
            lblMamulResimleri.Visible = False
            cbMamulResimleri.Visible = False
            peMamulResimleri.Visible = False
            btnGoruntuGoster.Visible = False

            ' With the product image controls hidden, the tab control moves to the right edge, 28
            ' pixels in from the form width. The tab control and the container both lose the OK
            ' button's height.
            XtraTabControl1.Location = New Point(Me.Width - XtraTabControl1.Width - 28, XtraTabControl1.Top)
            XtraTabControl1.Height = XtraTabControl1.Height - btnOk.Height

            lblOzellikler.Location = New Point(XtraTabControl1.Location.X, lblOzellikler.Top)
            ' The container also takes the width freed by the hidden image button.
            Container1.Width += btnGoruntuGoster.Width
            Container1.Height = Container1.Height - btnOk.Height
        End If
    End Sub


    ' Kontrol formunun alanlarını görseldeki gibi oluştur
    Private Sub YaziAlaniOlustur(alan As PROSESKALITEFORMALAN, index As Int32)
        ' Label Oluştur
        Dim lbl As New DevExpress.XtraEditors.LabelControl
        ' Every builder follows the same pattern. The label goes at the current height and the
        ' editor at the shared left edge. The value is taken from _degerler by FORMALANID or
        ' created new, and an AlanDeger is added to _liste.
        lbl.Font = _font
        lbl.Text = alan.ACK
        lbl.Top = _sonYukseklikKonumu
        Using g = lbl.CreateGraphics() : g.MeasureString(lbl.Text, lbl.Font) : End Using
        ' A label can only widen the editor column. Fields built earlier are moved to the new edge
        ' by the pass in Init.
        _maksimumGenislik = Math.Max(_maksimumGenislik, lbl.Width + _labelMarginRight)
        ' TextEdit oluştur
        Dim control As New DevExpress.XtraEditors.TextEdit
        control.Font = _font
        control.Left = _maksimumGenislik
        control.Top = lbl.Top
        control.Width = 150
        ' Metinsel bir sayı giriliyorsa; ayrıca sayı da maskeleme yapılabilir.
        If alan.TUR = ProsesKaliteFormAlanTur.TamSayi Then
            ' For TamSayi and VirgulluSayi the editor gets a numeric mask, shows its text through
            ' that mask and right-aligns it. The two types differ only in the mask string.
            control.Properties.Mask.UseMaskAsDisplayFormat = True
            control.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
            control.Properties.Mask.EditMask = "f00"
            control.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        ElseIf alan.TUR = ProsesKaliteFormAlanTur.VirgulluSayi Then
            control.Properties.Mask.UseMaskAsDisplayFormat = True
            control.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
            control.Properties.Mask.EditMask = "f"
            control.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        End If
        ' Görsel nesneleri ekle
        Container1.Controls.Add(lbl)
        Container1.Controls.Add(control)
        ' Değer oluştur
        Dim deger = _degerler.FirstOrDefault(Function(x) x.FORMALANID = alan.ID)
        If deger Is Nothing Then
            deger = New PROSESKALITEFORMDEGER
            ' For a new record _kayit.ID is still 0 here. btnOk_Click sets KAYITID again after it
            ' inserts the record.
            deger.KAYITID = _kayit.ID
            deger.FORMALANID = alan.ID
            control.Text = alan.VARSAYILANDEGER
        Else
            control.Text = deger.DEGER
        End If

        Dim alanDeger As New AlanDeger
        alanDeger.Alan = alan
        alanDeger.Control = control
        alanDeger.Deger = deger
        ' The closure captures this field's own deger and control, so at save time each AlanDeger
        ' writes only its own editor's text.
        alanDeger.DegerYenile =
            Sub()
                deger.DEGER = control.Text
            End Sub

        _liste.Add(alanDeger)
        ' The next field starts at the bottom edge of the editor.
        _sonYukseklikKonumu = control.Top + control.Height
    End Sub


    Private Sub EvetHayirAlaniOlustur(alan As PROSESKALITEFORMALAN, index As Int32)
        ' Label Oluştur
        Dim lbl As New DevExpress.XtraEditors.LabelControl
        lbl.Font = _font
        lbl.Text = alan.ACK
        lbl.Top = _sonYukseklikKonumu
        Using g = lbl.CreateGraphics() : g.MeasureString(lbl.Text, lbl.Font) : End Using
        _maksimumGenislik = Math.Max(_maksimumGenislik, lbl.Width + _labelMarginRight)
        ' Checked oluştur
        Dim control As New DevExpress.XtraEditors.CheckEdit
        control.Font = _font
        control.Left = _maksimumGenislik
        control.Top = lbl.Top
        control.Width = 150
        control.Text = String.Empty
        ' Görsel nesneleri ekle
        Container1.Controls.Add(lbl)
        Container1.Controls.Add(control)
        ' Değer oluştur
        Dim deger = _degerler.FirstOrDefault(Function(x) x.FORMALANID = alan.ID)
        If deger Is Nothing Then
            deger = New PROSESKALITEFORMDEGER
            deger.KAYITID = _kayit.ID
            deger.FORMALANID = alan.ID
            ' Unlike the text builder, a new value gets the default straight into DEGER. The check
            ' state is then read from DEGER in both cases.
            deger.DEGER = alan.VARSAYILANDEGER
        End If
        ' The box is ticked only when the text equals Boolean.TrueString. DegerYenile writes
        ' Checked.ToString back, so saved values round-trip as True or False.
        control.Checked = deger.DEGER = Boolean.TrueString

        Dim alanDeger As New AlanDeger
        alanDeger.Alan = alan
        alanDeger.Control = control
        alanDeger.Deger = deger
        alanDeger.DegerYenile =
            Sub()
                deger.DEGER = control.Checked.ToString
            End Sub

        _liste.Add(alanDeger)
        ' Here the next field starts below the label, not below the check box.
        _sonYukseklikKonumu = lbl.Top + lbl.Height
    End Sub


    Private Sub TarihAlaniOlustur(alan As PROSESKALITEFORMALAN, index As Int32)
        ' Label Oluştur
        Dim lbl As New DevExpress.XtraEditors.LabelControl
        lbl.Font = _font
        lbl.Text = alan.ACK
        lbl.Top = _sonYukseklikKonumu
        Using g = lbl.CreateGraphics() : g.MeasureString(lbl.Text, lbl.Font) : End Using
        _maksimumGenislik = Math.Max(_maksimumGenislik, lbl.Width + _labelMarginRight)
        ' DateEdit oluştur
        Dim control As New DevExpress.XtraEditors.DateEdit
        control.Font = _font
        control.Text = alan.VARSAYILANDEGER
        control.Left = _maksimumGenislik
        control.Top = lbl.Top
        ' Görsel nesneleri ekle
        Container1.Controls.Add(lbl)
        Container1.Controls.Add(control)
        ' Değer oluştur
        Dim deger = _degerler.FirstOrDefault(Function(x) x.FORMALANID = alan.ID)
        ' Whatever was set earlier, the editor ends with the saved value or, for a new value, the
        ' default. DegerYenile later stores the editor's Text, not a date object.
        If deger Is Nothing Then
            deger = New PROSESKALITEFORMDEGER
            deger.KAYITID = _kayit.ID
            deger.FORMALANID = alan.ID
            control.Text = alan.VARSAYILANDEGER
        Else
            control.Text = deger.DEGER
        End If

        Dim alanDeger As New AlanDeger
        alanDeger.Alan = alan
        alanDeger.Control = control
        alanDeger.Deger = deger
        alanDeger.DegerYenile =
            Sub()
                deger.DEGER = control.Text
            End Sub

        _liste.Add(alanDeger)
        _sonYukseklikKonumu = lbl.Top + lbl.Height
    End Sub


    Private Sub SecenekAlaniOlustur(alan As PROSESKALITEFORMALAN, index As Int32)
        Dim alanId = alan.ID
        ' Options are read from the database each time this builder runs, so there is one query
        ' per choice field.
        Dim secenekler = Veritabani.UretimEngine.ProsesKaliteFormAlanSecenek.Where(Function(x) x.FORMALANID = alanId).ToList
        ' Label Oluştur
        Dim lbl As New DevExpress.XtraEditors.LabelControl
        lbl.Font = _font
        lbl.Text = alan.ACK
        lbl.Top = _sonYukseklikKonumu
        Using g = lbl.CreateGraphics() : g.MeasureString(lbl.Text, lbl.Font) : End Using
        _maksimumGenislik = Math.Max(_maksimumGenislik, lbl.Width + _labelMarginRight)
        ' ComboBoxEdit oluştur
        Dim control As New DevExpress.XtraEditors.ComboBoxEdit
        control.Font = _font
        ' Each option's ACK becomes a list item. With the text editor disabled the user can only
        ' pick from this list, and the chosen item's text is what gets saved.
        secenekler.ForEach(Sub(x) control.Properties.Items.Add(x.ACK))
        control.Text = "Seçim Yap.."
        control.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        control.Width = 150
        control.Left = _maksimumGenislik
        control.Top = lbl.Top
        ' Görsel nesneleri ekle
        Container1.Controls.Add(lbl)
        Container1.Controls.Add(control)
        ' Değer oluştur
        Dim deger = _degerler.FirstOrDefault(Function(x) x.FORMALANID = alan.ID)
        If deger Is Nothing Then
            deger = New PROSESKALITEFORMDEGER
            deger.KAYITID = _kayit.ID
            deger.FORMALANID = alan.ID
            control.Text = alan.VARSAYILANDEGER
        Else
            control.Text = deger.DEGER
        End If

        Dim alanDeger As New AlanDeger
        alanDeger.Alan = alan
        alanDeger.Control = control
        alanDeger.Deger = deger
        alanDeger.DegerYenile =
            Sub()
                deger.DEGER = control.Text
            End Sub

        _liste.Add(alanDeger)
        _sonYukseklikKonumu = control.Top + control.Height
    End Sub


    ' Kontrol formunun alanlarını görseldeki gibi oluştur
    Private Sub GoruntuAlaniOlustur(alan As PROSESKALITEFORMALAN, index As Int32)
        ' Image fields get 3 extra pixels above them.
        _sonYukseklikKonumu += 3
        ' Label Oluştur
        Dim lbl As New DevExpress.XtraEditors.LabelControl
        lbl.Font = _font
        lbl.Text = alan.ACK
        lbl.Top = _sonYukseklikKonumu
        Using g = lbl.CreateGraphics() : g.MeasureString(lbl.Text, lbl.Font) : End Using
        _maksimumGenislik = Math.Max(_maksimumGenislik, lbl.Width + _labelMarginRight)
        ' Görüntü ekle butonunu oluştur
        Dim btnEkle As New DevExpress.XtraEditors.SimpleButton
        btnEkle.Font = _font
        btnEkle.Text = "Görüntü Yükle"
        btnEkle.Width = 150
        btnEkle.Left = _maksimumGenislik
        ' Both buttons start 5 pixels above the label's top, and the delete button sits 3 pixels
        ' to the right of the upload button.
        btnEkle.Top = lbl.Top - 5
        ' Görüntü sil butonunu oluştur
        Dim btnSil As New DevExpress.XtraEditors.SimpleButton
        btnSil.Font = _font
        btnSil.Text = "Sil"
        btnSil.Width = 75
        btnSil.Left = btnEkle.Left + btnEkle.Width + 3
        btnSil.Top = lbl.Top - 5
        ' Galeri control oluştur
        Dim gallery As New DevExpress.XtraBars.Ribbon.GalleryControl
        ' SingleCheck allows at most one checked item, and the delete handler relies on this when
        ' it takes the first checked one.
        gallery.Gallery.ItemCheckMode = DevExpress.XtraBars.Ribbon.Gallery.ItemCheckMode.SingleCheck
        gallery.Gallery.ShowItemText = True
        gallery.Top = _sonYukseklikKonumu + lbl.Height + 10
        gallery.Width = 300
        gallery.Height = 125

        ' The group must exist before any photo is loaded, since GaleriyeFotografEkle adds items
        ' to Groups(0).
        Dim group As New GalleryItemGroup() With {
            .Caption = "Görüntüler"
        }
        gallery.Gallery.Groups.Add(group)

        ' Görsel nesneleri ekle
        Container1.Controls.Add(lbl)
        Container1.Controls.Add(btnEkle)
        Container1.Controls.Add(btnSil)
        Container1.Controls.Add(gallery)

        AddHandler gallery.Gallery.ItemDoubleClick, Sub(o, e)
                                                        ' Each item's Value holds the original image bytes
                                                        ' and its Description holds the name, so a double
                                                        ' click opens the full image rather than the
                                                        ' thumbnail.
                                                        Dim goruntu As New goruntugosterform(e.Item.Description, DirectCast(e.Item.Value, Byte()))
                                                        goruntu.Show()
                                                    End Sub
        ' Değer oluştur
        Dim deger = _degerler.FirstOrDefault(Function(x) x.FORMALANID = alan.ID)
        If deger Is Nothing Then
            deger = New PROSESKALITEFORMDEGER
            deger.KAYITID = _kayit.ID
            deger.FORMALANID = alan.ID
        End If

        Dim alanDeger As New AlanDeger
        alanDeger.Alan = alan
        ' With no Control, this field is skipped by the realign pass. Its buttons keep the left
        ' edge computed here, and the gallery's Left is never set.
        alanDeger.Control = Nothing
        alanDeger.Deger = deger
        If deger IsNot Nothing Then
            ' Saved photos are looked up by the value's ID. They are added to the list and to the
            ' gallery in the same order, which keeps gallery index and list index aligned.
            alanDeger.Fotograflar = Veritabani.UretimEngine.ProsesKaliteFormForograf.Where(Function(x) x.DEGERREF = alanDeger.Deger.ID).ToList
            alanDeger.Fotograflar.ForEach(Sub(x) GaleriyeFotografEkle(gallery, x.DATA, x.ISIM))
        End If
        ' Nothing is copied at save for this field. Its content is the photo list, which
        ' btnOk_Click writes separately.
        alanDeger.DegerYenile = Sub()
                              'Hic bir şey yapma :)
                          End Sub

        'Görüntü ekleme işlemini başlat
        AddHandler btnEkle.Click, Sub(s, e)
                                      Dim ofd As OpenFileDialog = New OpenFileDialog
                                      ofd.Filter = "Görüntü Dosyası |*.jpg; *png; *.jpeg"

                                      ' A chosen file is only held in memory here and is written
                                      ' to the database on OK. A cancelled dialog leaves the field
                                      ' unchanged.
                                      If ofd.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                                          ' Dosyayı byte'lara dök
                                          Dim data = System.IO.File.ReadAllBytes(ofd.FileName)
                                          ' Dosya adını al
                                          Dim name = Path.GetFileNameWithoutExtension(ofd.FileName)

                                          Dim fotograf As New PROSESKALITEFORMFOTOGRAF
                                          fotograf.ISIM = name
                                          fotograf.DATA = data
                                          ' Appending to the list and the gallery together keeps
                                          ' their indexes aligned.
                                          alanDeger.Fotograflar.Add(fotograf)
                                          GaleriyeFotografEkle(gallery, data, name)
                                      End If
                                  End Sub

        'Görsel silme işlemini başlat
        AddHandler btnSil.Click, Sub(s, e)
                                     ' With no checked item the user is told so and nothing
                                     ' changes.
                                     If group.GetCheckedItems().Count = 0 Then
                                         DevExpress.XtraEditors.XtraMessageBox.Show("Seçili görüntü yok.")
                                     Else
                                         Dim Item = group.GetCheckedItems().First
                                         If DevExpress.XtraEditors.XtraMessageBox.Show(Item.Description & " görüntüsünü silmek istediğinize emin misiniz?", "Dikkat", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
                                             ' The item is only hidden and unchecked, not removed,
                                             ' so the indexes of later items still match
                                             ' Fotograflar.
                                             Item.Visible = False
                                             Item.Checked = False

                                             ' The item's position in the group is the index of
                                             ' its photo in Fotograflar, because both were filled
                                             ' in the same order.
                                             Dim itemKonum = group.Items.IndexOf(Item)
                                             Dim silinecekFotograf = alanDeger.Fotograflar(itemKonum)
                                             ' Removal is only recorded here. The database row is
                                             ' deleted on save, and a photo added in this session
                                             ' is simply never inserted.
                                             alanDeger.SilinenFotograflar.Add(silinecekFotograf)
                                         End If
                                     End If
                                 End Sub

        _liste.Add(alanDeger)

        ' The next field starts below the gallery.
        _sonYukseklikKonumu = gallery.Top + gallery.Height
    End Sub


    ' Kontrol formunun alanlarını görseldeki gibi oluştur
    Private Sub BaslikAlaniOlustur(alan As PROSESKALITEFORMALAN, indeks As Int32)
        ' Headings get 3 extra pixels above them.
        _sonYukseklikKonumu += 3
        ' Label Oluştur
        Dim lbl As New DevExpress.XtraEditors.LabelControl
        ' Headings use the base font two points larger and bold. Unlike other labels, their width
        ' does not widen the editor column.
        lbl.Font = New Font(_font.FontFamily, _font.Size + 2, FontStyle.Bold)
        lbl.Text = alan.ACK
        lbl.Top = _sonYukseklikKonumu
        Using g = lbl.CreateGraphics() : g.MeasureString(lbl.Text, lbl.Font) : End Using
        Container1.Controls.Add(lbl)
        ' Değer oluştur
        Dim deger = _degerler.FirstOrDefault(Function(x) x.FORMALANID = alan.ID)
        If deger Is Nothing Then
            deger = New PROSESKALITEFORMDEGER
            deger.KAYITID = _kayit.ID
            deger.FORMALANID = alan.ID
        End If
        ' A heading's value is saved as empty text even when a stored value had content, so each
        ' heading still keeps one value row per record.
        deger.DEGER = String.Empty

        Dim alanDeger As New AlanDeger
        alanDeger.Alan = alan
        alanDeger.Control = Nothing
        alanDeger.Deger = deger
        alanDeger.DegerYenile = Sub()
                              'Hic bir şey yapma :)
                          End Sub
        _liste.Add(alanDeger)
        _sonYukseklikKonumu = lbl.Top + lbl.Height
    End Sub

    Private Sub SabitGoruntuAlaniOlustur(alan As PROSESKALITEFORMALAN, indeks As Int32)
        _sonYukseklikKonumu += 3
        ' Label Oluştur
        Dim lbl As New DevExpress.XtraEditors.LabelControl
        lbl.Font = _font
        lbl.Text = alan.ACK
        lbl.Top = _sonYukseklikKonumu
        Using g = lbl.CreateGraphics() : g.MeasureString(lbl.Text, lbl.Font) : End Using
        Container1.Controls.Add(lbl)

        ' The next field starts below the label. If a picture follows, this is moved again below
        ' its button.
        _sonYukseklikKonumu = lbl.Top + lbl.Height

        ' Without a stored picture only the label is shown. No AlanDeger is added, so no value row is
        ' saved for this field.
        If alan.VARSAYILANDEGER = String.Empty Then Return

        Dim control As New DevExpress.XtraEditors.PictureEdit
        ' The picture's Left is never set, and with no Control stored the realign pass does not
        ' move it.
        control.Top = _sonYukseklikKonumu

        control.Width = 300
        control.Height = 300
        control.Properties.SizeMode = DevExpress.XtraEditors.Controls.PictureSizeMode.Zoom

        ' DefaultValue base64 Stringi olarak saklanıyor
        ' VARSAYILANDEGER must be valid base64 of an image. Otherwise this throws out of Init
        ' and the form fails to open. The image reads its stream for its whole life, so the stream
        ' is left open with it.
        control.Image = Image.FromStream(New MemoryStream(Convert.FromBase64String(alan.VARSAYILANDEGER)))

        Dim btnGoster As New DevExpress.XtraEditors.SimpleButton
        btnGoster.Text = "Göster"
        btnGoster.Width = control.Width
        btnGoster.Height = 30
        btnGoster.Top = control.Top + control.Height + 3
        btnGoster.Font = _font

        AddHandler btnGoster.Click, Sub(s, e)
                                        ' The picture is decoded from VARSAYILANDEGER again on
                                        ' each click, so the viewer gets its own byte array.
                                        Dim goruntuGosterForm As New goruntugosterform(lbl.Text, Convert.FromBase64String(alan.VARSAYILANDEGER))
                                        goruntuGosterForm.Show()
                                    End Sub

        _sonYukseklikKonumu = btnGoster.Top + btnGoster.Height


        Dim deger = _degerler.FirstOrDefault(Function(x) x.FORMALANID = alan.ID)
        If deger Is Nothing Then
            deger = New PROSESKALITEFORMDEGER
            deger.KAYITID = _kayit.ID
            deger.FORMALANID = alan.ID
        End If
        ' As with headings, the value is saved as empty text, so the field still has a value row.
        deger.DEGER = String.Empty

        Dim alanDeger As New AlanDeger
        alanDeger.Alan = alan
        alanDeger.Control = Nothing
        alanDeger.Deger = deger
        alanDeger.DegerYenile = Sub()
                              'Hic bir şey yapma :)
                          End Sub
        ' The picture and button are added to the container only after the value is prepared.
        Container1.Controls.Add(control)
        Container1.Controls.Add(btnGoster)
        _liste.Add(alanDeger)
    End Sub


    ''' <summary>
    ''' Adds one photo to the first group of a gallery as a 32 by 32 thumbnail. The full bytes are
    ''' kept in Value and the name in Description for the double-click viewer.
    ''' </summary>
    Private Sub GaleriyeFotografEkle(ByVal gallery As DevExpress.XtraBars.Ribbon.GalleryControl, ByVal data() As [Byte], ByVal name As String)
        ' The stream stays open while the full image is drawn into the thumbnail; the full image
        ' is then disposed.
        Dim image As System.Drawing.Image = System.Drawing.Image.FromStream(New MemoryStream(data))
        Dim bmp As New Bitmap(image, New Size(32, 32))
        image.Dispose()
        Dim item As New GalleryItem() With {
            .Image = bmp
            }
        item.Description = name
        item.Value = data
        gallery.Gallery.Groups(0).Items.Add(item)

    End Sub

    ''' <summary>
    ''' Saves the record, every field value and the photo changes in one transaction, then closes
    ''' the dialog with OK. On failure the dialog stays open with the user's input intact.
    ''' </summary>
    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        ' These lists are taken before anything is written, so they hold exactly the objects that
        ' are new at this moment. The catch block uses them to undo the IDs this save assigned.
        Dim yeniKayit = _kayit.ID = 0
        Dim yeniDegerler = _liste.Select(Function(x) x.Deger).Where(Function(x) x.ID = 0).ToList
        Dim yeniFotograflar = _liste.SelectMany(Function(x) x.Fotograflar).Where(Function(x) x.ID = 0).ToList
        Using tx As Transaction = Veritabani.UretimEngine.BeginTransaction
            Try
                ' A new record gets a creation date and user, and an existing one gets an edit
                ' date and user.
                If _kayit.ID = 0 Then
                    _kayit.KAYIT_TARIHI = DateTime.Now
                    _kayit.KAYIT_KULID = girisyapankullaniciref
                    ' The record is written first because new values need its ID for KAYITID.
                    Veritabani.UretimEngine.Insert(Of PROSESKALITEFORMKAYDI)(_kayit)
                Else
                    _kayit.DUZENLEME_TARIHI = DateTime.Now
                    _kayit.DUZENLEME_KULID = girisyapankullaniciref
                    Veritabani.UretimEngine.Update(Of PROSESKALITEFORMKAYDI)(_kayit)
                End If

                For Each it In _liste
                    ' The editor's content is copied into the value before it is written, and a
                    ' null DEGER is stored as empty text.
                    it.DegerYenile.Invoke()
                    If it.Deger.DEGER Is Nothing Then it.Deger.DEGER = String.Empty
                    If it.Deger.ID = 0 Then
                        it.Deger.KAYIT_TARIHI = DateTime.Now
                        ' KAYITID is set again because the values of a new record were created
                        ' while the record's ID was still 0.
                        it.Deger.KAYITID = _kayit.ID
                        Veritabani.UretimEngine.Insert(Of PROSESKALITEFORMDEGER)(it.Deger)
                    Else
                        it.Deger.DEGISTIRME_TARIHI = DateTime.Now
                        Veritabani.UretimEngine.Update(Of PROSESKALITEFORMDEGER)(it.Deger)
                    End If

                    ' Bu bir resim alanı ise kaydedilecek yada silinecek görseller var mı ona bak
                    If it.Alan.TUR = ProsesKaliteFormAlanTur.EklenebilirGoruntu Then
                        ' Kaydedilecek görseller var mı?
                        Dim kaydedilecekFotograflar = it.Fotograflar.Where(Function(x) Not it.SilinenFotograflar.Any(Function(y) y.Equals(x))).ToList
                        ' Photos the user removed are filtered out with Equals. All the others get
                        ' this value's ID as DEGERREF, but only new ones (ID 0) are inserted, so
                        ' saved photos are not rewritten.
                        kaydedilecekFotograflar.ForEach(Sub(x)
                                                            x.DEGERREF = it.Deger.ID
                                                            If x.ID = 0 Then
                                                                Veritabani.UretimEngine.Insert(Of PROSESKALITEFORMFOTOGRAF)(x)
                                                            End If
                                                        End Sub)
                        ' Silinecek görseller var mı? Never-saved photos (ID 0) have no row to delete.
                        it.SilinenFotograflar.Where(Function(x) x.ID <> 0).ToList.ForEach(Sub(x) Veritabani.UretimEngine.Delete(Of PROSESKALITEFORMFOTOGRAF)(x))
                    End If
                Next

                ' Nothing is committed until every value and photo is written. An exception
                ' anywhere rolls all of it back, KaydedildiMi stays False, and what this save
                ' inserted gets ID 0 back, so the next save inserts it again.
                tx.Commit()
                ' The flag is set only after a successful commit.
                KaydedildiMi = True
                DevExpress.XtraEditors.XtraMessageBox.Show("Bilgiler başarı ile kaydedildi")
                DialogResult = DialogResult.OK
            Catch ex As Exception
                tx.Rollback()
                If yeniKayit Then _kayit.ID = 0
                yeniDegerler.ForEach(Sub(x) x.ID = 0)
                yeniFotograflar.ForEach(Sub(x) x.ID = 0)
                ' The error message is shown and the dialog stays open, so the user can retry with
                ' the same input.
                DevExpress.XtraEditors.XtraMessageBox.Show(ex.Message, "Hata", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Using
    End Sub
End Class
