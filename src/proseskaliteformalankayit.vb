' Edits the field rows of one process quality form in a grid and holds every change in memory
' until OK is pressed. The constructor loads the form's rows, ordered by SIRA, into a BindingList
' and reads the form's two display flags. The add, delete and move actions change that list, and
' deletions of rows that were already saved are queued in _silinenler. btnOk_Click then writes
' inserts, updates, queued deletes and the form flags in one transaction. Each row's
' VARSAYILANDEGER editor is chosen from its TUR value, and picture-type rows keep their image as
' Base64 text in that cell.
Imports System.ComponentModel
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository

Public Class proseskaliteformalankayit
    Private _formId As Integer
    Private _form As PROSESKALITEFORM
    ''' <summary>
    ''' Holds rows that had a nonzero ID when they were removed from the grid; they are deleted from
    ''' the database only when the form is saved.
    ''' </summary>
    Private _silinenler As New List(Of PROSESKALITEFORMALAN)
    ''' <summary>
    ''' formId must match an existing form, because Init calls First, which throws when nothing
    ''' matches.
    ''' </summary>
    Public Sub New(formId As Integer)
        InitializeComponent()
        _formId = formId
        Init()
    End Sub

    Private Sub Init()
        ' veri kaynağını bağla
        GridControl1.DataSource = New BindingList(Of PROSESKALITEFORMALAN)(Veritabani.UretimEngine.ProsesKaliteFormAlan.Where(Function(x) x.FORMID = _formId).ToList.OrderBy(Function(x) x.SIRA).ToList())
        _form = Veritabani.UretimEngine.ProsesKaliteForm.Where(Function(x) x.ID = _formId).ToList.First
        ceMamulResimleriniGoruntule.Checked = _form.MAMULRESIMLERINIGOSTER
        ceOzellikGoruntule.Checked = _form.OZELLIKLERIGORUNTULE
    End Sub

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        Dim x As BindingList(Of PROSESKALITEFORMALAN) = GridControl1.DataSource
        ' New rows are captured before the save loop, so the catch block can still find them after
        ' Insert may have changed their ID.
        Dim yeniler = x.Where(Function(i) i.ID = 0).ToList
        Using tr = Veritabani.UretimEngine.BeginTransaction
            Try
                ' An ID of 0 marks a row that isn't in the database yet, so it is inserted; every
                ' other row is updated, whether or not it changed.
                x.ToList.ForEach(Sub(i)
                                     If i.ID = 0 Then
                                         Veritabani.UretimEngine.Insert(i)
                                     Else
                                         Veritabani.UretimEngine.Update(i)
                                     End If
                                 End Sub)
                _silinenler.ForEach(Sub(i) Veritabani.UretimEngine.Delete(i))
                _form.MAMULRESIMLERINIGOSTER = ceMamulResimleriniGoruntule.Checked
                _form.OZELLIKLERIGORUNTULE = ceOzellikGoruntule.Checked
                Veritabani.UretimEngine.Update(_form)
                ' Nothing is stored until this commit. On any exception everything rolls back and
                ' the dialog stays open with the edits still in the grid; rows inserted by this save
                ' get ID 0 back, so the next save inserts them again.
                tr.Commit()
                ' Setting DialogResult closes the modal dialog with OK; on failure it stays unset
                ' and the dialog remains open.
                DialogResult = Windows.Forms.DialogResult.OK
            Catch ex As Exception
                tr.Rollback()
                yeniler.ForEach(Sub(i) i.ID = 0)
                XtraMessageBox.Show(ex.Message, "Hata", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Using
    End Sub

    Private Sub btnSil_Click(sender As Object, e As EventArgs) Handles btnSil.Click
        Dim x As PROSESKALITEFORMALAN = GridView1.GetFocusedRow
        If x Is Nothing Then Exit Sub
        If DialogResult.Yes = XtraMessageBox.Show("Seçili satırı silmek istediğinize emin misiniz?", "Dikkat", MessageBoxButtons.YesNo, MessageBoxIcon.Question) Then
            ' An unsaved row has nothing to delete in the database, so it is only removed from the
            ' grid and never queued.
            If x.ID <> 0 Then
                _silinenler.Add(x)
            End If
            GridView1.DeleteSelectedRows()
        End If
    End Sub

    Private Sub GridView1_InitNewRow(sender As Object, e As DevExpress.XtraGrid.Views.Grid.InitNewRowEventArgs) Handles GridView1.InitNewRow
        ' Fills in defaults for the new grid row: the owning form, an empty default value, and a
        ' SIRA one above the current maximum. For example, existing SIRA values 1, 2 and 5 give 6.
        ' With an empty list, SIRA keeps the new object's initial value.
        Dim x As PROSESKALITEFORMALAN = GridView1.GetRow(e.RowHandle)
        x.FORMID = _formId
        x.VARSAYILANDEGER = String.Empty
        Dim y As BindingList(Of PROSESKALITEFORMALAN) = GridControl1.DataSource
        If y.Count > 0 Then
            x.SIRA = y.Max(Function(i As PROSESKALITEFORMALAN) i.SIRA) + 1
        End If
    End Sub

    Private Sub btnSecenekleriGoster_Click(sender As Object, e As EventArgs) Handles btnSecenekleriGoster.Click
        Dim x As PROSESKALITEFORMALAN = GridView1.GetFocusedRow
        If x Is Nothing Then Exit Sub
        ' Options apply only to choice-type rows.
        If x.TUR <> ProsesKaliteFormAlanTur.Secenek Then
            XtraMessageBox.Show("Seçili satır türü 'Seçenek' olmalıdır.")
            Return
        End If
        ' Options point to their row by ID, so an unsaved row is inserted at once, outside any
        ' transaction. If the user answers No, the options editor opens with ID 0.
        If x.ID = 0 Then
            If DialogResult.Yes = XtraMessageBox.Show("Kayıt yapılmamış bir satır seçili." & Environment.NewLine & "Şimdi kaydetmek ister misiniz?", "Dikkat", MessageBoxButtons.YesNo, MessageBoxIcon.Question) Then
                Veritabani.UretimEngine.Insert(x)
            End If
        End If
        Dim frm As New proseskaliteformalansecenekkayit(x.ID)
        frm.ShowDialog()
    End Sub

    Private Sub btnYukariKaydir_Click(sender As Object, e As EventArgs) Handles btnYukariKaydir.Click
        ' The first row, at handle 0, can't move up, and neither can a negative handle.
        If GridView1.FocusedRowHandle < 1 Then Return

        ' kaydırılacak satırı bul
        Dim x As BindingList(Of PROSESKALITEFORMALAN) = GridControl1.DataSource
        ' The focused row is removed and put back one index higher, and then every row's SIRA is
        ' rewritten to its 1-based position. For example, moving the third row up puts it at index
        ' 1 with SIRA 2. The row handle is used directly as the list index.
        Dim handle As Integer = GridView1.FocusedRowHandle - 1
        Dim i As PROSESKALITEFORMALAN = GridView1.GetFocusedRow
        x.Remove(i)
        x.Insert(handle, i)
        For k As Integer = 0 To x.Count - 1
            x(k).SIRA = k + 1
        Next
        GridView1.FocusedRowHandle = handle
    End Sub

    Private Sub btnAsagiKaydir_Click(sender As Object, e As EventArgs) Handles btnAsagiKaydir.Click
        ' With a RowCount of 5, handles 3 and 4 return here, so handle 2 is the last row that can
        ' move down, to index 3.
        If GridView1.FocusedRowHandle > GridView1.RowCount - 3 Then Return
        ' kaydırılacak satırı bul
        Dim x As BindingList(Of PROSESKALITEFORMALAN) = GridControl1.DataSource
        Dim handle As Integer = GridView1.FocusedRowHandle + 1
        Dim i As PROSESKALITEFORMALAN = GridView1.GetFocusedRow
        x.Remove(i)
        x.Insert(handle, i)
        For k As Integer = 0 To x.Count - 1
            x(k).SIRA = k + 1
        Next
        GridView1.FocusedRowHandle = handle
    End Sub

    Private Sub GridView1_CustomRowCellEdit(sender As Object, e As DevExpress.XtraGrid.Views.Grid.CustomRowCellEditEventArgs) Handles GridView1.CustomRowCellEdit
        ' Only the default-value column gets a per-row editor, and the row's TUR decides which
        ' one.
        If e.Column.FieldName = "VARSAYILANDEGER" Then
            ' A row with no type yet gets the column's own editor, set to read-only.
            If IsDBNull(GridView1.GetRowCellValue(e.RowHandle, "TUR")) Then
                e.RepositoryItem.ReadOnly = True
            Else
                Dim a As ProsesKaliteFormAlanTur = CType(GridView1.GetRowCellValue(e.RowHandle, "TUR"), ProsesKaliteFormAlanTur)
                Select Case a
                    Case ProsesKaliteFormAlanTur.TamSayi
                        Dim edit As New RepositoryItemSpinEdit
                        edit.Mask.UseMaskAsDisplayFormat = True
                        edit.Mask.EditMask = "f00"
                        e.RepositoryItem = edit
                    Case ProsesKaliteFormAlanTur.VirgulluSayi
                        Dim edit As New RepositoryItemSpinEdit
                        edit.Mask.UseMaskAsDisplayFormat = True
                        edit.Mask.EditMask = "f"
                        e.RepositoryItem = edit
                    Case ProsesKaliteFormAlanTur.Tarih
                        Dim edit As New RepositoryItemDateEdit
                        e.RepositoryItem = edit
                    Case ProsesKaliteFormAlanTur.EvetHayir
                        Dim edit As New RepositoryItemCheckEdit
                        e.RepositoryItem = edit
                        ' The check editor writes the strings "True" and "False", because
                        ' VARSAYILANDEGER holds text.
                        edit.ValueChecked = "True"
                        edit.ValueUnchecked = "False"
                        edit.AllowGrayed = False
                    Case ProsesKaliteFormAlanTur.Secenek
                        Dim edit As New RepositoryItemComboBox
                        edit.TextEditStyle = TextEditStyles.DisableTextEditor
                        ' Options are looked up by this row's ID, so a row that hasn't been saved
                        ' yet shows an empty list.
                        Dim id As Integer = GridView1.GetRowCellValue(e.RowHandle, "ID")
                        Veritabani.UretimEngine.ProsesKaliteFormAlanSecenek.Where(Function(x) x.FORMALANID = id).ToList.ForEach(Sub(x) edit.Items.Add(x.ACK))
                        e.RepositoryItem = edit
                    Case ProsesKaliteFormAlanTur.Baslik
                        Dim edit As New RepositoryItemTextEdit
                        edit.ReadOnly = True
                        e.RepositoryItem = edit
                    Case ProsesKaliteFormAlanTur.SabitGoruntu
                        Dim edit As New RepositoryItemButtonEdit
                        ' A button is inserted ahead of the editor's existing one, so Buttons(0)
                        ' becomes the show button and Buttons(1) the select button.
                        edit.Buttons.Insert(0, New DevExpress.XtraEditors.Controls.EditorButton)
                        edit.TextEditStyle = TextEditStyles.HideTextEditor
                        edit.Buttons(0).Kind = DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph
                        edit.Buttons(0).Caption = "Göster"
                        edit.Buttons(1).Kind = DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph
                        edit.Buttons(1).Caption = "Seç"
                        edit.Buttons(0).ImageOptions.Image = ImageCollection1.Images(0)
                        edit.Buttons(1).ImageOptions.Image = ImageCollection1.Images(1)
                        ' The show button stays hidden while the cell holds no picture.
                        If GridView1.GetRowCellValue(e.RowHandle, "VARSAYILANDEGER").ToString = String.Empty Then
                            edit.Buttons(0).Visible = False
                        End If
                        ' The click handler picks its action by button caption, so the captions
                        ' here must match the ones set above.
                        AddHandler edit.ButtonClick, Sub(s, evt)
                                                         If evt.Button.Caption = "Göster" Then
                                                             ResimGoster(edit)
                                                         ElseIf evt.Button.Caption = "Seç" Then
                                                             ResimSec(edit)
                                                         End If
                                                     End Sub
                        e.RepositoryItem = edit
                End Select
            End If
        End If
    End Sub

    Private Sub ResimGoster(edit As RepositoryItemButtonEdit)
        ' Reads the focused row's cell, which assumes the clicked button belongs to the focused
        ' row.
        Dim b64 As String = GridView1.GetFocusedRowCellValue("VARSAYILANDEGER").ToString
        If (b64 = String.Empty) Then
            XtraMessageBox.Show("Görüntü bulunamadı.", "Hata", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        ' The cell text is decoded from Base64 and shown in a non-modal viewer.
        Dim frm As New goruntugosterform("Görüntü", Convert.FromBase64String(b64))
        frm.Show()
    End Sub

    Private Sub ResimSec(edit As RepositoryItemButtonEdit)
        Dim dialog As OpenFileDialog = New OpenFileDialog()
        dialog.Filter = "Görüntü |*.jpg;*.jpeg;*.png;*.bmp;"
        dialog.Title = "Görüntü Seç"

        If dialog.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Dim buffer = System.IO.File.ReadAllBytes(dialog.FileName)
            ' The file's bytes are stored as Base64 text in the cell and reach the database only
            ' when OK is pressed.
            GridView1.SetFocusedRowCellValue("VARSAYILANDEGER", Convert.ToBase64String(buffer))
            ' Once a picture is stored, the show button on the same editor becomes visible.
            edit.Buttons(0).Visible = True
        End If
    End Sub
    Private Sub btnKarakterEslem_Click(sender As Object, e As EventArgs) Handles btnKarakterEslem.Click
        ' Opens the Windows character map tool so the user can copy special characters into the
        ' grid.
        Process.Start("charmap")
    End Sub
End Class
