Imports System.Data.SqlClient

Public Class cariform

    Private Sub cariform_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' All three outputs are cleared so that a cancelled pick leaves them empty.
        carikodu = ""
        cariunvani = ""
        carirefi = ""
        listele()
    End Sub

    Sub listele()
        Dim data1 As New DataTable
        cmd.Connection = con
        cmd.Parameters.Clear()
        ' Reruns on every edit of ara; empty text gives "%%", which matches any non-null code or
        ' title, and % or _ typed by the user act as LIKE wildcards. LOGICALREF>0 drops rows whose
        ' reference is zero or negative.
        cmd.CommandText = "SELECT LOGICALREF, CODE, DEFINITION_ FROM " & sorgufirmalı & "_CLCARD WITH(NOLOCK) WHERE LOGICALREF>0 AND (CODE LIKE @ara OR DEFINITION_ LIKE @ara) ORDER BY CODE"
        cmd.Parameters.AddWithValue("@ara", "%" & ara.Text & "%")
        sqlAdp = New SqlDataAdapter(cmd)
        sqlAdp.Fill(data1)
        ' Cleared again because cmd is shared with other forms, which would otherwise inherit
        ' @ara.
        cmd.Parameters.Clear()
        GridControl1.DataSource = data1
    End Sub

    Sub sec()
        If GridView1.RowCount = 0 Or GridView1.FocusedRowHandle < 0 Then Exit Sub
        ' All three values come from the same focused row, then the form closes.
        carikodu = GridView1.GetRowCellValue(GridView1.FocusedRowHandle, "CODE").ToString
        cariunvani = GridView1.GetRowCellValue(GridView1.FocusedRowHandle, "DEFINITION_").ToString
        carirefi = GridView1.GetRowCellValue(GridView1.FocusedRowHandle, "LOGICALREF").ToString
        Me.Close()
    End Sub

    Private Sub ara_EditValueChanged(sender As Object, e As EventArgs) Handles ara.EditValueChanged
        listele()
    End Sub

    Private Sub GridView1_DoubleClick(sender As Object, e As EventArgs) Handles GridView1.DoubleClick
        sec()
    End Sub

    Private Sub SimpleButton1_Click(sender As Object, e As EventArgs) Handles SimpleButton1.Click
        sec()
    End Sub

    Private Sub SimpleButton2_Click(sender As Object, e As EventArgs) Handles SimpleButton2.Click
        Me.Close()
    End Sub

    Private Sub cariform_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Enter Then sec()
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub
End Class
