''' <summary>
''' Lists the saved report designs and serves two modes chosen by the shared yazdiractipi. In edit
''' mode it creates, opens or deletes designs through raporeditform, handing over the ID and type in
''' yazdirraporidedit and yazdirreptypeedit and reloading the list once the editor closes. In print
''' mode it hands back the focused design's ID in yazdirraporid and the chosen action, "1" to
''' preview or "2" to print, in yazdirmasecimi, then closes. Every query runs on the shared rcmd
''' over rcon and clears its parameters before and after.
''' </summary>
Public Class tasarimlisteform

    Private Sub tasarimlisteform_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' "edit" comes from the design menus, "print" from the print menus, which read
        ' yazdirraporid afterwards: it stays empty unless a design is chosen.
        Dim duzenle As Boolean = yazdiractipi = "edit"
        yenietiket.Visible = duzenle
        yenikontrol.Visible = duzenle
        duzenlebuton.Visible = duzenle
        silbuton.Visible = duzenle
        onizlebuton.Visible = Not duzenle
        yazdirbuton.Visible = Not duzenle
        If Not duzenle Then
            yazdirraporid = ""
            Me.Text = "Tasarım Seçimi"
            kapatbuton.Text = "İptal"
        End If
        listele()
    End Sub

    Sub listele()
        rcmd.Connection = rcon
        rcmd.Parameters.Clear()
        Dim kosul As String = ""
        ' A print menu that set a type ("1" label, "2" checklist) lists only designs of that type.
        If yazdiractipi = "print" And (yazdirreptype = "1" Or yazdirreptype = "2") Then
            kosul = " WHERE REPTYPE=@REPTYPE"
            rcmd.Parameters.AddWithValue("@REPTYPE", yazdirreptype)
        End If
        ' TUR names types 1 and 2; any other REPTYPE gives NULL.
        rcmd.CommandText = "SELECT ID,REPNAME,CASE REPTYPE WHEN 1 THEN 'Etiket' WHEN 2 THEN 'Kontrol Formu' END AS TUR FROM REPORTDESIGN" & kosul & " ORDER BY REPNAME"
        Dim tasarimlar As New DataTable
        tasarimlar.Load(rcmd.ExecuteReader)
        rcmd.Parameters.Clear()
        GridControl1.DataSource = tasarimlar
    End Sub

    ''' <summary>
    ''' Returns "" on an empty grid, which every button treats as "nothing selected".
    ''' </summary>
    Function secilenid() As String
        If GridView1.RowCount = 0 Then Return ""
        Return Convert.ToString(GridView1.GetRowCellValue(GridView1.FocusedRowHandle, "ID"))
    End Function

    ''' <summary>
    ''' An empty ID opens a new design of the given type, while an existing design is opened with an
    ''' empty type. Disposing after ShowDialog makes the next use build a fresh default instance,
    ''' and the list is reloaded to show the edits.
    ''' </summary>
    Sub tasarimac(id As String, reptype As String)
        yazdirraporidedit = id
        yazdirreptypeedit = reptype
        raporeditform.ShowDialog()
        raporeditform.Dispose()
        listele()
    End Sub

    Private Sub yenietiket_Click(sender As Object, e As EventArgs) Handles yenietiket.Click
        tasarimac("", "1")
    End Sub

    Private Sub yenikontrol_Click(sender As Object, e As EventArgs) Handles yenikontrol.Click
        tasarimac("", "2")
    End Sub

    Private Sub duzenlebuton_Click(sender As Object, e As EventArgs) Handles duzenlebuton.Click
        If secilenid() = "" Then Exit Sub
        tasarimac(secilenid(), "")
    End Sub

    Private Sub silbuton_Click(sender As Object, e As EventArgs) Handles silbuton.Click
        If secilenid() = "" Then Exit Sub
        If DevExpress.XtraEditors.XtraMessageBox.Show("Seçili Tasarımı Silmek İstediğinize Eminmisiniz?", "Onay", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> System.Windows.Forms.DialogResult.Yes Then Exit Sub
        rcmd.Connection = rcon
        rcmd.Parameters.Clear()
        rcmd.CommandText = "DELETE FROM REPORTDESIGN WHERE ID=@ID"
        rcmd.Parameters.AddWithValue("@ID", secilenid())
        rcmd.ExecuteNonQuery()
        rcmd.Parameters.Clear()
        listele()
    End Sub

    ''' <summary>
    ''' Does nothing on an empty grid, so yazdirraporid stays as cleared at load.
    ''' </summary>
    Sub sec(secim As String)
        If secilenid() = "" Then Exit Sub
        yazdirraporid = secilenid()
        yazdirmasecimi = secim
        Me.Close()
    End Sub

    Private Sub onizlebuton_Click(sender As Object, e As EventArgs) Handles onizlebuton.Click
        sec("1")
    End Sub

    Private Sub yazdirbuton_Click(sender As Object, e As EventArgs) Handles yazdirbuton.Click
        sec("2")
    End Sub

    Private Sub kapatbuton_Click(sender As Object, e As EventArgs) Handles kapatbuton.Click
        Me.Close()
    End Sub
End Class
