' Shows the active PROSESKALITEFORM records in an editable grid and saves all changes in one
' database transaction. Grid rows live in a BindingList, so rows added or removed in the grid
' change the same list that Kaydet reads back. Rows with ID 0 are inserted, the others are
' updated, and deleted rows are kept aside and only marked inactive. Calling
' SecimFormuOlarakAyarla before the form is shown makes it a read-only picker, where the caller
' reads SelectedRow once DialogResult is OK.
Imports System.ComponentModel
Imports DevExpress.XtraEditors

Public Class proseskaliteformkayit

    ''' <summary>
    ''' Gives Nothing when no grid row has focus, so callers must check it before use.
    ''' </summary>
    Public ReadOnly Property SelectedRow() As PROSESKALITEFORM
        Get
            Return CType(GridView1.GetFocusedRow(), PROSESKALITEFORM)
        End Get
    End Property

    Public Sub New()
        InitializeComponent()
        Init()
    End Sub

    Private Sub Init()
        ' Only rows with AKTIF True are loaded, so rows marked inactive on save stay hidden from
        ' then on.
        GridControl1.DataSource = New BindingList(Of PROSESKALITEFORM)(Veritabani.UretimEngine.ProsesKaliteForm.Where(Function(x) x.AKTIF = True).ToList())
    End Sub

    ''' <summary>
    ''' Rows the user deleted are held here until Kaydet writes them back as inactive.
    ''' </summary>
    Private _silinenler As New List(Of PROSESKALITEFORM)

    Private Sub Kaydet()

        Using t = Veritabani.UretimEngine.BeginTransaction()
            Try
                Dim data = CType(GridControl1.DataSource, BindingList(Of PROSESKALITEFORM))
                For Each item In data
                    ' An ID of 0 marks a row that has not yet been stored.
                    If item.ID = 0 Then
                        Veritabani.UretimEngine.Insert(item)
                    Else
                        Veritabani.UretimEngine.Update(item)
                    End If
                Next

                ' Deleted rows stay in the database with AKTIF False rather than being removed.
                _silinenler.ForEach(Sub(x)
                                        x.AKTIF = False
                                        Veritabani.UretimEngine.Update(x)
                                    End Sub)


                t.Commit()
                XtraMessageBox.Show("Kayıtlar başarı ile kaydedildi.", "Başarılı", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception
                XtraMessageBox.Show(ex.Message, "Hata", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' The rollback undoes every insert and update made in this call.
                t.Rollback()
            End Try
        End Using
    End Sub

    Private _secimFormuMu As Boolean = False

    Private Sub Sec()
        If Me.SelectedRow Is Nothing Then Return
        ' Setting DialogResult closes the modal form, and the caller then reads SelectedRow.
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        If Not _secimFormuMu Then
            Kaydet()
        Else
            Sec()
        End If
    End Sub

    Private Sub GridView1_InitNewRow(sender As Object, e As DevExpress.XtraGrid.Views.Grid.InitNewRowEventArgs) Handles GridView1.InitNewRow
        Dim row = CType(GridView1.GetRow(e.RowHandle), PROSESKALITEFORM)
        ' New rows start active so the Init filter still loads them after they are saved.
        row.AKTIF = True
    End Sub

    Private Sub btnSil_Click(sender As Object, e As EventArgs) Handles btnSil.Click
        Dim row = CType(GridView1.GetFocusedRow(), PROSESKALITEFORM)
        If row Is Nothing Then Return

        If System.Windows.Forms.DialogResult.Yes = XtraMessageBox.Show("Seçili satırı silmek istediğinize emin misiniz?", "Dikkat", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) Then
            _silinenler.Add(row)
            ' Removing the row from the BindingList keeps the save loop from updating it as an
            ' active row.
            GridView1.DeleteSelectedRows()
        End If
    End Sub

    Private Sub RepositoryItemButtonEditAlanlar_ButtonClick(sender As Object, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles RepositoryItemButtonEditAlanlar.ButtonClick
        Dim row = CType(GridView1.GetFocusedRow(), PROSESKALITEFORM)
        If row Is Nothing Then Return

        ' The fields dialog needs a stored ID, so unsaved rows are refused.
        If row.ID = 0 Then
            XtraMessageBox.Show("Kaydetmeden önce alanlar görüntülenemez.", "Dikkat", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If

        Dim frm As New proseskaliteformalankayit(row.ID)
        frm.ShowDialog()
        If frm.DialogResult = Windows.Forms.DialogResult.OK Then
            ' Copies the two flags from the database into the grid row so a later Kaydet does not
            ' write old values back over them.
            Dim formlar As List(Of PROSESKALITEFORM) = Veritabani.UretimEngine.ProsesKaliteForm.Where(Function(x) x.ID = row.ID).ToList()
            If formlar.Any() Then
                Dim form As PROSESKALITEFORM = formlar.First()
                row.MAMULRESIMLERINIGOSTER = form.MAMULRESIMLERINIGOSTER
                row.OZELLIKLERIGORUNTULE = form.OZELLIKLERIGORUNTULE
            End If
        End If
        frm.Dispose()
    End Sub

    Public Sub SecimFormuOlarakAyarla()
        Text = "Proses/Kalite Form Seç"
        btnSil.Visible = False
        btnOk.Text = "Seç"
        _secimFormuMu = True
        GridView1.OptionsBehavior.Editable = False
        GridView1.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.None
        clmButon.Visible = False
        ' Double-clicking a row selects it, just like the Seç button.
        AddHandler GridView1.DoubleClick, Sub(s, e) Sec()
    End Sub

End Class
