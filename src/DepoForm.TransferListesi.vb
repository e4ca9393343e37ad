' Backs a warehouse transfer screen: it lists transfer slips for the signed-in user with their
' lines and serial/lot checks, saves quantity and unit edits, and moves slips through exit and
' entry approval. The dataset listedata2 holds slips in table 0 and lines in table 1, joined by
' the relation FISDETAY. Two connections are shared by all methods. con/cmd reads unit sets and
' serial/lot transactions from the company-prefixed tables, and rcon/rcmd reads and writes the
' DEPO tables. The shared readers rs and rrs are closed before their command is reused. ONAY holds
' the pending approvals, and onaybutonayarla must run after any ONAY or focus change so the
' buttons match the slip.
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors
Imports AngelORM
Partial Public Class DepoForm
    Inherits DevExpress.XtraBars.TabForm

    ''' <summary>
    ''' Doubles each single quote so the value can sit inside a quoted SQL literal. Convert.ToString
    ''' turns Nothing into an empty string, so a missing cell gives ''.
    ''' </summary>
    Private Function sqlmetin(deger As Object) As String
        Return Replace(Convert.ToString(deger), "'", "''")
    End Function

    ''' <summary>
    ''' Runs when a cell editor opens on GridView3. For BIRIM the combo is rebuilt from the unit set
    ''' in the focused row's BSETREF. Each item shows CODE and stores LOGICALREF, the value
    ''' TransferListesiyukle puts in BIRIM and HiddenEditor looks up.
    ''' </summary>
    Private Sub GridView3_ShownEditor(sender As Object, e As EventArgs) Handles GridView3.ShownEditor
        Dim View As GridView = sender
        If View.FocusedColumn.FieldName = "BIRIM" Then
            Dim editor As ImageComboBoxEdit = DirectCast(View.ActiveEditor, ImageComboBoxEdit)
            Dim combo As RepositoryItemImageComboBox = editor.Properties
            ' Clearing first keeps units from a row with another unit set from staying in the
            ' shared repository item.
            combo.Items.Clear()

            cmd.Connection = con
            cmd.CommandText = "SELECT * FROM " + sorgufirmalı + "_UNITSETL WHERE UNITSETREF='" & sqlmetin(View.GetRowCellValue(View.FocusedRowHandle, "BSETREF")) & "'"
            rs = cmd.ExecuteReader
            Do While rs.Read
                combo.Items.Add(New ImageComboBoxItem(rs.Item("CODE").ToString, rs.Item("LOGICALREF").ToString))
            Loop
            rs.Close()
        End If
        ' Tracked lines ("1-…" or "2-…") get their quantity from serial/lot rows, so the MIKTAR
        ' editor closes at once; only "0" lines can be typed into.
        If View.GetRowCellValue(View.FocusedRowHandle, "TRACKTYPE") <> "0" And View.FocusedColumn.FieldName = "MIKTAR" Then

            View.CloseEditor()

        End If
    End Sub
    ''' <summary>
    ''' Saves the edited cell to DEPOTRANS by the row's ID when the editor closes. For BIRIM the
    ''' cell holds the unit's LOGICALREF, so the unit row is read on con and its CODE and LOGICALREF
    ''' are written through rcon, leaving the open reader rs alone.
    ''' </summary>
    Private Sub GridView3_HiddenEditor(sender As Object, e As EventArgs) Handles GridView3.HiddenEditor
        Dim View As GridView = sender
        If View.FocusedColumn.FieldName = "MIKTAR" Then
            Dim MIKTAR As Double = View.GetRowCellValue(View.FocusedRowHandle, "MIKTAR")
            Dim ID As Double = View.GetRowCellValue(View.FocusedRowHandle, "ID")
            rcmd.Connection = rcon
            rcmd.CommandText = "UPDATE DEPOTRANS SET MIKTAR='" + rakamvn(MIKTAR) + "' " + " WHERE ID='" & ID & "'"
            rcmd.ExecuteNonQuery()
        End If


        If View.FocusedColumn.FieldName = "BIRIM" Then

            Dim ID As Double = View.GetRowCellValue(View.FocusedRowHandle, "ID")
            cmd.Connection = con
            cmd.CommandText = "SELECT * FROM " + sorgufirmalı + "_UNITSETL WHERE LOGICALREF='" & sqlmetin(View.GetRowCellValue(View.FocusedRowHandle, "BIRIM")) & "'"
            rs = cmd.ExecuteReader
            ' If no unit matches, the loop never runs and DEPOTRANS keeps its old unit.
            Do While rs.Read
                rcmd.Connection = rcon
                rcmd.CommandText = "UPDATE DEPOTRANS SET BIRIM='" + sqlmetin(rs.Item("CODE").ToString) + "', BIRIMREF='" + sqlmetin(rs.Item("LOGICALREF").ToString) + "' " + " WHERE ID='" & ID & "'"
                rcmd.ExecuteNonQuery()
            Loop
            rs.Close()
        End If


        'Handle for hidden editor
    End Sub

    ''' <summary>
    ''' Menu items go through the buttons so both paths share the same prompt and state change.
    ''' </summary>
    Private Sub girisonaymenu_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles girisonaymenu.ItemClick
        SimpleButton9.PerformClick()
    End Sub

    Private Sub cikisonaymenu_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles cikisonaymenu.ItemClick
        SimpleButton8.PerformClick()
    End Sub

    ''' <summary>
    ''' Exit approval. In ONAY, 3 means both parts pending, 1 exit pending, 2 entry pending and 4
    ''' both done. Subtracting 1 removes the exit part: 3 becomes 2, and 1 becomes 0, which is
    ''' stored as 4.
    ''' </summary>
    Private Sub SimpleButton8_Click(sender As Object, e As EventArgs) Handles SimpleButton8.Click
        Dim ID As String = GridView2.GetRowCellValue(GridView2.FocusedRowHandle, "ID")
        Dim ONAY As Double = GridView2.GetRowCellValue(GridView2.FocusedRowHandle, "ONAY")
        ' The prompt covers states 1 and 3, the only ones where onaybutonayarla enables this
        ' button.
        If ONAY = "1" Or ONAY = "3" Then

            If XtraMessageBox.Show("Çıkış Onayı Verilecek. Devam Etmek İstediğinize Eminmisiniz?", "Onay", System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
        End If
        ONAY = ONAY - 1
        If ONAY = 0 Then
            ONAY = 4
        End If
        ' The slip is saved first, then the grid cell, then the buttons are reset from the new
        ' value. For example, after 3 becomes 2 only entry approval stays enabled.
        rcmd.Connection = rcon
        rcmd.CommandText = "UPDATE DEPOTRANSFIS SET ONAY='" & ONAY & "' WHERE ID='" & sqlmetin(ID) & "'"
        rcmd.ExecuteNonQuery()
        GridView2.SetRowCellValue(GridView2.FocusedRowHandle, "ONAY", ONAY)
        onaybutonayarla()
        ' Logofisiisle runs only when both approvals are done.
        If ONAY = 4 Then
            Logofisiisle(ID)
        End If
    End Sub

    ''' <summary>
    ''' Entry approval, the mirror of SimpleButton8: subtracting 2 turns 3 into 1 and 2 into 0,
    ''' stored as 4. Example: entry on 3 gives 1, exit then gives 0, stored as 4, and Logofisiisle
    ''' runs.
    ''' </summary>
    Private Sub SimpleButton9_Click(sender As Object, e As EventArgs) Handles SimpleButton9.Click
        Dim ID As String = GridView2.GetRowCellValue(GridView2.FocusedRowHandle, "ID")
        Dim ONAY As Double = GridView2.GetRowCellValue(GridView2.FocusedRowHandle, "ONAY")
        If ONAY = "2" Or ONAY = "3" Then

            If XtraMessageBox.Show("Giriş Onayı Verilecek. Devam Etmek İstediğinize Eminmisiniz?", "Onay", System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
        End If
        ONAY = ONAY - 2
        If ONAY = 0 Then
            ONAY = 4
        End If
        rcmd.Connection = rcon
        rcmd.CommandText = "UPDATE DEPOTRANSFIS SET ONAY='" & ONAY & "' WHERE ID='" & sqlmetin(ID) & "'"
        rcmd.ExecuteNonQuery()
        GridView2.SetRowCellValue(GridView2.FocusedRowHandle, "ONAY", ONAY)
        onaybutonayarla()
        If ONAY = 4 Then
            Logofisiisle(ID)
        End If
    End Sub
    ''' <summary>
    ''' Collapses every master row, then expands the clicked one, so one detail stays open.
    ''' </summary>
    Private Sub GridView2_RowClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowClickEventArgs) Handles GridView2.RowClick
        onaybutonayarla()
        'Handle for on row expansion.
        For i As Integer = 0 To GridView2.DataRowCount - 1
            GridView2.SetMasterRowExpanded(i, False)
        Next
        GridView2.SetMasterRowExpanded(e.RowHandle, True)
    End Sub

    Private Sub GridView2_FocusedRowChanged(sender As Object, e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles GridView2.FocusedRowChanged
        onaybutonayarla()
    End Sub
    ''' <summary>
    ''' Enables the exit button with the exit menu for ONAY 1 and the entry pair for 2. All four are
    ''' enabled for 3. Any other value, such as 0, 4 or empty, leaves all disabled.
    ''' </summary>
    Sub onaybutonayarla()
        SimpleButton8.Enabled = False
        girisonaymenu.Enabled = False
        SimpleButton9.Enabled = False
        cikisonaymenu.Enabled = False
        Dim onay As String = GridView2.GetRowCellValue(GridView2.FocusedRowHandle, "ONAY")
        If onay = "1" Then
            SimpleButton8.Enabled = True
            cikisonaymenu.Enabled = True
        End If
        If onay = "2" Then
            SimpleButton9.Enabled = True
            girisonaymenu.Enabled = True
        End If
        If onay = "3" Then
            SimpleButton8.Enabled = True
            girisonaymenu.Enabled = True
            SimpleButton9.Enabled = True
            cikisonaymenu.Enabled = True
        End If
    End Sub
    Private Sub SimpleButton12_Click(sender As Object, e As EventArgs) Handles SimpleButton12.Click
        TransferListesiyukle()

    End Sub

    ''' <summary>
    ''' Rebuilds listedata2 in three passes. Slips are filtered by the user's warehouse lists. Lines
    ''' are loaded with quantity checks, then each serial/lot row is checked against remaining
    ''' stock. A line's error is copied to its slip's ERR.
    ''' </summary>
    Sub TransferListesiyukle()
        ' Lines are cleared before slips, so table 1 never holds lines whose slip is gone.
        listedata2.Tables(1).Rows.Clear()
        listedata2.Tables(0).Rows.Clear()


        Dim row As DataRow
        Dim CIKGY As String = ""
        Dim GIRGY As String = ""
        Dim CIKOY As String = ""
        Dim GIROY As String = ""

        rcmd.Connection = rcon
        ' If several DEPOUSER rows match, the last one's lists are kept. If none match, the lists
        ' stay empty and InStr finds nothing, so no slip is listed.
        rcmd.CommandText = "Select * FROM DEPOUSER WHERE KUL='" + sqlmetin(girisyapankullanici) + "'"
        rs = rcmd.ExecuteReader
        Do While rs.Read

            CIKGY = rs.Item("TLCIKGY")
            GIRGY = rs.Item("TLGIRGY")
            CIKOY = rs.Item("TLCIKOY")
            GIROY = rs.Item("TLGIROY")
        Loop
        rs.Close()
        Dim GISYER As Integer = 0
        Dim GAMBR As Integer = 0

        Dim CISYER As Integer = 0
        Dim CAMBR As Integer = 0
        rcmd.Connection = rcon
        ' Only slips with ONAY 0, 4 or 5 are read, oldest first.
        rcmd.CommandText = "Select * FROM DEPOTRANSFIS WHERE ONAY IN(0,4,5) ORDER BY TARIH ASC"
        rrs = rcmd.ExecuteReader
        Do While rrs.Read


            ' Only the text before the first comma is used. Assigning it to an Integer converts
            ' it, so that part has to be numeric.
            GISYER = Split(rrs.Item("GISYERI").ToString, ",")(0)
            GAMBR = Split(rrs.Item("GAMBAR").ToString, ",")(0)
            CISYER = Split(rrs.Item("CISYERI").ToString, ",")(0)
            CAMBR = Split(rrs.Item("CAMBAR").ToString, ",")(0)

            ' A slip is listed if its exit workplace/warehouse pair is in the user's exit list or
            ' its entry pair is in the entry list. Example: CISYERI "1,…" with CAMBAR "2,…" gives
            ' "-1_2-", which matches "-1_2-" but not "-11_2-", because hyphens bound each pair.
            If InStr(CIKGY, "-" + CISYER.ToString + "_" + CAMBR.ToString + "-") > 0 Or InStr(GIRGY, "-" + GISYER.ToString + "_" + GAMBR.ToString + "-") > 0 Then

                row = listedata2.Tables(0).NewRow
                row("ID") = rrs.Item("ID").ToString
                ' The date is built by hand as dd.MM.yyyy HH:mm; the year is not padded.
                row("TARIH") = CDate(rrs.Item("TARIH")).Day.ToString("00") & "." & CDate(rrs.Item("TARIH")).Month.ToString("00") & "." & CDate(rrs.Item("TARIH")).Year & " " & CDate(rrs.Item("TARIH")).Hour.ToString("00") & ":" & CDate(rrs.Item("TARIH")).Minute.ToString("00")
                row("FISNO") = rrs.Item("FISNO").ToString
                row("CRKOD") = rrs.Item("CRKOD").ToString
                row("CARI") = rrs.Item("CARI").ToString
                row("GISYERI") = rrs.Item("GISYERI").ToString
                row("GAMBAR") = rrs.Item("GAMBAR").ToString
                row("CISYERI") = rrs.Item("CISYERI").ToString
                row("CAMBAR") = rrs.Item("CAMBAR").ToString
                row("KULREF") = rrs.Item("KULREF").ToString
                row("KUL") = rrs.Item("KUL").ToString
                row("TED") = rrs.Item("TED").ToString
                row("TAL") = rrs.Item("TAL").ToString
                row("ACK") = rrs.Item("ACK").ToString
                row("ONAY") = rrs.Item("ONAY").ToString
                row("ERR") = ""
                listedata2.Tables(0).Rows.Add(row)
            End If
        Loop
        rrs.Close()

        Dim MIKTARKAYNAK As Double
        Dim SLREF As String
        For i = 0 To listedata2.Tables(0).Rows.Count - 1
            rcmd.Connection = rcon
            ' Loads each listed slip's lines. SRMIKTAR is the sum of the line's serial/lot
            ' quantities, a missing MIKTAR counts as 1 and a missing BSETREF as '0'.
            rcmd.CommandText = "Select ITEM.ITEMREF AS ITEMREF, ITEM.FISREF AS FISREF, ITEM.BARCODE AS BARCODE, ITEM.CODE AS CODE, ITEM.NAME AS NAME, ITEM.BIRIM AS BIRIM, ITEM.BIRIMREF AS BIRIMREF, ISNULL(ITEM.BSETREF,'0') AS BSETREF, ITEM.ID AS ID, ISNULL(ITEM.MIKTAR,'1') AS MIKTAR, ITEM.TRACKTYPE AS TRACKTYPE," + " SRMIKTAR=(SELECT ISNULL(SUM(MIKTAR),'0') AS MIKTAR FROM DEPOSERILOT WHERE DTRANSREF=ITEM.ID), AMBAR=(Select CAMBAR FROM DEPOTRANSFIS WHERE ID=ITEM.FISREF) FROM DEPOTRANS ITEM WHERE ITEM.FISREF='" & sqlmetin(listedata2.Tables(0).Rows(i).Item("ID")) & "'"

            rrs = rcmd.ExecuteReader
            Do While rrs.Read
                row = listedata2.Tables(1).NewRow
                row("ID") = rrs.Item("ID").ToString
                row("FISREF") = rrs.Item("FISREF").ToString
                row("ITEMREF") = rrs.Item("ITEMREF").ToString
                row("BARCODE") = rrs.Item("BARCODE").ToString
                row("CODE") = rrs.Item("CODE").ToString
                row("NAME") = rrs.Item("NAME").ToString
                ' BIRIM gets BIRIMREF so the cell value matches the combo item values built in
                ' ShownEditor.
                row("BIRIM") = rrs.Item("BIRIMREF").ToString
                row("BSETREF") = rrs.Item("BSETREF").ToString
                row("MIKTAR") = rrs.Item("MIKTAR").ToString
                row("ERR") = ""
                ' TRACKTYPE becomes "<type>-<ok>". Untracked lines stay "0". Types 1 and 2 get
                ' "-1" when MIKTAR equals SRMIKTAR and "-0" otherwise.
                row("TRACKTYPE") = "0"
                If rrs.Item("TRACKTYPE") = "1" Or rrs.Item("TRACKTYPE") = "2" Then
                    If CDbl(rrs.Item("MIKTAR")) = CDbl(rrs.Item("SRMIKTAR")) Then
                        If rrs.Item("TRACKTYPE") = "1" Then
                            row("TRACKTYPE") = "1-1"
                        End If
                        If rrs.Item("TRACKTYPE") = "2" Then
                            row("TRACKTYPE") = "2-1"
                        End If
                    Else
                        If rrs.Item("TRACKTYPE") = "1" Then
                            row("TRACKTYPE") = "1-0"
                        End If
                        If rrs.Item("TRACKTYPE") = "2" Then
                            row("TRACKTYPE") = "2-0"
                        End If
                        row("ERR") = "Tranfer Miktarı İle Serilot Miktarı Uyuşmuyor."
                    End If
                    ' Each later check overwrites ERR, so the last failing one wins. Example:
                    ' MIKTAR 0 and SRMIKTAR 0 are equal, giving "1-1". MIKTAR <= 0 then sets
                    ' "1-0", and SRMIKTAR <= 0 replaces the message with the serial/lot one.
                    If CDbl(rrs.Item("MIKTAR")) <= 0 Then
                        row("ERR") = "Transfer Miktarı Yetersiz. "
                        If rrs.Item("TRACKTYPE") = "1" Then
                            row("TRACKTYPE") = "1-0"
                        End If
                        If rrs.Item("TRACKTYPE") = "2" Then
                            row("TRACKTYPE") = "2-0"
                        End If
                    End If
                    If CDbl(rrs.Item("SRMIKTAR")) <= 0 Then
                        If rrs.Item("TRACKTYPE") = "1" Or rrs.Item("TRACKTYPE") = "2" Then
                            row("ERR") = "Solretor Seri/Lot Miktarı Yetersiz. "
                        End If
                        If rrs.Item("TRACKTYPE") = "1" Then
                            row("TRACKTYPE") = "1-0"
                        End If
                        If rrs.Item("TRACKTYPE") = "2" Then
                            row("TRACKTYPE") = "2-0"
                        End If
                    End If

                End If

                ' Only a non-empty error is copied, so a slip keeps the error of its last failing
                ' line.
                If row("ERR").ToString <> "" Then
                    listedata2.Tables(0).Rows(i).Item("ERR") = row("ERR").ToString
                End If

                listedata2.Tables(1).Rows.Add(row)
            Loop
            rrs.Close()
        Next
        MIKTARKAYNAK = 0
        SLREF = 0
        Dim SLTRANSREF As String = "0"
        ' Third pass: each line's serial/lot rows are checked against what is left in the source
        ' transaction.
        For i = 0 To listedata2.Tables(1).Rows.Count - 1

            SLTRANSREF = ""
            MIKTARKAYNAK = 0
            rcmd.Connection = rcon
            ' Each serial/lot row of the line is checked in turn. The rows are read first, so the
            ' reader on rcon is closed before the queries below reuse it.
            rcmd.CommandText = "SELECT ISNULL(SLTRANSREF,'0') AS SLTRANSREF, MIKTAR FROM DEPOSERILOT WHERE DTRANSREF='" & sqlmetin(listedata2.Tables(1).Rows(i).Item("ID")) & "'"
            rrs = rcmd.ExecuteReader
            Dim serilotlar As New DataTable
            serilotlar.Load(rrs)
            rrs.Close()
            For Each serilot As DataRow In serilotlar.Rows
                SLTRANSREF = serilot("SLTRANSREF")
                MIKTARKAYNAK = 0
                SLREF = "0"
                cmd.Connection = con

                ' If no SLTRANS row matches, SLREF stays "0" and MIKTARKAYNAK stays 0 before the
                ' pending sum is taken off.
                cmd.CommandText = "SELECT ISNULL(TRANS.REMAMOUNT,0) AS KMIKTAR,SLREF FROM " + sorgufirmalıdonemlı + "_SLTRANS TRANS With(NOLOCK) WHERE TRANS.LOGICALREF = '" + sqlmetin(SLTRANSREF) + "'"
                rs = cmd.ExecuteReader
                Do While rs.Read
                    SLREF = rs.Item("SLREF")
                    MIKTARKAYNAK = rs.Item("KMIKTAR")
                Loop
                rs.Close()
                rcmd.Connection = rcon
                ' Quantities on rows with the same SLREF that are not yet posted on both sides are
                ' taken off, this row's among them. Example: remaining 10, pending 6 (this row's 5
                ' included), leaves 4, which is enough; only a remainder below 0 is short.
                rcmd.CommandText = "SELECT ISNULL(SUM(MIKTAR),'0') AS MIKTAR  FROM DEPOSERILOT WHERE SLREF='" + sqlmetin(SLREF) + "' AND (OUTLFISREF='0' OR INLFISREF='0')"
                rrs = rcmd.ExecuteReader
                Do While rrs.Read
                    MIKTARKAYNAK = MIKTARKAYNAK - CDbl(rrs.Item("MIKTAR"))
                Loop
                rrs.Close()
                ' Only the first character of TRACKTYPE, the tracking type, is used; the flag
                ' after the hyphen is ignored here.
                Dim TRT As String = Mid(listedata2.Tables(1).Rows(i).Item("TRACKTYPE"), 1, 1)

                ' Only a result below zero marks the line. Type 1 gets the message and "1-0"; type
                ' 2 only gets "2-0", and ERR keeps its earlier value.
                If MIKTARKAYNAK < 0 Then

                    If TRT = "1" Then
                        listedata2.Tables(1).Rows(i).Item("ERR") = "Logo Seri/Lot Miktarı Yetersiz."
                        listedata2.Tables(1).Rows(i).Item("TRACKTYPE") = "1-0"
                    End If
                    If TRT = "2" Then
                        listedata2.Tables(1).Rows(i).Item("TRACKTYPE") = "2-0"
                    End If
                End If
            Next

            Dim fisler() As DataRow
            ' The line's ERR, from either pass, is copied to the slip whose ID equals FISREF.
            fisler = listedata2.Tables(0).Select("ID = '" & listedata2.Tables(1).Rows(i).Item("FISREF") & "'")
            For Each dr As DataRow In fisler

                If listedata2.Tables(1).Rows(i).Item("ERR") <> "" Then
                    dr("ERR") = listedata2.Tables(1).Rows(i).Item("ERR")
                End If

            Next


        Next

        ' The relation node is added only once, so repeated loads don't stack detail levels;
        ' GridView4 shows each slip's lines.
        If GridControl3.LevelTree.Nodes.Count = 0 Then GridControl3.LevelTree.Nodes.Add(listedata2.Relations("FISDETAY").RelationName, GridView4)
        GridControl3.DataSource = listedata2.Tables(0)
        GridView5.ExpandAllGroups()
    End Sub
    ''' <summary>
    ''' Keeps only the clicked slip expanded, as GridView2_RowClick does.
    ''' </summary>
    Private Sub GridView5_RowClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowClickEventArgs) Handles GridView5.RowClick
        For i As Integer = 0 To GridView5.DataRowCount - 1
            GridView5.SetMasterRowExpanded(i, False)
        Next
        GridView5.SetMasterRowExpanded(e.RowHandle, True)
    End Sub
    ''' <summary>
    ''' Runs Logofisiisle for the focused slip only when ONAY is "4", the value both approval
    ''' buttons reach after their final step.
    ''' </summary>
    Private Sub fisislemenu_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles fisislemenu.ItemClick
        Dim ID As String = GridView2.GetRowCellValue(GridView2.FocusedRowHandle, "ID")
        Dim ONAY As String = GridView2.GetRowCellValue(GridView2.FocusedRowHandle, "ONAY")
        If ONAY = "4" Then
            Logofisiisle(ID)
        End If

    End Sub
End Class
