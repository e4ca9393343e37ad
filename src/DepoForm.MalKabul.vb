' Posts warehouse transfer slips (DEPOTRANSFIS) and goods-acceptance slips (KMKFIS) through
' LogoFisiModul and LogoObjectControl, takes them back, edits and deletes acceptance slips, and
' prints labels for the focused transfer slip. Posting and take-back follow one order: show
' logofispanel, run the LogoObjectControl type-7 call with a type-8 fallback, then send XML or the
' stored reference. After that, the shared rcmd command on rcon writes the new status and LFREF,
' and the focused grid row gets the same status. Transfer slips move between ONAY '5' and '4',
' acceptance slips between DRM '1' and '0', and menu handlers check these values before calling
' the worker methods.
Imports DevExpress.XtraReports.UI
Imports DevExpress.Utils
Imports DevExpress.XtraGrid
Imports System.Text
Imports DevExpress.XtraEditors
Imports RstConServisControl
Imports SQLite

Partial Public Class DepoForm
    Inherits DevExpress.XtraBars.TabForm

    ''' <summary>
    ''' Posts one DEPOTRANSFIS slip by id and marks it ONAY '5' in the table and in the focused
    ''' GridView2 row; on any failure it shows a message and leaves the row unchanged.
    ''' </summary>
    Public Sub Logofisiisle(id As String)
        logofispanel.Visible = True
        ' The type-8 call runs only when the type-7 call returns False; only when both fail is the
        ' error text shown and the method left with the panel hidden.
        If Not rc.LogoObjectControl(CType(7, ControlClass.LogoObjectControlType), CType(-1, ControlClass.ObjectDataObjectType), Encoding.UTF8.GetBytes("")) Then
            If Not rc.LogoObjectControl(CType(8, ControlClass.LogoObjectControlType), CType(-1, ControlClass.ObjectDataObjectType), Encoding.UTF8.GetBytes("")) Then

                XtraMessageBox.Show(rc.ErrorString, "Hata", MessageBoxButtons.OK, MessageBoxIcon.Error)
                logofispanel.Visible = False
                Exit Sub
            End If
        End If

        ' Only the exact value "1" for objcek in DepoSetting.ini next to the executable selects
        ' the object-XML path; any other value takes the LogoNormalFisisle path.
        Dim logoaktif As String = ReadINI("controlserver", "objcek", Application.StartupPath + "\DepoSetting.ini")
        Dim Logofisiresult As String = ""
        If logoaktif = "1" Then
            ' A return of "ok" means success; any other string is shown as the error text. The XML
            ' sent on the next call is whatever Logofisixml holds once this call returns.
            Logofisiresult = LogoFisiModul.LogoObjectFisisle(id)
            If Logofisiresult = "ok" Then

                If Not rc.LogoObjectControl(CType(9, ControlClass.LogoObjectControlType), CType(1, ControlClass.ObjectDataObjectType), Encoding.UTF8.GetBytes(Logofisixml)) Then
                    XtraMessageBox.Show(rc.ErrorString, "Hata", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    logofispanel.Visible = False
                    Exit Sub
                End If
                Dim logofisref As String = "0"
                ' The reply is split on '|'; when the second piece is "logicalref", the third
                ' becomes LFREF. For example "x|logicalref|1234" stores 1234; otherwise LFREF is
                ' written as "0".
                Dim cevapparcalari As String() = Encoding.UTF8.GetString(rc.ReceivedData).Split("|")
                If cevapparcalari(1) = "logicalref" Then
                    logofisref = cevapparcalari(2)
                End If
                rcmd.Connection = rcon
                rcmd.CommandText = "UPDATE DEPOTRANSFIS SET ONAY='5',LFREF=@LFREF WHERE ID=@ID"
                rcmd.Parameters.Clear()
                rcmd.Parameters.AddWithValue("@LFREF", logofisref)
                ' If(id, "") turns a Nothing id into an empty string, so the parameter is never
                ' null and simply matches no row.
                rcmd.Parameters.AddWithValue("@ID", If(id, ""))
                rcmd.ExecuteNonQuery()
                rcmd.Parameters.Clear()
                ' Only the focused row's cell is set, so the grid agrees with the table without a
                ' reload, provided focus has not moved during the call.
                GridView2.SetRowCellValue(GridView2.FocusedRowHandle, "ONAY", "5")
            Else

                XtraMessageBox.Show(Logofisiresult, "Hata", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else

            ' The result array carries "ok" in its first item on success and the error text in its
            ' second item otherwise; this path stores LFREF '-1' because no reference is read
            ' back.
            Dim sonuc As String() = LogoFisiModul.LogoNormalFisisle(id)
            If sonuc(0) = "ok" Then
                rcmd.Connection = rcon
                rcmd.CommandText = "UPDATE DEPOTRANSFIS SET ONAY='5',LFREF='-1' WHERE ID=@ID"
                rcmd.Parameters.Clear()
                rcmd.Parameters.AddWithValue("@ID", If(id, ""))
                rcmd.ExecuteNonQuery()
                rcmd.Parameters.Clear()
                GridView2.SetRowCellValue(GridView2.FocusedRowHandle, "ONAY", "5")
            Else

                XtraMessageBox.Show(sonuc(1), "Hata", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If
        ' Reached by every path that does not exit early; each early exit hides the panel itself.
        logofispanel.Visible = False
    End Sub


    Private Sub fisgerialmenu_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles fisgerialmenu.ItemClick

        ' Take-back is offered only for slips whose ONAY is "5"; any other status does nothing.
        Dim id As String = GridView2.GetRowCellValue(GridView2.FocusedRowHandle, "ID")
        Dim onay As String = GridView2.GetRowCellValue(GridView2.FocusedRowHandle, "ONAY")
        If onay = "5" Then
            Logofisigerial(id)
        End If
    End Sub

    ''' <summary>
    ''' Reverses Logofisiisle. It sends the slip's stored LFREF with the type-10 call, and only on
    ''' success resets the slip to ONAY '4' and LFREF '0'.
    ''' </summary>
    Public Sub Logofisigerial(id As String)
        logofispanel.Visible = True
        If Not rc.LogoObjectControl(CType(7, ControlClass.LogoObjectControlType), CType(-1, ControlClass.ObjectDataObjectType), Encoding.UTF8.GetBytes("")) Then
            If Not rc.LogoObjectControl(CType(8, ControlClass.LogoObjectControlType), CType(-1, ControlClass.ObjectDataObjectType), Encoding.UTF8.GetBytes("")) Then

                XtraMessageBox.Show(rc.ErrorString, "Hata", MessageBoxButtons.OK, MessageBoxIcon.Error)
                logofispanel.Visible = False
                Exit Sub
            End If
        End If
        ' Stays "0" when no row has this ID; if several rows match, the last one read wins.
        Dim Lfref As String = "0"
        rcmd.Connection = rcon
        rcmd.CommandText = "SELECT * FROM DEPOTRANSFIS WHERE ID=@ID"
        rcmd.Parameters.Clear()
        rcmd.Parameters.AddWithValue("@ID", If(id, ""))
        rs = rcmd.ExecuteReader
        Do While rs.Read
            Lfref = rs.Item("LFREF")
        Loop
        rs.Close()
        rcmd.Parameters.Clear()
        ' On failure the slip keeps ONAY '5' and its reference, so the take-back can be retried.
        If Not rc.LogoObjectControl(CType(10, ControlClass.LogoObjectControlType), CType(1, ControlClass.ObjectDataObjectType), Encoding.UTF8.GetBytes(Lfref)) Then
            XtraMessageBox.Show(rc.ErrorString, "Hata", MessageBoxButtons.OK, MessageBoxIcon.Error)
            logofispanel.Visible = False
            Exit Sub
        Else
            rcmd.Connection = rcon
            rcmd.CommandText = "UPDATE DEPOTRANSFIS SET ONAY='4',LFREF='0' WHERE ID=@ID"
            rcmd.Parameters.Clear()
            rcmd.Parameters.AddWithValue("@ID", If(id, ""))
            rcmd.ExecuteNonQuery()
            rcmd.Parameters.Clear()
            GridView2.SetRowCellValue(GridView2.FocusedRowHandle, "ONAY", "4")
            logofispanel.Visible = False
        End If
    End Sub


    ''' <summary>
    ''' Rebuilds kmkdata from every KMKFIS row and rebinds GridControl4. Each column goes through
    ''' ToString, so the grid holds text values and a NULL column becomes an empty string.
    ''' </summary>
    Public Sub kmkyukle()
        kmkdata.Rows.Clear()
        rcmd.Connection = rcon
        rcmd.CommandText = "SELECT * FROM KMKFIS"
        rrs = rcmd.ExecuteReader
        Do While rrs.Read
            Dim row As DataRow = kmkdata.NewRow
            row("ID") = rrs.Item("ID").ToString
            row("DRM") = rrs.Item("DRM").ToString
            row("TARIH") = rrs.Item("TARIH").ToString
            row("FISNO") = rrs.Item("FISNO").ToString
            row("CARIREF") = rrs.Item("CARIREF").ToString
            row("CARIKODU") = rrs.Item("CARIKODU").ToString
            row("UNVAN") = rrs.Item("UNVAN").ToString
            row("ISYERI") = rrs.Item("ISYERI").ToString
            row("AMBAR") = rrs.Item("AMBAR").ToString
            row("ACK") = rrs.Item("ACK").ToString
            row("LSIPREF") = rrs.Item("LSIPREF").ToString
            row("LFREF") = rrs.Item("LFREF").ToString
            kmkdata.Rows.Add(row)
        Loop
        rrs.Close()
        GridControl4.DataSource = kmkdata
    End Sub

    Private Sub SimpleButton16_Click(sender As Object, e As EventArgs) Handles SimpleButton16.Click
        ' An empty Tag opens malfisi for a new slip; the list is reloaded after the dialog closes
        ' so the new row appears.
        Dim fisformu As New malfisi
        fisformu.Tag = ""
        fisformu.ShowDialog()
        fisformu.Dispose()
        kmkyukle()
    End Sub

    Private Sub SimpleButton17_Click(sender As Object, e As EventArgs) Handles SimpleButton17.Click

        ' Slips with DRM "1" are already posted and cannot be edited.
        If GridView6.GetRowCellValue(GridView6.FocusedRowHandle, "DRM") = "1" Then
            XtraMessageBox.Show("İrsaliyesi İşlenmiştir. İşlem Yapılamaz.", "Onay", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        Dim fisformu As New malfisi
        ' Tag carries the ID followed by "<><>", e.g. ID 42 gives "42<><>"; the list is reloaded
        ' afterwards to show edits.
        fisformu.Tag = GridView6.GetRowCellValue(GridView6.FocusedRowHandle, "ID") & "<><>"
        fisformu.ShowDialog()
        fisformu.Dispose()
        kmkyukle()
    End Sub

    Private Sub SimpleButton13_Click(sender As Object, e As EventArgs) Handles SimpleButton13.Click
        Dim fisformu As New malfisi
        ' Inspection passes "1" between the separators, e.g. "42<>1<>", and does not reload the
        ' list afterwards.
        fisformu.Tag = GridView6.GetRowCellValue(GridView6.FocusedRowHandle, "ID") & "<>1<>"
        fisformu.ShowDialog()
        fisformu.Dispose()
    End Sub

    Private Sub malkabulincelemenu_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles malkabulincelemenu.ItemClick
        ' Menu items forward to the buttons via PerformClick, so the DRM checks in the button
        ' handlers apply to both.
        SimpleButton13.PerformClick()
    End Sub

    Private Sub GridView6_DoubleClick(sender As Object, e As EventArgs) Handles GridView6.DoubleClick
        SimpleButton17.PerformClick()
    End Sub

    Private Sub bartex_EditValueChanged(sender As Object, e As EventArgs) Handles bartex.EditValueChanged

    End Sub

    Private Sub SimpleButton14_Click(sender As Object, e As EventArgs) Handles SimpleButton14.Click

        kmkyukle()
    End Sub

    Private Sub SimpleButton15_Click(sender As Object, e As EventArgs) Handles SimpleButton15.Click
        ' The ID is read as a Double and passed as CStr(id), so an ID of 42 is sent as "42".
        Dim id As Double = GridView6.GetRowCellValue(GridView6.FocusedRowHandle, "ID")

        If GridView6.GetRowCellValue(GridView6.FocusedRowHandle, "DRM") = "1" Then
            XtraMessageBox.Show("İrsaliyesi İşlenmiştir. İşlem Yapılamaz.", "Onay", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        Dim yn As DialogResult = XtraMessageBox.Show("Fişi Silmek İstediğinize Eminmisiniz?", "Onay", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If yn = Windows.Forms.DialogResult.Yes Then
            ' The header row is deleted first, then every KMKTRANS line whose FISREF equals the
            ' same ID.
            rcmd.Connection = rcon
            rcmd.CommandText = "DELETE FROM KMKFIS WHERE ID=@ID"
            rcmd.Parameters.Clear()
            rcmd.Parameters.AddWithValue("@ID", CStr(id))
            rcmd.ExecuteNonQuery()
            rcmd.Parameters.Clear()
            rcmd.Connection = rcon
            rcmd.CommandText = "DELETE FROM KMKTRANS WHERE FISREF=@FISREF"
            rcmd.Parameters.AddWithValue("@FISREF", CStr(id))
            rcmd.ExecuteNonQuery()
            rcmd.Parameters.Clear()
            ' The row is removed from the view directly instead of reloading kmkdata.
            GridView6.DeleteRow(GridView6.FocusedRowHandle)
        End If
    End Sub

    Private Sub GridView6_PopupMenuShowing(sender As Object, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Handles GridView6.PopupMenuShowing

        ' DRM "0" enables approval only, DRM "1" enables take-back only, and any other value
        ' disables both.
        Dim durum As String = GridView6.GetRowCellValue(GridView6.FocusedRowHandle, "DRM")
        If durum = "0" Then
            malkabulonaymenu.Enabled = True
            malkabulfisgerialmenu.Enabled = False
        ElseIf durum = "1" Then
            malkabulonaymenu.Enabled = False
            malkabulfisgerialmenu.Enabled = True
        Else
            malkabulonaymenu.Enabled = False
            malkabulfisgerialmenu.Enabled = False
        End If
        ' e.Point is relative to the grid control, so it is converted to screen coordinates before
        ' PopupMenu4 is shown.
        PopupMenu4.ShowPopup(GridControl4.PointToScreen(e.Point))
    End Sub

    Private Sub malkabulyenimenu_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles malkabulyenimenu.ItemClick
        SimpleButton16.PerformClick()
    End Sub

    Private Sub malkabuldegistirmenu_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles malkabuldegistirmenu.ItemClick
        SimpleButton17.PerformClick()
    End Sub

    Private Sub malkabulsilmenu_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles malkabulsilmenu.ItemClick
        SimpleButton15.PerformClick()
    End Sub

    Private Sub malkabulonaymenu_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles malkabulonaymenu.ItemClick
        ' An already posted slip (DRM "1") is ignored without a message.
        Dim id As String = GridView6.GetRowCellValue(GridView6.FocusedRowHandle, "ID")

        Dim durum As String = GridView6.GetRowCellValue(GridView6.FocusedRowHandle, "DRM")
        If durum = "1" Then
            Exit Sub
        End If

        malkabulLogofisiisle(id)
    End Sub

    ''' <summary>
    ''' Posts one KMKFIS slip in two sends: serial/lot XML with object type 43, then waybill XML
    ''' with object type 16. Only a successful waybill send marks the slip DRM '1' with the returned
    ''' reference.
    ''' </summary>
    Public Sub malkabulLogofisiisle(id As String)
        logofispanel.Visible = True
        If Not rc.LogoObjectControl(CType(7, ControlClass.LogoObjectControlType), CType(-1, ControlClass.ObjectDataObjectType), Encoding.UTF8.GetBytes("")) Then
            If Not rc.LogoObjectControl(CType(8, ControlClass.LogoObjectControlType), CType(-1, ControlClass.ObjectDataObjectType), Encoding.UTF8.GetBytes("")) Then

                XtraMessageBox.Show(rc.ErrorString, "Hata", MessageBoxButtons.OK, MessageBoxIcon.Error)
                logofispanel.Visible = False
                Exit Sub
            End If
        End If
        Dim logoaktif As String = ReadINI("controlserver", "objcek", Application.StartupPath + "\DepoSetting.ini")
        Dim Logofisiresult As String = ""
        Dim Logoirsaliyeresult As String = ""
        Try
            If logoaktif = "1" Then

                ' A result other than "ok" here shows no message and does not stop the waybill
                ' step below.
                Logofisiresult = LogoFisiModul.LogoObjectserilotxml(id)

                If Logofisiresult = "ok" Then

                    If Not rc.LogoObjectControl(CType(9, ControlClass.LogoObjectControlType), CType(43, ControlClass.ObjectDataObjectType), Encoding.UTF8.GetBytes(Logofisixml)) Then
                        XtraMessageBox.Show(rc.ErrorString, "Hata", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        logofispanel.Visible = False
                        Exit Sub
                    End If
                End If

                ' The waybill XML is sent through Logofisixml again, so it must be rebuilt by this
                ' call after the serial/lot send has used it.
                Logoirsaliyeresult = LogoFisiModul.LogoObjectirsaliyeisle(id)
                If Logoirsaliyeresult = "ok" Then

                    If Not rc.LogoObjectControl(CType(9, ControlClass.LogoObjectControlType), CType(16, ControlClass.ObjectDataObjectType), Encoding.UTF8.GetBytes(Logofisixml)) Then
                        XtraMessageBox.Show(rc.ErrorString, "Hata", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        logofispanel.Visible = False
                        Exit Sub
                    End If
                    Dim logofisref As String = "0"
                    ' The reply is parsed as in Logofisiisle: "x|logicalref|1234" stores 1234 as
                    ' LFREF, anything else stores "0".
                    Dim cevapparcalari As String() = Encoding.UTF8.GetString(rc.ReceivedData).Split("|")
                    If cevapparcalari(1) = "logicalref" Then
                        logofisref = cevapparcalari(2)
                    End If
                    rcmd.Connection = rcon
                    rcmd.CommandText = "UPDATE KMKFIS SET DRM='1',LFREF=@LFREF WHERE ID=@ID"
                    rcmd.Parameters.Clear()
                    rcmd.Parameters.AddWithValue("@LFREF", logofisref)
                    rcmd.Parameters.AddWithValue("@ID", If(id, ""))
                    rcmd.ExecuteNonQuery()
                    rcmd.Parameters.Clear()
                    GridView6.SetRowCellValue(GridView6.FocusedRowHandle, "DRM", "1")
                Else

                    XtraMessageBox.Show(Logoirsaliyeresult, "Hata", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else

                ' Acceptance slips have no non-object path; when objcek is not "1" the slip is
                ' left unposted.
                XtraMessageBox.Show("Manula Logo İşleme Aktif Değil.", "Hata", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

        Catch
            ' Any exception inside the Try shows Err.Description and then falls through to hide
            ' the panel.
            XtraMessageBox.Show(Err.Description, "Onay", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        logofispanel.Visible = False
    End Sub


    Private Sub malkabulfisgerialmenu_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles malkabulfisgerialmenu.ItemClick
        Dim id As String = GridView6.GetRowCellValue(GridView6.FocusedRowHandle, "ID")


        Dim durum As String = GridView6.GetRowCellValue(GridView6.FocusedRowHandle, "DRM")
        ' Take-back runs only for posted slips (DRM "1").
        If durum = "1" Then
            malkabulLogofisigerial(id)
        End If
    End Sub

    ''' <summary>
    ''' Mirrors Logofisigerial for KMKFIS, sending the stored LFREF with the type-10 call and object
    ''' type 16.
    ''' </summary>
    Public Sub malkabulLogofisigerial(id As String)
        logofispanel.Visible = True
        If Not rc.LogoObjectControl(CType(7, ControlClass.LogoObjectControlType), CType(-1, ControlClass.ObjectDataObjectType), Encoding.UTF8.GetBytes("")) Then
            If Not rc.LogoObjectControl(CType(8, ControlClass.LogoObjectControlType), CType(-1, ControlClass.ObjectDataObjectType), Encoding.UTF8.GetBytes("")) Then

                XtraMessageBox.Show(rc.ErrorString, "Hata", MessageBoxButtons.OK, MessageBoxIcon.Error)
                logofispanel.Visible = False
                Exit Sub
            End If
        End If
        Dim Lfref As String = "0"
        rcmd.Connection = rcon
        rcmd.CommandText = "SELECT * FROM KMKFIS WHERE ID=@ID"
        rcmd.Parameters.Clear()
        rcmd.Parameters.AddWithValue("@ID", If(id, ""))
        rs = rcmd.ExecuteReader
        Do While rs.Read
            Lfref = rs.Item("LFREF")
        Loop
        rs.Close()
        rcmd.Parameters.Clear()
        ' Only after the service accepts the take-back does the slip go back to DRM '0' with its
        ' reference cleared; a refused take-back leaves it posted.
        If Not rc.LogoObjectControl(CType(10, ControlClass.LogoObjectControlType), CType(16, ControlClass.ObjectDataObjectType), Encoding.UTF8.GetBytes(Lfref)) Then
            XtraMessageBox.Show(rc.ErrorString, "Hata", MessageBoxButtons.OK, MessageBoxIcon.Error)
            logofispanel.Visible = False
            Exit Sub
        Else
            rcmd.Connection = rcon
            rcmd.CommandText = "UPDATE KMKFIS SET DRM='0',LFREF='0' WHERE ID=@ID"
            rcmd.Parameters.Clear()
            rcmd.Parameters.AddWithValue("@ID", If(id, ""))
            rcmd.ExecuteNonQuery()
            rcmd.Parameters.Clear()
            GridView6.SetRowCellValue(GridView6.FocusedRowHandle, "DRM", "0")
            logofispanel.Visible = False
        End If
    End Sub


    Private Sub etikettasarimmenu_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles etikettasarimmenu.ItemClick
        ' yazdiractipi is shared state read by tasarimlisteform, so "edit" must be set before the
        ' dialog opens.
        yazdiractipi = "edit"
        tasarimlisteform.ShowDialog()
        tasarimlisteform.Dispose()
    End Sub

    Private Sub onaylisteetiketyazdirmenu_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles onaylisteetiketyazdirmenu.ItemClick
        ' "print" and yazdirreptype "1" are set before the dialog opens. The chosen design comes
        ' back in yazdirraporid, and an empty value means nothing was chosen.
        yazdiractipi = "print"
        yazdirreptype = "1"
        tasarimlisteform.ShowDialog()
        tasarimlisteform.Dispose()

        If yazdirraporid = "" Then
            Exit Sub
        End If
        onaylisteetiketyazdir()

    End Sub
    ''' <summary>
    ''' Fills ETIKET_TABLO with one or more label rows for each line of the focused GridView2 slip,
    ''' loads the chosen REPORTDESIGN layout, then previews or prints according to yazdirmasecimi.
    ''' </summary>
    Public Sub onaylisteetiketyazdir()
        ' An empty slip list produces no report.
        If GridView2.RowCount = 0 Then
            Exit Sub
        End If
        Dim raports As New RstRapor
        Dim rapt As New ReportPrintTool(raports)
        raports.Rapordata1.ETIKET_TABLO.Rows.Clear()


        raports.Rapordata1.Logo.Rows.Clear()
        ' The logo tables hold file paths next to the executable, one row each, for the layout to
        ' bind image controls to.
        Dim rowl As DataRow = raports.Rapordata1.Logo.NewRow
        rowl("FirmaLogo") = Application.StartupPath & "\FirmaLogo.png"
        raports.Rapordata1.Logo.Rows.Add(rowl)

        raports.Rapordata1.YerliLogo.Rows.Clear()
        Dim rowl2 As DataRow = raports.Rapordata1.YerliLogo.NewRow
        rowl2("Renkli") = Application.StartupPath & "\YerliLogoRenkli.png"
        rowl2("Siyah") = Application.StartupPath & "\YerliLogoSiyah.png"
        raports.Rapordata1.YerliLogo.Rows.Add(rowl2)

        Dim bytes As Byte() = Nothing
        rcmd.Connection = rcon
        rcmd.CommandText = "SELECT * FROM REPORTDESIGN WHERE ID=@ID"
        rcmd.Parameters.Clear()
        rcmd.Parameters.AddWithValue("@ID", If(yazdirraporid, ""))
        rrs = rcmd.ExecuteReader
        Do While rrs.Read
            ' If no REPORTDESIGN row has yazdirraporid (e.g. the design was deleted), bytes stays
            ' Nothing and no layout is loaded.
            bytes = rrs.Item("REPDATA")
        Loop
        rrs.Close()
        rcmd.Parameters.Clear()


        ' Without stored design bytes the report keeps its built-in layout.
        If bytes IsNot Nothing Then
            Dim ms As New System.IO.MemoryStream(bytes)
            raports.LoadLayout(ms)
        End If


        Dim row As DataRow


        Dim kopyasayisi As Int32 = 0
        Dim kolonsayisi As Int32 = 0

        ' Read after LoadLayout, so the column count comes from the chosen design.
        kolonsayisi = raports.Detail.MultiColumn.ColumnCount

        rcmd.Connection = rcon
        ' The left join gives a line with no DEPOSERILOT row one label with empty SERILOT and SKT,
        ' and a line with several serial rows one label per serial.
        rcmd.CommandText = "SELECT TRANS.CODE AS CODE,TRANS.NAME AS NAME,TRANS.BIRIM AS BIRIM,
                                    TRANS.BARCODE AS BARCODE,TRANS.MIKTAR AS MIKTAR,
                                    SERI.SERILOT AS SERILOT,FORMAT(SERI.EXPDATE, 'dd.MM.yyyy') AS SKT
                                    FROM DEPOTRANS TRANS 
                                    LEFT OUTER JOIN DEPOSERILOT SERI ON (SERI.DTRANSREF = TRANS.ID) 
                                    WHERE TRANS.FISREF=@FISREF"
        rcmd.Parameters.Clear()
        rcmd.Parameters.AddWithValue("@FISREF", Convert.ToString(GridView2.GetRowCellValue(GridView2.FocusedRowHandle, "ID")))

        rrs = rcmd.ExecuteReader
        Do While rrs.Read
            ' Copies per result row: 1, or 11 when the layout has exactly 10 columns. For example,
            ' 3 result rows on a 10-column layout give 33 label rows.
            kopyasayisi = 1
            If kolonsayisi = 10 Then
                kopyasayisi = kopyasayisi + 10
            End If

            For i = 1 To kopyasayisi

                row = raports.Rapordata1.ETIKET_TABLO.NewRow
                row("URUNKODU") = rrs.Item("CODE").ToString
                row("URUNADI") = rrs.Item("NAME").ToString
                row("BARKOD") = rrs.Item("BARCODE").ToString
                row("SERILOT") = rrs.Item("SERILOT").ToString
                row("MIKTAR") = rrs.Item("MIKTAR").ToString
                row("BIRIM") = rrs.Item("BIRIM").ToString
                row("SKT") = rrs.Item("SKT").ToString
                row("ACIKLAMA") = ""
                row("TEDARIKCI") = GridView2.GetRowCellValue(GridView2.FocusedRowHandle, "CARI")
                ' The tracking code joins barcode, serial and quantity with spaces, e.g. "ABC L01
                ' 5".
                row("IZLEMEKOD") = rrs.Item("BARCODE").ToString & " " & rrs.Item("SERILOT").ToString & " " & rrs.Item("MIKTAR").ToString
                ' The label date is today's date in short format, not the slip date.
                row("TARIH") = Now.Date.ToShortDateString
                raports.Rapordata1.ETIKET_TABLO.Rows.Add(row)
            Next
        Loop
        rrs.Close()
        rcmd.Parameters.Clear()
        Me.Cursor = Cursors.Default
        ' "1" previews and "2" prints; any other value fills the table but shows nothing.
        If yazdirmasecimi = "1" Then
            rapt.ShowPreview()
        End If
        If yazdirmasecimi = "2" Then
            rapt.Print()
        End If
    End Sub
End Class
