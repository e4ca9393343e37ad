Imports System.Data.SqlClient
Imports DevExpress.XtraEditors

Public Class Serilotform
    ''' <summary>
    ''' The place code: "1" means picking from existing serial/lot stock in GridControl1, and "2"
    ''' means typing a new serial/lot number and expiry date. It is saved as PLACE and filters every
    ''' listing.
    ''' </summary>
    Dim yer As String = "1"
    ''' <summary>
    ''' satirmiktar is the line quantity the entries may not exceed. girilen is the sum already
    ''' entered, and listele recomputes it.
    ''' </summary>
    Dim satirmiktar As Double = 0
    Dim girilen As Double = 0
    Dim malzeme As String = ""

    Private Sub Serilotform_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Only "2" switches the place. Any other value keeps "1".
        If serilot_place = "2" Then yer = "2"
        If yer = "2" Then
            satirmiktar = serilot_Lotmiktar
        Else
            rcmd.Connection = rcon
            rcmd.Parameters.Clear()
            ' If no row matches, satirmiktar stays 0, so every add is later rejected as exceeding
            ' the remaining quantity.
            rcmd.CommandText = "SELECT ISNULL(MIKTAR,'0') AS MIKTAR FROM DEPOTRANS WHERE ID=@id"
            rcmd.Parameters.AddWithValue("@id", serilot_depotransref)
            rrs = rcmd.ExecuteReader
            While rrs.Read
                satirmiktar = rrs("MIKTAR")
            End While
            rrs.Close()
            rcmd.Parameters.Clear()
        End If
        cmd.Connection = con
        cmd.Parameters.Clear()
        cmd.CommandText = "SELECT CODE, NAME FROM " & sorgufirmalı & "_ITEMS WITH(NOLOCK) WHERE LOGICALREF=@itemref"
        cmd.Parameters.AddWithValue("@itemref", serilot_itemref)
        rs = cmd.ExecuteReader
        While rs.Read
            malzeme = rs("CODE").ToString & " " & rs("NAME").ToString
        End While
        rs.Close()
        cmd.Parameters.Clear()

        GridControl1.Visible = yer = "1"
        LabelControl1.Visible = yer = "2"
        serilotno.Visible = yer = "2"
        LabelControl2.Visible = yer = "2"
        skt.Visible = yer = "2"
        skt.DateTime = Date.Today
        ' Track type "2" fixes each entry at one unit. SimpleButton1_Click also forces the
        ' quantity to 1.
        If serilot_tracktype = "2" Then
            miktar.Text = "1"
            miktar.Enabled = False
        End If
        ' Review mode "1" disables adding and deleting, so the lists can only be viewed.
        If serilot_inceleme = "1" Then
            SimpleButton1.Enabled = False
            SimpleButton2.Enabled = False
        End If
        listele()
    End Sub

    Sub listele()
        Dim alinan As New DataTable
        rcmd.Connection = rcon
        rcmd.Parameters.Clear()
        rcmd.CommandText = "SELECT ID, SERILOT, MIKTAR, EXPDATE FROM DEPOSERILOT WHERE PLACE=@place AND DTRANSREF=@dtransref"
        rcmd.Parameters.AddWithValue("@place", yer)
        rcmd.Parameters.AddWithValue("@dtransref", serilot_depotransref)
        sqlAdp = New SqlDataAdapter(rcmd)
        sqlAdp.Fill(alinan)
        rcmd.Parameters.Clear()
        ' girilen is rebuilt from the saved rows each time, so adds and deletes are reflected
        ' without separate bookkeeping.
        girilen = 0
        For Each r As DataRow In alinan.Rows
            girilen += CDbl(r("MIKTAR"))
        Next
        GridControl2.DataSource = alinan
        bilgi.Text = malzeme & "   Ambar: " & serilot_ambarno & "   Miktar: " & satirmiktar & "   Girilen: " & girilen
        ' Place 2 needs no stock list, so the query below is skipped.
        If yer = "2" Then Exit Sub

        Dim mevcut As New DataTable
        cmd.Connection = con
        cmd.Parameters.Clear()
        cmd.CommandText = "SELECT TRANS.LOGICALREF AS SLTRANSREF, TRANS.SLREF AS SLREF, SERI.CODE AS SERILOT, TRANS.REMAMOUNT AS KALAN, TRANS.EXPDATE AS EXPDATE " &
            "FROM " & sorgufirmalıdonemlı & "_SLTRANS TRANS WITH(NOLOCK) LEFT OUTER JOIN " & sorgufirmalı & "_SERILOTN SERI WITH(NOLOCK) ON (SERI.LOGICALREF = TRANS.SLREF) " &
            "WHERE TRANS.ITEMREF=@itemref AND TRANS.INVENNO=@ambar AND TRANS.REMAMOUNT>0 ORDER BY TRANS.LOGICALREF"
        cmd.Parameters.AddWithValue("@itemref", serilot_itemref)
        ' Val reads leading digits, so "002" gives 2, and text with no leading number gives 0.
        cmd.Parameters.AddWithValue("@ambar", CInt(Val(serilot_ambarno)))
        sqlAdp = New SqlDataAdapter(cmd)
        sqlAdp.Fill(mevcut)
        cmd.Parameters.Clear()
        For Each r As DataRow In mevcut.Rows
            rcmd.Parameters.Clear()
            ' Amounts already taken by place-1 entries that are not yet tied to an out slip are
            ' subtracted from each stock row. For example, REMAMOUNT 10 with 3 reserved shows
            ' KALAN 7.
            rcmd.CommandText = "SELECT ISNULL(SUM(MIKTAR),'0') AS MIKTAR FROM DEPOSERILOT WHERE PLACE='1' AND OUTLFISREF='0' AND SLTRANSREF=@sltransref"
            rcmd.Parameters.AddWithValue("@sltransref", r("SLTRANSREF").ToString)
            r("KALAN") = CDbl(r("KALAN")) - CDbl(rcmd.ExecuteScalar())
        Next
        rcmd.Parameters.Clear()
        GridControl1.DataSource = mevcut
    End Sub

    Private Sub SimpleButton1_Click(sender As Object, e As EventArgs) Handles SimpleButton1.Click
        Dim mik As Double = 0
        Try
            ' Unparseable text leaves mik at 0, and the check below rejects it.
            mik = CDbl(miktar.Text)
        Catch
        End Try
        If serilot_tracktype = "2" Then mik = 1
        If mik <= 0 Then
            XtraMessageBox.Show("Miktar Hatalı.", "Hata", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        ' With satirmiktar 5 and girilen 3, at most 2 may be added.
        If mik > satirmiktar - girilen Then
            XtraMessageBox.Show("Girilen Miktar Kalan Miktardan Fazla Olamaz.", "Hata", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        Dim sltransref As String = "0"
        Dim slref As String = "0"
        Dim serilot As String = Trim(serilotno.Text)
        Dim sonkullanma As Object = skt.DateTime
        If yer = "1" Then
            ' With no focused stock row, the method returns without a message.
            If GridView1.RowCount = 0 Or GridView1.FocusedRowHandle < 0 Then Exit Sub
            ' KALAN is the value already reduced in listele, so reserved amounts count against the
            ' stock row.
            If mik > CDbl(GridView1.GetRowCellValue(GridView1.FocusedRowHandle, "KALAN")) Then
                XtraMessageBox.Show("Seri/Lot Kalan Miktarı Yetersiz.", "Hata", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            sltransref = GridView1.GetRowCellValue(GridView1.FocusedRowHandle, "SLTRANSREF").ToString
            slref = GridView1.GetRowCellValue(GridView1.FocusedRowHandle, "SLREF").ToString
            serilot = GridView1.GetRowCellValue(GridView1.FocusedRowHandle, "SERILOT").ToString
            sonkullanma = GridView1.GetRowCellValue(GridView1.FocusedRowHandle, "EXPDATE")
        ElseIf serilot = "" Then
            XtraMessageBox.Show("Seri/Lot Numarası Giriniz.", "Hata", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        rcmd.Connection = rcon
        rcmd.Parameters.Clear()
        ' OUTLFISREF and INLFISREF start as '0', which is the value the reservation query in
        ' listele looks for.
        rcmd.CommandText = "INSERT INTO DEPOSERILOT (DTRANSREF, SLTRANSREF, SLREF, SERILOT, TIP, MIKTAR, OUTLFISREF, INLFISREF, PLACE, EXPDATE) VALUES (@dtransref, @sltransref, @slref, @serilot, @tip, @miktar, '0', '0', @place, @expdate)"
        rcmd.Parameters.AddWithValue("@dtransref", serilot_depotransref)
        rcmd.Parameters.AddWithValue("@sltransref", sltransref)
        rcmd.Parameters.AddWithValue("@slref", slref)
        rcmd.Parameters.AddWithValue("@serilot", serilot)
        rcmd.Parameters.AddWithValue("@tip", serilot_tracktype)
        rcmd.Parameters.AddWithValue("@miktar", mik)
        rcmd.Parameters.AddWithValue("@place", yer)
        rcmd.Parameters.AddWithValue("@expdate", sonkullanma)
        rcmd.ExecuteNonQuery()
        rcmd.Parameters.Clear()
        serilotno.Text = ""
        listele()
    End Sub

    Private Sub SimpleButton2_Click(sender As Object, e As EventArgs) Handles SimpleButton2.Click
        If GridView2.RowCount = 0 Or GridView2.FocusedRowHandle < 0 Then Exit Sub
        rcmd.Connection = rcon
        rcmd.Parameters.Clear()
        rcmd.CommandText = "DELETE FROM DEPOSERILOT WHERE ID=@id"
        ' Rows are deleted by ID. listele then recomputes girilen and KALAN.
        rcmd.Parameters.AddWithValue("@id", GridView2.GetRowCellValue(GridView2.FocusedRowHandle, "ID").ToString)
        rcmd.ExecuteNonQuery()
        rcmd.Parameters.Clear()
        listele()
    End Sub

    Private Sub SimpleButton3_Click(sender As Object, e As EventArgs) Handles SimpleButton3.Click
        Me.Close()
    End Sub

    Private Sub Serilotform_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub Serilotform_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' These shared values are cleared so that the next opening defaults to place 1 and is
        ' editable unless the caller sets them again.
        serilot_place = ""
        serilot_inceleme = ""
    End Sub
End Class
