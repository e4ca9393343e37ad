' Saves a warehouse transfer slip and builds the approval list that lets users act on pending
' slips. kaydet checks the selections and the lines in data1, inserts a DEPOTRANSFIS header, reads
' back its identity and attaches this session's DEPOTRANS lines to it, then reloads.
' OnayListesiyukle fills listedata table 0 with the slips the user may see and table 1 with their
' lines, flags serial/lot shortages against the ERP's SLTRANS data through cmd/con, and binds both
' as a master-detail grid. The shared command and reader fields rcmd/rs/rrs on rcon are reused by
' every query, so each reader is closed before the next command runs. The grid handlers colour
' rows that have errors, enable menu items by approval status and open the serial/lot dialog for a
' detail line.
Imports DevExpress.XtraEditors
Imports System.Data.SqlClient
Imports DevExpress.XtraGrid.Views.Base
Imports RstConServisControl
Imports RstSystem
Imports System.Drawing
Imports LogoDepoYonetim.Classes

Partial Public Class DepoForm
    Inherits DevExpress.XtraBars.TabForm

    ''' <summary>
    ''' kulyetkiyukle runs first, before the permission string kullaniciyetki is read to work out
    ''' yetkisi further down.
    ''' </summary>
    Public Sub kaydet()
        kulyetkiyukle()

        '------------------------------- gerekli uyarılar alınıyor --------------------------------------
        If cikisisyr.SelectedIndex = -1 Then DevExpress.XtraEditors.XtraMessageBox.Show("Çıkış işyeri yok.!", "Hata", MessageBoxButtons.OK, MessageBoxIcon.Error) : Exit Sub
        If cikisambar.SelectedIndex = -1 Then DevExpress.XtraEditors.XtraMessageBox.Show("Çıkış Ambar yok.!", "Hata", MessageBoxButtons.OK, MessageBoxIcon.Error) : Exit Sub
        If girisisyr.SelectedIndex = -1 Then DevExpress.XtraEditors.XtraMessageBox.Show("Giriş işyeri yok.!", "Hata", MessageBoxButtons.OK, MessageBoxIcon.Error) : Exit Sub
        If girisambar.SelectedIndex = -1 Then DevExpress.XtraEditors.XtraMessageBox.Show("Giriş Ambar yok.!", "Hata", MessageBoxButtons.OK, MessageBoxIcon.Error) : Exit Sub
        ' Every line in data1 must pass before anything is written: a TRACKTYPE of 1-0 or 2-0, or
        ' a quantity of zero or less, stops the save with a message.
        Dim i As Integer, fisno As String
        For i = 0 To data1.Rows.Count - 1
            If data1.Rows(i).Item("TRACKTYPE") = "1-0" Or data1.Rows(i).Item("TRACKTYPE") = "2-0" Then DevExpress.XtraEditors.XtraMessageBox.Show("Seri/Lot Numaralarında Hata Var.", "Hata", MessageBoxButtons.OK, MessageBoxIcon.Error) : Exit Sub
            If CDbl(data1.Rows(i).Item("MIKTAR")) <= 0 Then DevExpress.XtraEditors.XtraMessageBox.Show("Miktarı Hatalı Satırlar Var.", "Hata", MessageBoxButtons.OK, MessageBoxIcon.Error) : Exit Sub
        Next
        ' The slip number is "AT" plus yyMMddHHmmss plus the millisecond in three digits.
        fisno = "AT" + Mid(Now.Year, 3, 2) + Format(Now.Month, "00") + Format(Now.Day, "00") + Format(Now.Hour, "00") + Format(Now.Minute, "00") + Format(Now.Second, "00") + Format(Now.Millisecond, "000")

        ' The later lines override the earlier ones. A string holding only _2_ gives 1, only _3_
        ' gives 2, both give 3, and neither leaves 0. For example, "_1_2_3_" ends as 3.
        Dim yetkisi As String = "0"
        If InStr(kullaniciyetki, "_2_") > 0 Then yetkisi = "1" 'Onay Yetkisi Var
        If InStr(kullaniciyetki, "_3_") > 0 Then yetkisi = "2" 'Onaylanan Fişler Sıralaması
        If InStr(kullaniciyetki, "_2_") > 0 And InStr(kullaniciyetki, "_3_") > 0 Then yetkisi = "3" 'Onay Yetkisi ve Onaylanan Fişler Sıralaması
        ' rcmd is a shared field, so its parameters from any earlier call are cleared before this
        ' insert's parameters are added.
        rcmd.Connection = rcon
        rcmd.Parameters.Clear()
        rcmd.Parameters.AddWithValue("@FISNO", fisno)
        rcmd.Parameters.AddWithValue("@GISYERI", girisisyr.Text)
        rcmd.Parameters.AddWithValue("@GAMBAR", girisambar.Text)
        rcmd.Parameters.AddWithValue("@CISYERI", cikisisyr.Text)
        rcmd.Parameters.AddWithValue("@CAMBAR", cikisambar.Text)
        rcmd.Parameters.AddWithValue("@KUL", If(girisyapankullanici, ""))
        ' The date comes from the tarih picker, but the hour and minute are the current time,
        ' giving the form dd-MM-yyyy HH:mm.
        rcmd.Parameters.AddWithValue("@TARIH", Format(tarih.DateTime.Day, "00") + "-" + Format(tarih.DateTime.Month, "00") + "-" + tarih.DateTime.Year.ToString + " " + Format(Now.Hour, "00") + ":" + Format(Now.Minute, "00"))
        rcmd.Parameters.AddWithValue("@CRKOD", crkod.Text)
        rcmd.Parameters.AddWithValue("@UNVAN", unvan.Text)
        rcmd.Parameters.AddWithValue("@CRREF", Convert.ToString(crkod.Tag))
        rcmd.Parameters.AddWithValue("@TATEXT", tatext.Text)
        rcmd.Parameters.AddWithValue("@SESREF", If(sesref, ""))
        rcmd.Parameters.AddWithValue("@YETKI", yetkisi)
        rcmd.Parameters.AddWithValue("@ACK", ack.Text)
        ' VALUES has no column list, so the order must match the DEPOTRANSFIS columns exactly. The
        ' '0' literals fill two fixed positions, and @KUL is used twice. SCOPE_IDENTITY in the
        ' same batch returns the new header's ID through the reader.
        rcmd.CommandText = "INSERT INTO DEPOTRANSFIS VALUES(@FISNO,@GISYERI,@GAMBAR,@CISYERI,@CAMBAR,'0',@KUL,@TARIH,@CRKOD,@UNVAN,@CRREF,@KUL,@TATEXT,@SESREF,@YETKI,@ACK,'0'); SELECT SCOPE_IDENTITY() AS SCOPE_ID_COLUMN"
        rs = rcmd.ExecuteReader()
        ' If no row comes back, sonregid stays "0". The update below then writes '0' over lines
        ' that already have FISREF '0', so no line gets attached.
        Dim sonregid As String = "0"
        While rs.Read
            sonregid = rs("SCOPE_ID_COLUMN").ToString
        End While
        rs.Close()

        rcmd.Connection = rcon
        rcmd.Parameters.Clear()
        rcmd.Parameters.AddWithValue("@FISREF", sonregid)
        rcmd.Parameters.AddWithValue("@SESREF", If(sesref, ""))
        ' This must run after the insert, because it needs the new ID. Only lines with this SESREF
        ' that are not yet on a slip (FISREF '0') move onto the new slip, so unattached lines from
        ' other sessions stay as they are.
        rcmd.CommandText = "UPDATE DEPOTRANS SET DRM='0',FISREF=@FISREF WHERE FISREF='0' AND SESREF=@SESREF"
        rcmd.ExecuteNonQuery()
        rcmd.Parameters.Clear()

        ' Both lists are rebuilt so the new slip shows up at once.
        yukle() : OnayListesiyukle()

    End Sub
    ''' <summary>
    ''' Tab 1 reloads the approval list, tab 2 the transfer list and tab 3 runs kmkyukle. Nothing
    ''' loads while data1 still has no columns.
    ''' </summary>
    Private Sub TabFormControl1_SelectedPageChanged(ByVal sender As Object, ByVal e As DevExpress.XtraBars.TabFormSelectedPageChangedEventArgs) Handles TabFormControl1.SelectedPageChanged
        Dim tabindex As Integer = Me.TabFormControl1.Pages.IndexOf(TabFormControl1.SelectedPage) ' Form Taklarının İndexini Verir
        If data1.Columns.Count = 0 Then Exit Sub
        If tabindex = 1 Then OnayListesiyukle() 'Onay sekmesi seçilince
        If tabindex = 2 Then TransferListesiyukle() 'Transfer sekmesi seçilince
        If tabindex = 3 Then kmkyukle()

    End Sub

    Private Sub TabFormControl1_TabStopChanged(sender As Object, e As EventArgs) Handles TabFormControl1.TabStopChanged

    End Sub

    Private Sub SimpleButton10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SimpleButton10.Click
        OnayListesiyukle()
    End Sub
    ''' <summary>
    ''' A row whose ERR is not empty is drawn in red. OnayListesiyukle sets ERR on a slip when any
    ''' of its lines fails a quantity check.
    ''' </summary>
    Private Sub GridView2_RowCellStyle(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Handles GridView2.RowCellStyle
        If GridView2.GetRowCellValue(e.RowHandle, "ERR") <> "" Then
            e.Appearance.ForeColor = Color.Red
        End If
    End Sub
    ''' <summary>
    ''' Uses the same rule as GridView2: a non-empty ERR turns the text red.
    ''' </summary>
    Private Sub GridView5_RowCellStyle(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Handles GridView5.RowCellStyle
        If GridView5.GetRowCellValue(e.RowHandle, "ERR") <> "" Then
            e.Appearance.ForeColor = Color.Red
        End If
    End Sub
    Private Sub BarButtonItem5_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem5.ItemClick
        OnayListesiyukle()
    End Sub

    ''' <summary>
    ''' ONAY 4 enables only fisislemenu, ONAY 5 enables only fisgerialmenu, and any other status
    ''' disables both. The ini check below can then override this result.
    ''' </summary>
    Private Sub GridView2_PopupMenuShowing(sender As Object, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Handles GridView2.PopupMenuShowing
        Dim durumdeg As String = GridView2.GetRowCellValue(GridView2.FocusedRowHandle, "ONAY")
        If durumdeg = "4" Then
            fisislemenu.Enabled = True
            fisgerialmenu.Enabled = 0
        ElseIf durumdeg = "5" Then
            fisislemenu.Enabled = 0
            fisgerialmenu.Enabled = True
        Else
            fisislemenu.Enabled = 0
            fisgerialmenu.Enabled = 0
        End If

        ' Without objcek=1 in DepoSetting.ini nothing went through the control service, so there is
        ' nothing to take back.
        Dim readver As String = ReadINI("controlserver", "objcek", Application.StartupPath + "\DepoSetting.ini")
        If readver <> "1" Then
            fisislemenu.Enabled = True
            fisgerialmenu.Enabled = False
        End If

        ' The menu opens only when the right-click lands on a row, not on headers or empty space.
        If e.HitInfo.InRow Then
            PopupMenu3.ShowPopup(GridControl2.PointToScreen(e.Point))
        End If
    End Sub

    ''' <summary>
    ''' The clicked view is stored in GridView3view so that BarButtonItem3 can read the focused line
    ''' of that particular expanded detail view.
    ''' </summary>
    Private Sub GridView3_PopupMenuShowing(sender As Object, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Handles GridView3.PopupMenuShowing
        GridView3view = CType(sender, DevExpress.XtraGrid.Views.Grid.GridView)
        If e.HitInfo.InRow Then
            PopupMenu2.ShowPopup(GridControl2.PointToScreen(e.Point))
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the approval grid in three passes. The first loads the visible slips, the second
    ''' loads their lines and checks them against DEPOSERILOT, and the third checks each serial/lot
    ''' against the ERP's remaining quantity. Any line error marks its slip.
    ''' </summary>
    Public Sub OnayListesiyukle()

        Dim ys As DataRow
        ' The detail table is emptied before the slip table, so no line row is left pointing at a
        ' removed slip under the FISDETAY relation.
        listedata.Tables(1).Rows.Clear()  'Dataları Her Çağırmada Temizle
        listedata.Tables(0).Rows.Clear()  'Dataları Her Çağırmada Temizle
        Dim cikisgorur As String = ""
        Dim girisgorur As String = ""
        Dim cikisonay As String = ""
        Dim girisonay As String = ""


        rcmd.Connection = rcon
        rcmd.Parameters.Clear()
        rcmd.Parameters.AddWithValue("@KUL", If(girisyapankullanici, ""))
        rcmd.CommandText = "Select * FROM DEPOUSER WHERE KUL=@KUL"
        rs = rcmd.ExecuteReader()

        ' If the user has no DEPOUSER row, the visibility strings stay empty, and no slip passes
        ' the filter below.
        While rs.Read
            cikisgorur = rs("TLCIKGY")
            girisgorur = rs("TLGIRGY")
            cikisonay = rs("TLCIKOY")
            girisonay = rs("TLGIROY")
        End While
        rs.Close()

        Dim gisyeri As Integer = 0
        Dim gambar As Integer = 0
        Dim cisyeri As Integer = 0
        Dim cambar As Integer = 0

        rcmd.Connection = rcon
        rcmd.Parameters.Clear()
        ' Only slips in statuses 1 to 5 are read, oldest first.
        rcmd.CommandText = "Select * FROM DEPOTRANSFIS WHERE ONAY IN(1,2,3,4,5) ORDER BY TARIH ASC" ' Belge Hareketleri Çekiliyor
        rrs = rcmd.ExecuteReader()
        While rrs.Read
            ' Only the text before the first comma is kept, converted to Integer. For example,
            ' "3,X" gives 3.
            gisyeri = Split(rrs("GISYERI").ToString, ",")(0)
            gambar = Split(rrs("GAMBAR").ToString, ",")(0)
            cisyeri = Split(rrs("CISYERI").ToString, ",")(0)
            cambar = Split(rrs("CAMBAR").ToString, ",")(0)

            ' A slip is listed when the user's TLCIKGY contains its source pair or TLGIRGY
            ' contains its destination pair, written as -site_warehouse-. For example, site 3 with
            ' warehouse 1 must appear as -3_1-.
            If InStr(cikisgorur, "-" & cisyeri & "_" & cambar & "-") > 0 Or InStr(girisgorur, "-" & gisyeri & "_" & gambar & "-") > 0 Then
                ys = listedata.Tables(0).NewRow()
                ys("ID") = rrs("ID").ToString
                ' The stored date is reshown as dd.MM.yyyy HH:mm for the grid.
                ys("TARIH") = CDate(rrs("TARIH")).Day.ToString("00") + "." + CDate(rrs("TARIH")).Month.ToString("00") + "." & CDate(rrs("TARIH")).Year & " " & CDate(rrs("TARIH")).Hour.ToString("00") + ":" + CDate(rrs("TARIH")).Minute.ToString("00")
                ys("FISNO") = rrs("FISNO").ToString
                ys("CRKOD") = rrs("CRKOD").ToString
                ys("CARI") = rrs("CARI").ToString
                ys("GISYERI") = rrs("GISYERI").ToString
                ys("GAMBAR") = rrs("GAMBAR").ToString
                ys("CISYERI") = rrs("CISYERI").ToString
                ys("CAMBAR") = rrs("CAMBAR").ToString
                ys("KULREF") = rrs("KULREF").ToString
                ys("KUL") = rrs("KUL").ToString
                ys("TED") = rrs("TED").ToString
                ys("TAL") = rrs("TAL").ToString
                ys("ACK") = rrs("ACK").ToString
                ys("ONAY") = rrs("ONAY").ToString
                ys("ERR") = ""
                listedata.Tables(0).Rows.Add(ys)
            End If
        End While
        rrs.Close()
        ' The tab caption shows how many slips are waiting for approval.
        TabFormPage2.Text = "Onay Bekleyenler" & " (" & listedata.Tables(0).Rows.Count & ")"
        Dim i As Integer, kalanmiktar As Double, slref As String, sltransref As String = "0"
        For i = 0 To listedata.Tables(0).Rows.Count - 1
            rcmd.Connection = rcon
            rcmd.Parameters.Clear()
            rcmd.Parameters.AddWithValue("@FISREF", listedata.Tables(0).Rows(i)("ID"))
            ' SRMIKTAR is the sum of the line's DEPOSERILOT quantities, or 0 if there are none. A
            ' null MIKTAR is read as 1.
            rcmd.CommandText = "Select ITEM.ITEMREF AS ITEMREF, ITEM.FISREF AS FISREF, ITEM.BARCODE AS BARCODE, ITEM.CODE AS CODE, ITEM.NAME AS NAME, ITEM.BIRIM AS BIRIM, ITEM.BIRIMREF AS BIRIMREF, ISNULL(ITEM.BSETREF,'0') AS BSETREF, ITEM.ID AS ID, ISNULL(ITEM.MIKTAR,'1') AS MIKTAR, ITEM.TRACKTYPE AS TRACKTYPE, SRMIKTAR=(SELECT ISNULL(SUM(MIKTAR),'0') AS MIKTAR FROM DEPOSERILOT WHERE DTRANSREF=ITEM.ID), AMBAR=(Select CAMBAR FROM DEPOTRANSFIS WHERE ID=ITEM.FISREF) FROM DEPOTRANS ITEM WHERE ITEM.FISREF=@FISREF"
            rrs = rcmd.ExecuteReader()
            While rrs.Read
                ys = listedata.Tables(1).NewRow()
                ys("ID") = rrs("ID").ToString
                ys("FISREF") = rrs("FISREF").ToString
                ys("ITEMREF") = rrs("ITEMREF").ToString
                ys("BARCODE") = rrs("BARCODE").ToString
                ys("CODE") = rrs("CODE").ToString
                ys("NAME") = rrs("NAME").ToString
                ' The BIRIM column holds BIRIMREF, and BarButtonItem3 reads it back as the unit
                ' reference.
                ys("BIRIM") = rrs("BIRIMREF").ToString
                ys("BSETREF") = rrs("BSETREF").ToString
                ys("MIKTAR") = rrs("MIKTAR").ToString
                ys("ERR") = ""
                ' Lines with no tracking stay "0". Serial (1) or lot (2) lines become 1-1 or 2-1
                ' when MIKTAR equals SRMIKTAR, and 1-0 or 2-0 otherwise. A later failed check
                ' replaces the message: for MIKTAR 5 and SRMIKTAR 0, the mismatch message is
                ' replaced by the serial/lot shortage message.
                ys("TRACKTYPE") = "0"
                If rrs("TRACKTYPE") = "1" Or rrs("TRACKTYPE") = "2" Then
                    If CDbl(rrs("MIKTAR")) = CDbl(rrs("SRMIKTAR")) Then
                        If rrs("TRACKTYPE") = "1" Then ys("TRACKTYPE") = "1-1"
                        If rrs("TRACKTYPE") = "2" Then ys("TRACKTYPE") = "2-1"
                    Else
                        If rrs("TRACKTYPE") = "1" Then ys("TRACKTYPE") = "1-0"
                        If rrs("TRACKTYPE") = "2" Then ys("TRACKTYPE") = "2-0"
                        ys("ERR") = "Tranfer Miktarı İle Serilot Miktarı Uyuşmuyor."
                    End If
                    If CDbl(rrs("MIKTAR")) <= 0 Then
                        ys("ERR") = "Transfer Miktarı Yetersiz. "
                        If rrs("TRACKTYPE") = "1" Then ys("TRACKTYPE") = "1-0"
                        If rrs("TRACKTYPE") = "2" Then ys("TRACKTYPE") = "2-0"
                    End If

                    If CDbl(rrs("SRMIKTAR")) <= 0 Then
                        If rrs("TRACKTYPE") = "1" Or rrs("TRACKTYPE") = "2" Then ys("ERR") = "Rst Seri/Lot Miktarı Yetersiz. "
                        If rrs("TRACKTYPE") = "1" Then ys("TRACKTYPE") = "1-0"
                        If rrs("TRACKTYPE") = "2" Then ys("TRACKTYPE") = "2-0"
                    End If
                End If

                ' The line's message is copied onto its slip row. The third pass may later replace
                ' it with the plain marker "ERR".
                If ys("ERR").ToString <> "" Then
                    listedata.Tables(0).Rows(i)("ERR") = ys("ERR").ToString
                End If

                listedata.Tables(1).Rows.Add(ys)
            End While
            rrs.Close()
        Next
        kalanmiktar = 0
        slref = 0
        sltransref = "0"

        ' Lines with no DEPOSERILOT rows skip the inner checks. Serial/lot rows are loaded into a
        ' DataTable first, so rrs is closed before the queries inside the loop use rcon again.
        For o As Integer = 0 To listedata.Tables(1).Rows.Count - 1
            sltransref = ""
            kalanmiktar = 0
            rcmd.Connection = rcon
            rcmd.Parameters.Clear()
            rcmd.Parameters.AddWithValue("@DTRANSREF", listedata.Tables(1).Rows(o)("ID"))
            ' Each serial/lot row of the line is checked in turn. The rows are read first, so the
            ' reader on rcon is closed before the queries below reuse it.
            rcmd.CommandText = "SELECT ISNULL(SLTRANSREF,'0') AS SLTRANSREF, MIKTAR FROM DEPOSERILOT WHERE DTRANSREF=@DTRANSREF"
            rrs = rcmd.ExecuteReader()
            Dim serilotlar As New DataTable
            serilotlar.Load(rrs)
            rrs.Close()
            For Each serilot As DataRow In serilotlar.Rows
                ' A row with no SLTRANSREF reads as '0' because of the ISNULL.
                sltransref = serilot("SLTRANSREF")
                kalanmiktar = 0

                slref = "0"
                ' cmd and con run against the ERP database. sorgufirmalıdonemlı is placed directly
                ' into the table name, so only @LOGICALREF is passed as a parameter.
                cmd.Connection = con
                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("@LOGICALREF", sltransref)
                ' REMAMOUNT is the ERP's remaining quantity for that serial/lot transaction, and slref
                ' holds its SLREF. If no row is found, slref stays "0" and kalanmiktar stays
                ' 0.
                cmd.CommandText = "SELECT ISNULL(TRANS.REMAMOUNT,0) AS KMIKTAR,SLREF FROM " & sorgufirmalıdonemlı & "_SLTRANS TRANS With(NOLOCK) WHERE TRANS.LOGICALREF = @LOGICALREF"
                rs = cmd.ExecuteReader()
                While rs.Read
                    slref = rs("SLREF")
                    kalanmiktar = rs("KMIKTAR")
                End While
                rs.Close()

                rcmd.Connection = rcon
                rcmd.Parameters.Clear()
                rcmd.Parameters.AddWithValue("@SLREF", slref)
                ' Subtracts quantities already held on the same serial/lot in DEPOSERILOT rows whose
                ' OUTLFISREF or INLFISREF is still '0', this row among them. For example, 10
                ' remaining in the ERP minus 7 held (this row's 4 included) leaves 3, which is
                ' enough; only a remainder below 0 is a shortage.
                rcmd.CommandText = "SELECT ISNULL(SUM(MIKTAR),'0') AS MIKTAR  FROM DEPOSERILOT WHERE SLREF=@SLREF AND (OUTLFISREF='0' OR INLFISREF='0')"
                rrs = rcmd.ExecuteReader()
                While rrs.Read
                    kalanmiktar = kalanmiktar - CDbl(rrs("MIKTAR"))
                End While
                rrs.Close()

                ' Only the first character of TRACKTYPE is kept, so 1-1 and 1-0 both count as type
                ' 1.
                Dim newtracker As String = Mid(listedata.Tables(1).Rows(o)("TRACKTYPE"), 1, 1)
                If kalanmiktar < 0 Then
                    If newtracker = "1" Then listedata.Tables(1).Rows(o)("ERR") = "Logo Seri/Lot Miktarı Yetersiz." : listedata.Tables(1).Rows(o)("TRACKTYPE") = "1-0"
                    If newtracker = "2" Then listedata.Tables(1).Rows(o)("TRACKTYPE") = "2-0"
                End If
            Next

            ' The parent slip is found by its ID. If any line has a non-blank ERR, the slip's ERR
            ' is set to "ERR", which GridView2_RowCellStyle paints red.
            Dim fisler As DataRow() = listedata.Tables(0).Select("ID = '" & listedata.Tables(1).Rows(o)("FISREF") & "'")
            For Each ff As DataRow In fisler
                If Trim(listedata.Tables(1).Rows(o)("ERR")) <> "" Then
                    ff("ERR") = "ERR"
                End If
            Next
        Next
        rcmd.Parameters.Clear()
        cmd.Parameters.Clear()
        ' The level node is added on the first load only.
        If GridControl2.LevelTree.Nodes.Count = 0 Then GridControl2.LevelTree.Nodes.Add(listedata.Relations("FISDETAY").RelationName, GridView3)
        ' Binding the slip table shows the lines under each slip through the FISDETAY relation and
        ' GridView3.
        GridControl2.DataSource = listedata.Tables(0)
        GridView2.ExpandAllGroups()

    End Sub

    ''' <summary>
    ''' Acts only on serial or lot lines, where TRACKTYPE starts with 1 or 2. The focused line's ID,
    ''' item, unit and type, plus the source warehouse CAMBAR from the focused slip, go to
    ''' Serilotform through the serilot_ fields. After the dialog closes, it is disposed and yukle
    ''' reloads.
    ''' </summary>
    Private Sub BarButtonItem3_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem3.ItemClick
        Dim tracker As String = Mid(GridView3view.GetRowCellValue(GridView3view.FocusedRowHandle, "TRACKTYPE"), 1, 1)
        If tracker = "1" Or tracker = "2" Then

            serilot_depotransref = GridView3view.GetRowCellValue(GridView3view.FocusedRowHandle, "ID")
            serilot_tracktype = tracker
            serilot_itemref = GridView3view.GetRowCellValue(GridView3view.FocusedRowHandle, "ITEMREF")
            serilot_birimref = GridView3view.GetRowCellValue(GridView3view.FocusedRowHandle, "BIRIM")
            serilot_ambarno = GridView2.GetRowCellValue(GridView2.FocusedRowHandle, "CAMBAR")
            Serilotform.ShowDialog()
            Serilotform.Dispose()
            yukle()
        End If
    End Sub
End Class
