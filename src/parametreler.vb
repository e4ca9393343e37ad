Imports System.Data.SqlClient
Imports DevExpress.XtraEditors

Public Class parametreler
    ''' <summary>
    ''' "0" means a new, unsaved user; any other value is the LOGICALREF of the loaded row and makes
    ''' saving an UPDATE instead of an INSERT.
    ''' </summary>
    Dim secilenref As String = "0"
    ReadOnly alanlar() As String = {"AYETKI", "TLCIKGY", "TLGIRGY", "TLCIKOY", "TLGIROY"}

    Private Sub parametreler_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The leading empty item lets a user have no default division and warehouse.
        cisamb.Properties.Items.Add("")
        gisamb.Properties.Items.Add("")
        cmd.Connection = con
        cmd.Parameters.Clear()
        cmd.CommandText = "SELECT ISY.NR AS ISNR, ISY.NAME AS ISAD, AMB.NR AS AMNR, AMB.NAME AS AMAD FROM L_CAPIDIV ISY INNER JOIN L_CAPIWHOUSE AMB ON (AMB.FIRMNR = ISY.FIRMNR AND AMB.DIVISNR = ISY.NR) WHERE ISY.FIRMNR=@firma ORDER BY ISY.LOGICALREF, AMB.LOGICALREF"
        cmd.Parameters.AddWithValue("@firma", firmasec)
        rs = cmd.ExecuteReader
        While rs.Read
            ' Labels are the number padded to three digits, a comma, then the name: NR 5 named "A"
            ' gives "005, A".
            Dim isyeriadi As String = CInt(rs("ISNR")).ToString("000") & ", " & rs("ISAD").ToString
            Dim ambaradi As String = CInt(rs("AMNR")).ToString("000") & ", " & rs("AMAD").ToString
            ' Each pair gets its two labels then five unchecked boxes.
            ambarlar.Rows.Add(isyeriadi, ambaradi, False, False, False, False, False)
            ' The combo item joins both labels with "_", e.g. "005, A_001, B".
            cisamb.Properties.Items.Add(isyeriadi & "_" & ambaradi)
            gisamb.Properties.Items.Add(isyeriadi & "_" & ambaradi)
        End While
        rs.Close()
        cmd.Parameters.Clear()
        listele("")
    End Sub

    ''' <summary>
    ''' Parses the number before each label's comma back to an integer, so "005, A" and "001, B"
    ''' give "5_1", the key stored in the list columns.
    ''' </summary>
    Function kod(satir As DataGridViewRow) As String
        Return CInt(Split(satir.Cells("ISYERI").Value, ",")(0)) & "_" & CInt(Split(satir.Cells("AMBAR").Value, ",")(0))
    End Function

    ''' <summary>
    ''' Reloads every user and focuses the row whose KUL equals secilecek, then fills the editors
    ''' from the focused row.
    ''' </summary>
    Sub listele(secilecek As String)
        Dim data1 As New DataTable
        rcmd.Connection = rcon
        rcmd.Parameters.Clear()
        rcmd.CommandText = "SELECT * FROM DEPOUSER ORDER BY KUL"
        sqlAdp = New SqlDataAdapter(rcmd)
        sqlAdp.Fill(data1)
        GridControl1.DataSource = data1
        For i As Integer = 0 To GridView1.RowCount - 1
            If GridView1.GetRowCellValue(i, "KUL").ToString = secilecek Then GridView1.FocusedRowHandle = i
        Next
        goster()
    End Sub

    ''' <summary>
    ''' Loads the focused user into the editors; with no rows or no focus the editors keep their
    ''' current values.
    ''' </summary>
    Sub goster()
        Dim h As Integer = GridView1.FocusedRowHandle
        If GridView1.RowCount = 0 Or h < 0 Then Exit Sub
        secilenref = GridView1.GetRowCellValue(h, "LOGICALREF").ToString
        kul.Text = GridView1.GetRowCellValue(h, "KUL").ToString
        sifre.Text = GridView1.GetRowCellValue(h, "SIFRE").ToString
        Dim yetki As String = GridView1.GetRowCellValue(h, "YETKI").ToString
        ' YETKI holds digits between underscores, e.g. "_2_4_", so searching "_2_" cannot match
        ' inside a longer number.
        yetki2.Checked = InStr(yetki, "_2_") > 0
        yetki3.Checked = InStr(yetki, "_3_") > 0
        yetki4.Checked = InStr(yetki, "_4_") > 0
        yetki5.Checked = InStr(yetki, "_5_") > 0
        cisamb.Text = GridView1.GetRowCellValue(h, "CISAMB").ToString
        gisamb.Text = GridView1.GetRowCellValue(h, "GISAMB").ToString
        For Each satir As DataGridViewRow In ambarlar.Rows
            For Each alan In alanlar
                ' A list column holds keys between dashes, e.g. "-5_1-7_2-", and a box is checked
                ' when "-key-" occurs there, so "5_1" never matches "5_10"; a null column gives ""
                ' and unchecks.
                satir.Cells(alan).Value = InStr(GridView1.GetRowCellValue(h, alan).ToString, "-" & kod(satir) & "-") > 0
            Next
        Next
    End Sub

    Private Sub GridView1_FocusedRowChanged(sender As Object, e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles GridView1.FocusedRowChanged
        goster()
    End Sub

    Private Sub SimpleButton1_Click(sender As Object, e As EventArgs) Handles SimpleButton1.Click
        ' Commits a checkbox still being edited, which the loop below would otherwise read at its
        ' old value.
        ambarlar.EndEdit()
        If Trim(kul.Text) = "" Then
            XtraMessageBox.Show("Kullanıcı Adı Giriniz.", "Hata", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        rcmd.Connection = rcon
        rcmd.Parameters.Clear()
        ' Counts other users with the same name, excluding the row being edited; for a new user
        ' the ref is "0".
        rcmd.CommandText = "SELECT COUNT(*) FROM DEPOUSER WHERE KUL=@kul AND LOGICALREF<>@ref"
        rcmd.Parameters.AddWithValue("@kul", Trim(kul.Text))
        rcmd.Parameters.AddWithValue("@ref", secilenref)
        Dim ayni As Integer = rcmd.ExecuteScalar()
        rcmd.Parameters.Clear()
        If ayni > 0 Then
            XtraMessageBox.Show("Bu Kullanıcı Adı Kullanılıyor.", "Hata", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        ' Built in the format goster searches: boxes 2 and 4 give "_2_4_", no boxes give "_".
        Dim yetki As String = "_"
        If yetki2.Checked Then yetki &= "2_"
        If yetki3.Checked Then yetki &= "3_"
        If yetki4.Checked Then yetki &= "4_"
        If yetki5.Checked Then yetki &= "5_"
        rcmd.Parameters.AddWithValue("@kul", Trim(kul.Text))
        rcmd.Parameters.AddWithValue("@sifre", sifre.Text)
        rcmd.Parameters.AddWithValue("@yetki", yetki)
        rcmd.Parameters.AddWithValue("@cisamb", cisamb.Text)
        rcmd.Parameters.AddWithValue("@gisamb", gisamb.Text)
        For Each alan In alanlar
            Dim liste As New List(Of String)
            For Each satir As DataGridViewRow In ambarlar.Rows
                If CBool(satir.Cells(alan).Value) Then liste.Add(kod(satir))
            Next
            ' Rows with keys 5_1 and 7_2 checked give "-5_1-7_2-"; no checked rows give an empty
            ' string rather than "--".
            rcmd.Parameters.AddWithValue("@" & alan, If(liste.Count = 0, "", "-" & String.Join("-", liste) & "-"))
        Next
        If secilenref = "0" Then
            rcmd.CommandText = "INSERT INTO DEPOUSER (KUL, SIFRE, YETKI, AYETKI, CISAMB, GISAMB, TLCIKGY, TLGIRGY, TLCIKOY, TLGIROY) VALUES (@kul, @sifre, @yetki, @AYETKI, @cisamb, @gisamb, @TLCIKGY, @TLGIRGY, @TLCIKOY, @TLGIROY)"
        Else
            rcmd.CommandText = "UPDATE DEPOUSER SET KUL=@kul, SIFRE=@sifre, YETKI=@yetki, AYETKI=@AYETKI, CISAMB=@cisamb, GISAMB=@gisamb, TLCIKGY=@TLCIKGY, TLGIRGY=@TLGIRGY, TLCIKOY=@TLCIKOY, TLGIROY=@TLGIROY WHERE LOGICALREF=@ref"
            ' @ref is added only here, because the INSERT text has no such parameter.
            rcmd.Parameters.AddWithValue("@ref", secilenref)
        End If
        rcmd.ExecuteNonQuery()
        rcmd.Parameters.Clear()
        ' Refocusing by name makes goster run on the saved row, which sets secilenref to the new
        ' LOGICALREF after an insert, so a second save updates rather than inserting again.
        listele(Trim(kul.Text))
    End Sub

    Private Sub SimpleButton2_Click(sender As Object, e As EventArgs) Handles SimpleButton2.Click
        ' Puts the form in new-user mode; the grid focus is unchanged, but the "0" makes the next
        ' save insert.
        secilenref = "0"
        kul.Text = ""
        sifre.Text = ""
        yetki2.Checked = False
        yetki3.Checked = False
        yetki4.Checked = False
        yetki5.Checked = False
        cisamb.Text = ""
        gisamb.Text = ""
        For Each satir As DataGridViewRow In ambarlar.Rows
            For Each alan In alanlar
                satir.Cells(alan).Value = False
            Next
        Next
        kul.Focus()
    End Sub

    Private Sub SimpleButton3_Click(sender As Object, e As EventArgs) Handles SimpleButton3.Click
        ' There is nothing to delete in new-user mode.
        If secilenref = "0" Then Exit Sub
        If XtraMessageBox.Show("Kullanıcıyı Silmek İstediğinize Eminmisiniz?", "Onay", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then Exit Sub
        rcmd.Connection = rcon
        rcmd.Parameters.Clear()
        rcmd.CommandText = "DELETE FROM DEPOUSER WHERE LOGICALREF=@ref"
        rcmd.Parameters.AddWithValue("@ref", secilenref)
        rcmd.ExecuteNonQuery()
        rcmd.Parameters.Clear()
        ' Reset before reloading so that no stale reference survives if the grid comes back empty.
        secilenref = "0"
        listele("")
    End Sub

    Private Sub SimpleButton4_Click(sender As Object, e As EventArgs) Handles SimpleButton4.Click
        Me.Close()
    End Sub

    Private Sub parametreler_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub
End Class
