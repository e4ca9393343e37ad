' Shows the quality-form records that match one form id and one production id in a grid, and lets
' the user add, edit or delete them. Every change goes through the entry dialog or a database
' delete, then calls Init to rebind the grid from the database. Both ids are fixed when the form
' is built.
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors

Public Class proseskaliteformkayitlar
    Private _formId As Integer
    Private _uretimId As Integer
    Public Sub New(formId As Integer, uretimId As Integer)

        ' Bu çağrı, Windows Form Tasarımcısı için gereklidir.
        InitializeComponent()

        ' InitializeComponent() çağrısından sonra başlangıç değeri atamaları
        ' yapın.
        _formId = formId
        _uretimId = uretimId
        ' Init must come after InitializeComponent because it binds GridControl1, which only
        ' exists once the designer code has run.
        Init()
    End Sub

    Private Sub Init()
        Dim db = New DbProsesKaliteFormKaydi()
        ' Each call builds a new database object and replaces the grid's whole data source.
        GridControl1.DataSource = db.ToViewList(_formId, _uretimId)
    End Sub

    Private Sub btnEkle_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnEkle.ItemClick
        Dim item = New PROSESKALITEFORMKAYDI
        item.FORMID = _formId
        item.URETIMID = _uretimId
        ' New records get the current time and the logged-in user before the dialog opens.
        item.KAYIT_TARIHI = DateTime.Now
        item.KAYIT_KULID = girisyapankullaniciref
        Try
            Dim frm = New proseskalitegirisform(_formId, _uretimId, item)
            frm.ShowDialog()
            ' Adding reloads only when the dialog's KaydedildiMi flag is true, whatever the dialog
            ' result is.
            If frm.KaydedildiMi Then Init()
            frm.Dispose()
        Catch ex As Exception
            XtraMessageBox.Show(ex.Message, "Hata", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnDuzenle_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnDuzenle.ItemClick
        Dim item As PROSESKALITEFORMKAYDI = GridView1.GetFocusedRow()
        If item Is Nothing Then
            XtraMessageBox.Show("Seçili satır bulunmamaktadır", "Dikkat", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If
        Try
            Dim frm = New proseskalitegirisform(_formId, _uretimId, item)
            ' Editing reloads only when the dialog returns OK.
            If frm.ShowDialog() = DialogResult.OK Then Init()
            frm.Dispose()
        Catch ex As Exception
            XtraMessageBox.Show(ex.Message, "Hata", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnSil_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnSil.ItemClick
        Dim item As PROSESKALITEFORMKAYDI = GridView1.GetFocusedRow()
        If item Is Nothing Then
            XtraMessageBox.Show("Seçili satır bulunmamaktadır", "Dikkat", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If
        ' Any answer other than Yes cancels the delete.
        If XtraMessageBox.Show("Seçili kaydı silmek istediğinize emin misiniz?", "Dikkat", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then Exit Sub
        Try
            Veritabani.UretimEngine.Delete(item)
            ' If the delete throws, the error is shown and the grid is not reloaded.
            Init()
        Catch ex As Exception
            XtraMessageBox.Show(ex.Message, "Hata", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
