' A dialog edits the option rows of one form field: the constructor loads rows whose FORMALANID
' matches into the grid, new grid rows are stamped with that id, and removals of already-saved
' rows are queued. The OK button then writes everything in one transaction: rows with ID 0 are
' inserted, the others updated, and the queued rows deleted. On any exception the transaction
' rolls back, the error is shown, and DialogResult is left unset.
Imports System.ComponentModel
Imports AngelORM
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Views.Grid

Public Class proseskaliteformalansecenekkayit
    Private _formAlanId As Integer

    Public Sub New(formAlanId As Integer)
        InitializeComponent()
        _formAlanId = formAlanId

        Dim _listem = Veritabani.UretimEngine.ProsesKaliteFormAlanSecenek.Where(Function(x) x.FORMALANID = _formAlanId).ToList()

        ' A BindingList lets grid additions and deletions reach the same list that Kaydet reads
        ' back.
        GridControl1.DataSource = New BindingList(Of PROSESKALITEFORMALANSECENEK)(_listem)
    End Sub
    ''' <summary>
    ''' Only rows with ID &gt; 0 are queued; a new row removed before saving needs no delete.
    ''' </summary>
    Dim _silinenler As New List(Of PROSESKALITEFORMALANSECENEK)

    Private Sub GridView1_InitNewRow(sender As Object, e As InitNewRowEventArgs) Handles GridView1.InitNewRow
        Dim _deger = DirectCast(GridView1.GetRow(e.RowHandle), PROSESKALITEFORMALANSECENEK)
        ' Without this, a new row would be saved with no link to its form field.
        _deger.FORMALANID = _formAlanId
    End Sub

    Private Sub Kaydet()
        Dim bind As BindingList(Of PROSESKALITEFORMALANSECENEK) = GridControl1.DataSource
        Using _tr = Veritabani.UretimEngine.BeginTransaction()
            Try
                bind.ToList().ForEach(Sub(x)
                                          ' ID 0 marks a row that is not yet stored: a row added
                                          ' in the grid is inserted, while a loaded row with ID 7
                                          ' is updated.
                                          If x.ID = 0 Then
                                              Veritabani.UretimEngine.Insert(Of PROSESKALITEFORMALANSECENEK)(x)
                                          Else
                                              Veritabani.UretimEngine.Update(Of PROSESKALITEFORMALANSECENEK)(x)
                                          End If
                                      End Sub)

                _silinenler.ForEach(Sub(x)
                                        Veritabani.UretimEngine.Delete(Of PROSESKALITEFORMALANSECENEK)(x)
                                    End Sub)
                _tr.Commit()
                ' Setting DialogResult only after the commit means the dialog reports OK only when
                ' every write succeeded.
                DialogResult = DialogResult.OK
            Catch ex As Exception
                _tr.Rollback()
                XtraMessageBox.Show(ex.Message, "Hata", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Using
    End Sub

    Private Sub btnSil_Click(sender As Object, e As EventArgs) Handles btnSil.Click
        Dim selectedRow = DirectCast(GridView1.GetFocusedRow(), PROSESKALITEFORMALANSECENEK)
        If selectedRow Is Nothing Then Return

        If DialogResult.Yes = XtraMessageBox.Show("Seçili satırı silmek istediğinize emin misiniz?", "Dikkat", MessageBoxButtons.YesNo, MessageBoxIcon.Question) Then
            If selectedRow.ID > 0 Then
                _silinenler.Add(selectedRow)
            End If

            GridView1.DeleteSelectedRows()
        End If
    End Sub

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        Kaydet()

    End Sub
End Class
