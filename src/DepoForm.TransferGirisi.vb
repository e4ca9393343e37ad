' Builds the girisambar choice list from the user's DEPOUSER permissions, and keeps grid table
' data1 in step with the DEPOTRANS rows of the current sesref that have FISREF=0, writing each
' grid edit or delete straight back. stokekle inserts one DEPOTRANS row per item found and puts
' the new identity into the row's ID. yukle rebuilds data1 and marks tracked rows by comparing
' MIKTAR with the DEPOSERILOT total. cmd on con reads the firm tables, and rcmd on rcon works on
' DEPOUSER, DEPOTRANS and DEPOSERILOT. Popup menu items only forward to the buttons, so both
' routes run the same code.
Partial Public Class DepoForm
    Inherits DevExpress.XtraBars.TabForm

    ''' <summary>
    ''' Refills girisambar with only the entries whose "-division_NR-" token appears in the user's
    ''' AYETKI text, then preselects the one named in GISAMB.
    ''' </summary>
    Sub girisambar_yukleme()
        girisambar.Properties.Items.Clear()
        Dim izin As String = ""
        Dim cisamb As String = ""
        Dim gisamb As String = ""
        Dim isyerino As Integer
        Try
            ' The division number is the text before the first comma of girisisyr's value, so "3,
            ' X" gives 3. Any value that does not convert falls back to -1, and -1 is then used as
            ' the DIVISNR filter.
            isyerino = Split(girisisyr.EditValue, ",")(0)
        Catch
            isyerino = -1
        End Try
        rcmd.Connection = rcon
        rcmd.CommandText = "SELECT * FROM DEPOUSER WHERE KUL=@kul"
        rcmd.Parameters.Clear()
        parametreekle(rcmd, "@kul", girisyapankullanici)
        rs = rcmd.ExecuteReader
        ' If several DEPOUSER rows match, the last one read supplies the permission strings.
        Do While rs.Read
            izin = rs.Item("AYETKI").ToString
            cisamb = rs.Item("CISAMB").ToString
            gisamb = rs.Item("GISAMB").ToString
        Loop
        rs.Close()
        rcmd.Parameters.Clear()
        Dim nr As Integer = 0
        cmd.Connection = con
        cmd.CommandText = "Select * FROM L_CAPIWHOUSE Where FIRMNR=@firma AND DIVISNR='" & isyerino & "' ORDER BY LOGICALREF ASC"
        cmd.Parameters.Clear()
        parametreekle(cmd, "@firma", firmasec)
        rs = cmd.ExecuteReader
        Do While rs.Read
            nr = rs.Item("NR")
            ' Example: division 2 and NR 5 need "-2_5-" inside AYETKI. The leading and trailing
            ' dashes keep "-2_5-" from matching inside "-2_50-".
            If InStr(izin, "-" & isyerino & "_" & nr & "-") > 0 Then
                ' The text is NR padded to three digits plus the name, e.g. "005, NAME". The
                ' GISAMB check below looks for this exact text.
                girisambar.Properties.Items.Add(nr.ToString("000") & ", " & rs.Item("NAME"))
            End If
        Loop
        rs.Close()
        cmd.Parameters.Clear()
        girisambar.SelectedIndex = 0
        ' The default is the first entry. A later match in GISAMB ("_" followed by the full item
        ' text) overrides it, and the last match wins.
        For i = 0 To girisambar.Properties.Items.Count - 1
            If InStr(gisamb, "_" & girisambar.Properties.Items.Item(i)) > 0 Then girisambar.SelectedIndex = i
        Next
    End Sub
    ''' <summary>
    ''' Every value is passed as a string through Convert.ToString, which turns Nothing into an
    ''' empty string. The server converts the string to the column's type.
    ''' </summary>
    Private Sub parametreekle(ByVal komut As IDbCommand, ByVal ad As String, ByVal deger As Object)
        Dim p As IDbDataParameter = komut.CreateParameter()
        p.ParameterName = ad
        p.Value = Convert.ToString(deger)
        komut.Parameters.Add(p)
    End Sub
    Private Sub SimpleButton5_Click(sender As Object, e As EventArgs) Handles SimpleButton5.Click
        yukle()
    End Sub
    ''' <summary>
    ''' Rebuilds data1 from DEPOTRANS in two passes: first the rows, then the tracking status of
    ''' each tracked row.
    ''' </summary>
    Sub yukle()
        data1.Rows.Clear()
        Dim r As DataRow
        rcmd.Connection = rcon
        rcmd.CommandText = "SELECT * FROM DEPOTRANS WHERE SESREF=@sesref AND FISREF=0"
        rcmd.Parameters.Clear()
        parametreekle(rcmd, "@sesref", sesref)
        rrs = rcmd.ExecuteReader
        ' The outer reader uses rrs because the second pass reuses rs. BIRIM receives BIRIMREF,
        ' which matches the values the unit combo offers in ShownEditor.
        Do While rrs.Read
            r = data1.NewRow
            r.Item("ID") = rrs.Item("ID").ToString
            r.Item("ITEMREF") = rrs.Item("ITEMREF").ToString
            r.Item("BARCODE") = rrs.Item("BARCODE").ToString
            r.Item("CODE") = rrs.Item("CODE").ToString
            r.Item("NAME") = rrs.Item("NAME").ToString
            r.Item("BIRIM") = rrs.Item("BIRIMREF").ToString
            r.Item("BSETREF") = rrs.Item("BSETREF").ToString
            r.Item("MIKTAR") = rrs.Item("MIKTAR").ToString
            ' Only track types 1 and 2 get a status. Any other value leaves TRACKTYPE unassigned,
            ' and the second pass skips those rows.
            If rrs.Item("TRACKTYPE").ToString = "1" Then
                r.Item("TRACKTYPE") = "1-0"
            ElseIf rrs.Item("TRACKTYPE").ToString = "2" Then
                r.Item("TRACKTYPE") = "2-0"
            End If
            data1.Rows.Add(r)
        Loop
        rrs.Close()
        rcmd.Parameters.Clear()

        ' The suffix becomes -1 when the DEPOSERILOT rows for this ID with PLACE='1' add up to
        ' MIKTAR. Example: MIKTAR 5 with entries 2 and 3 gives "1-1", while entries totalling 4
        ' give "1-0". ISNULL returns zero when there are no entries.
        For i = 0 To data1.Rows.Count - 1
            Dim trackingtype As String = Mid(data1.Rows(i).Item("TRACKTYPE"), 1, 1)
            If trackingtype = "1" Or trackingtype = "2" Then
                Dim miktar As Double = 0
                rcmd.Connection = rcon
                rcmd.CommandText = "SELECT ISNULL(SUM(MIKTAR),'0') AS MIKTAR " &
                                      " FROM DEPOSERILOT WHERE PLACE='1' AND DTRANSREF=@dtransref"
                rcmd.Parameters.Clear()
                parametreekle(rcmd, "@dtransref", data1.Rows(i).Item("ID"))
                rs = rcmd.ExecuteReader
                Do While rs.Read
                    miktar = rs.Item("MIKTAR")
                Loop
                rs.Close()
                rcmd.Parameters.Clear()
                If data1.Rows(i).Item("MIKTAR") = miktar Then
                    data1.Rows(i).Item("TRACKTYPE") = trackingtype & "-1"
                Else
                    data1.Rows(i).Item("TRACKTYPE") = trackingtype & "-0"
                End If
            End If
        Next

        GridControl1.DataSource = data1
    End Sub
    ''' <summary>
    ''' tip 1 finds the item by the barcode in bartex and tip 2 uses malzemesecimref. For any other
    ''' tip no filter is added, so every item with LOGICALREF above zero is added and inserted.
    ''' </summary>
    Sub stokekle(ByVal tip As Integer)
        Dim eksorgu As String = ""
        Dim r As DataRow
        Dim barkodditemref As String = ""
        Dim itemrefdeger As String = ""
        If tip = 1 Then
            ' An empty barcode box adds nothing: the query below would have no item filter.
            If bartex.Text <> "" Then
                cmd.Connection = con
                cmd.CommandText = "SELECT * FROM " & sorgufirmalı & "_UNITBARCODE WITH(NOLOCK) Where BARCODE=@barkod"
                Dim barkodparam = cmd.CreateParameter()
                barkodparam.ParameterName = "@barkod"
                barkodparam.Value = bartex.Text
                cmd.Parameters.Add(barkodparam)
                rs = cmd.ExecuteReader
                ' When several barcode rows match, the last ITEMREF read is used.
                Do While rs.Read
                    barkodditemref = rs.Item("ITEMREF").ToString
                Loop
                rs.Close()
                cmd.Parameters.Clear()
                eksorgu = " AND ITEM.LOGICALREF=@itemref"
                itemrefdeger = barkodditemref
            Else
                Exit Sub
            End If
        ElseIf tip = 2 Then
            eksorgu = " AND ITEM.LOGICALREF=@itemref"
            itemrefdeger = malzemesecimref
        End If
        cmd.Connection = con
        ' For each item, BIRIM and BIRIMREF come from the unit with MAINUNIT='1' in the item's
        ' unit set, and BARCODE comes from the LINENR=1 barcode, or an empty string if there is
        ' none.
        cmd.CommandText = "Select ITEM.LOGICALREF AS LOGICALREF, ITEM.CODE AS CODE, ITEM.NAME AS NAME, ITEM.TRACKTYPE AS TRACKTYPE, ITEM.UNITSETREF AS UNITSETREF, BIRIM=ISNULL((SELECT TOP 1 CODE FROM " & sorgufirmalı & "_UNITSETL WHERE MAINUNIT='1' AND UNITSETREF=ITEM.UNITSETREF),''), BIRIMREF=(SELECT TOP 1 LOGICALREF FROM " & sorgufirmalı & "_UNITSETL UNITL WHERE MAINUNIT='1' AND UNITSETREF=ITEM.UNITSETREF), BARCODE=ISNULL((SELECT TOP 1 BARCODE FROM " & sorgufirmalı & "_UNITBARCODE WHERE ITEMREF=ITEM.LOGICALREF AND LINENR=1),'') FROM " & sorgufirmalı & "_ITEMS ITEM WHERE ITEM.LOGICALREF>0" & eksorgu
        cmd.Parameters.Clear()
        If eksorgu <> "" Then parametreekle(cmd, "@itemref", itemrefdeger)
        rs = cmd.ExecuteReader
        Do While rs.Read
            r = data1.NewRow
            ' ID starts at "0" and is replaced below by the identity of the inserted DEPOTRANS
            ' row. MIKTAR starts at 1.
            r.Item("ID") = "0"
            r.Item("ITEMREF") = rs.Item("LOGICALREF").ToString
            r.Item("BARCODE") = rs.Item("BARCODE").ToString
            r.Item("CODE") = rs.Item("CODE").ToString
            r.Item("NAME") = rs.Item("NAME").ToString
            r.Item("BIRIM") = rs.Item("BIRIMREF").ToString
            r.Item("BSETREF") = rs.Item("UNITSETREF").ToString
            r.Item("MIKTAR") = "1"
            If rs.Item("TRACKTYPE").ToString = "1" Then
                r.Item("TRACKTYPE") = "1-0"
            ElseIf rs.Item("TRACKTYPE").ToString = "2" Then
                r.Item("TRACKTYPE") = "2-0"
            End If

            data1.Rows.Add(r)

            rcmd.Connection = rcon
            ' The VALUES list is positional, so its order must follow the column order of
            ' DEPOTRANS. The stored TRACKTYPE is the raw value such as "1", while the grid holds
            ' "1-0". The insert goes through rcmd and rrs because rs is still reading the items.
            rcmd.CommandText = "INSERT INTO DEPOTRANS VALUES(@sesref,@itemref,@code,@name,@birim,@birimref,@unitsetref,'1','0','0',@kul,'0',@tracktype,@barcode); SELECT SCOPE_IDENTITY() AS SCOPE_ID_COLUMN"
            rcmd.Parameters.Clear()
            parametreekle(rcmd, "@sesref", sesref)
            parametreekle(rcmd, "@itemref", rs.Item("LOGICALREF").ToString)
            parametreekle(rcmd, "@code", rs.Item("CODE").ToString)
            parametreekle(rcmd, "@name", rs.Item("NAME").ToString)
            parametreekle(rcmd, "@birim", rs.Item("BIRIM").ToString)
            parametreekle(rcmd, "@birimref", rs.Item("BIRIMREF").ToString)
            parametreekle(rcmd, "@unitsetref", rs.Item("UNITSETREF").ToString)
            parametreekle(rcmd, "@kul", girisyapankullanici)
            parametreekle(rcmd, "@tracktype", rs.Item("TRACKTYPE").ToString)
            parametreekle(rcmd, "@barcode", rs.Item("BARCODE").ToString)
            rrs = rcmd.ExecuteReader
            Do While rrs.Read
                ' SCOPE_IDENTITY returns the identity created by this INSERT, which ties the grid
                ' row to its DEPOTRANS row for later updates and deletes.
                r.Item("ID") = rrs.Item("SCOPE_ID_COLUMN").ToString
            Loop
            rrs.Close()
            rcmd.Parameters.Clear()
        Loop
        rs.Close()
        cmd.Parameters.Clear()
        GridControl1.DataSource = data1
    End Sub
    ''' <summary>
    ''' For the BIRIM column, loads the units of the row's BSETREF with CODE shown and LOGICALREF as
    ''' the value, so the cell keeps holding a unit reference.
    ''' </summary>
    Private Sub GridView1_ShownEditor(sender As Object, e As EventArgs) Handles GridView1.ShownEditor

        Dim View As DevExpress.XtraGrid.Views.Grid.GridView = sender
        If View.FocusedColumn.FieldName = "BIRIM" Then
            Dim edit As DevExpress.XtraEditors.ImageComboBoxEdit = View.ActiveEditor
            Dim combo As DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox = edit.Properties
            combo.Items.Clear()
            cmd.Connection = con
            cmd.CommandText = "SELECT * FROM " & sorgufirmalı & "_UNITSETL WHERE UNITSETREF=@bsetref"
            cmd.Parameters.Clear()
            parametreekle(cmd, "@bsetref", View.GetRowCellValue(View.FocusedRowHandle, "BSETREF"))
            rs = cmd.ExecuteReader
            Do While rs.Read
                combo.Items.Add(New DevExpress.XtraEditors.Controls.ImageComboBoxItem(rs.Item("CODE").ToString, rs.Item("LOGICALREF").ToString))
            Loop
            rs.Close()
            cmd.Parameters.Clear()
        End If
        ' Tracked rows hold values like "1-0" or "2-1", never "0", so their MIKTAR editor closes
        ' at once. Their quantity follows the serial/lot entries.
        If View.GetRowCellValue(View.FocusedRowHandle, "TRACKTYPE") <> "0" And View.FocusedColumn.FieldName = "MIKTAR" Then
            View.CloseEditor()
        End If
    End Sub
    ''' <summary>
    ''' Runs each time an editor closes and writes the current cell value to the DEPOTRANS row with
    ''' the same ID, even if the value did not change.
    ''' </summary>
    Private Sub GridView1_HiddenEditor(sender As Object, e As EventArgs) Handles GridView1.HiddenEditor
        Dim View As DevExpress.XtraGrid.Views.Grid.GridView = sender
        If View.FocusedColumn.FieldName = "MIKTAR" Then
            Dim miktar As Double = View.GetRowCellValue(View.FocusedRowHandle, "MIKTAR")
            Dim id As Double = View.GetRowCellValue(View.FocusedRowHandle, "ID")
            rcmd.Connection = rcon
            rcmd.CommandText = "UPDATE DEPOTRANS SET MIKTAR='" & rakamvn(miktar) & "'  WHERE ID='" & id & "'"
            rcmd.ExecuteNonQuery()
        End If
        If View.FocusedColumn.FieldName = "BIRIM" Then
            Dim id As Double = View.GetRowCellValue(View.FocusedRowHandle, "ID")
            cmd.Connection = con
            cmd.CommandText = "SELECT * FROM " & sorgufirmalı & "_UNITSETL WHERE LOGICALREF=@birimref"
            cmd.Parameters.Clear()
            parametreekle(cmd, "@birimref", View.GetRowCellValue(View.FocusedRowHandle, "BIRIM"))
            rs = cmd.ExecuteReader
            ' The unit chosen in the combo is looked up by LOGICALREF, and its CODE and LOGICALREF
            ' are both stored, which keeps BIRIM and BIRIMREF consistent.
            Do While rs.Read
                rcmd.Connection = rcon
                rcmd.CommandText = "UPDATE DEPOTRANS SET BIRIM=@birim, BIRIMREF=@birimref  WHERE ID='" & id & "'"
                rcmd.Parameters.Clear()
                parametreekle(rcmd, "@birim", rs.Item("CODE").ToString)
                parametreekle(rcmd, "@birimref", rs.Item("LOGICALREF").ToString)
                rcmd.ExecuteNonQuery()
                rcmd.Parameters.Clear()
            Loop
            rs.Close()
            cmd.Parameters.Clear()
        End If
    End Sub
    Private Sub SimpleButton3_Click(sender As Object, e As EventArgs) Handles SimpleButton3.Click
        ' The ID is read before the prompt. The DEPOTRANS row, its PLACE='1' DEPOSERILOT entries
        ' and the grid row are all removed together.
        Dim id As Double = GridView1.GetRowCellValue(GridView1.FocusedRowHandle, "ID")
        If DevExpress.XtraEditors.XtraMessageBox.Show("Satırı Silmek İstediğinize Eminmisiniz?", "Onay", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            rcmd.Connection = rcon
            rcmd.CommandText = "DELETE FROM DEPOTRANS WHERE ID='" & id & "'"
            rcmd.ExecuteNonQuery()
            rcmd.Connection = rcon
            rcmd.CommandText = "DELETE FROM DEPOSERILOT WHERE PLACE='1' AND DTRANSREF='" & id & "'"
            rcmd.ExecuteNonQuery()
            GridView1.DeleteRow(GridView1.FocusedRowHandle)
        End If
    End Sub
    Private Sub SimpleButton4_Click(sender As Object, e As EventArgs) Handles SimpleButton4.Click
        ' The session rows are deleted first. The grid still holds their IDs, which the loop uses
        ' to remove their DEPOSERILOT entries before data1 is cleared.
        If DevExpress.XtraEditors.XtraMessageBox.Show("Tüm Satırları Silmek İstediğinize Eminmisiniz?", "Onay", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            rcmd.Connection = rcon
            rcmd.CommandText = "DELETE FROM DEPOTRANS WHERE SESREF=@sesref AND FISREF=0"
            rcmd.Parameters.Clear()
            parametreekle(rcmd, "@sesref", sesref)
            rcmd.ExecuteNonQuery()
            rcmd.Parameters.Clear()
            For i = 0 To GridView1.RowCount - 1
                rcmd.Connection = rcon
                rcmd.CommandText = "DELETE FROM DEPOSERILOT WHERE PLACE='1' AND DTRANSREF=@dtransref"
                rcmd.Parameters.Clear()
                parametreekle(rcmd, "@dtransref", GridView1.GetRowCellValue(i, "ID"))
                rcmd.ExecuteNonQuery()
                rcmd.Parameters.Clear()
            Next
            data1.Rows.Clear()
        End If
    End Sub
    Private Sub GridView1_PopupMenuShowing(sender As Object, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Handles GridView1.PopupMenuShowing
        ' The menu opens only when the click lands on a row, because its actions work on the
        ' focused row.
        If e.HitInfo.InRow Then
            PopupMenu1.ShowPopup(GridControl1.PointToScreen(e.Point))
        End If
    End Sub
    Private Sub stokmenu_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles stokmenu.ItemClick
        SimpleButton2.PerformClick()
    End Sub
    Private Sub silmenu_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles silmenu.ItemClick
        SimpleButton3.PerformClick()
    End Sub
    Private Sub tumsilmenu_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles tumsilmenu.ItemClick
        SimpleButton4.PerformClick()
    End Sub
    Private Sub kaydetmenu_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles kaydetmenu.ItemClick
        SimpleButton1.PerformClick()
    End Sub
    Private Sub yenilemenu_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles yenilemenu.ItemClick
        SimpleButton5.PerformClick()
    End Sub
    Private Sub SimpleButton7_Click(sender As Object, e As EventArgs) Handles SimpleButton7.Click
        ' Only track types 1 and 2 open the dialog. The serilot_ values are set before ShowDialog,
        ' and PLACE "1" matches the filter used by yukle and by the delete handlers.
        Dim trackt As String = Mid(GridView1.GetRowCellValue(GridView1.FocusedRowHandle, "TRACKTYPE"), 1, 1)
        If trackt = "1" Or trackt = "2" Then
            serilot_depotransref = GridView1.GetRowCellValue(GridView1.FocusedRowHandle, "ID")
            serilot_tracktype = trackt
            serilot_itemref = GridView1.GetRowCellValue(GridView1.FocusedRowHandle, "ITEMREF")
            serilot_birimref = GridView1.GetRowCellValue(GridView1.FocusedRowHandle, "BIRIM")
            serilot_ambarno = cikisambar.EditValue
            serilot_place = "1"
            ' After the dialog closes it is disposed, and yukle reloads the rows so that the -0 or
            ' -1 status shows the new entries.
            Serilotform.ShowDialog()
            Serilotform.Dispose()
            yukle()
        End If
    End Sub
    Private Sub BarButtonItem1_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem1.ItemClick
        SimpleButton7.PerformClick()
    End Sub
    Private Sub SimpleButton1_Click(sender As Object, e As EventArgs) Handles SimpleButton1.Click
        ' The save button and kaydetmenu both end up here.
        kaydet()
    End Sub

End Class
