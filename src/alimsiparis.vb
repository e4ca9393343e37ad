Imports System.Data.SqlClient

Public Class alimsiparis

    Private Sub alimsiparis_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Cleared first, so closing without choosing leaves the caller an empty reference.
        alimsiparisref = ""
        Dim data1 As New DataTable
        cmd.Connection = con
        cmd.Parameters.Clear()
        ' Lists only rows whose TRCODE is 2, newest first; the LEFT JOIN keeps orders with no
        ' matching account, whose CARIKODU and UNVAN come back null.
        cmd.CommandText = "SELECT ORFIS.LOGICALREF AS SIPREF, ORFIS.FICHENO AS FISNO, ORFIS.DATE_ AS TARIH, ORFIS.DOCODE AS BELGENO, ORFIS.NETTOTAL AS NETTOPLAM, CARIKARD.CODE AS CARIKODU, CARIKARD.DEFINITION_ AS UNVAN " &
            "FROM " & sorgufirmalıdonemlı & "_ORFICHE ORFIS WITH(NOLOCK) LEFT OUTER JOIN " & sorgufirmalı & "_CLCARD CARIKARD WITH(NOLOCK) ON (ORFIS.CLIENTREF = CARIKARD.LOGICALREF) " &
            "WHERE ORFIS.TRCODE = 2 ORDER BY ORFIS.DATE_ DESC"
        sqlAdp = New SqlDataAdapter(cmd)
        sqlAdp.Fill(data1)
        GridControl1.DataSource = data1
    End Sub

    Sub sec()
        ' An empty grid or no focused row does nothing, and the form stays open.
        If GridView1.RowCount = 0 Or GridView1.FocusedRowHandle < 0 Then Exit Sub
        ' Hands back only the order's LOGICALREF, as text, through the shared alimsiparisref.
        alimsiparisref = GridView1.GetRowCellValue(GridView1.FocusedRowHandle, "SIPREF").ToString
        Me.Close()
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

    Private Sub alimsiparis_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Enter picks the focused row just as a double-click or the first button does.
        If e.KeyCode = Keys.Enter Then sec()
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub
End Class
