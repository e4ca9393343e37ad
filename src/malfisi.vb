Imports RstConServisControl
Imports RstSystem.Modul
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DevExpress.XtraEditors.ImageComboBoxEdit
''' <summary>
''' Form that builds or edits a KMKFIS header and its KMKTRANS lines. Every line change is written
''' to the database at once through rcmd/rcon, while the in-memory data1 table only mirrors the
''' grid. Item, unit, workplace and warehouse data are read through cmd/con. Because the two
''' connections are separate, a reader can stay open on con while commands run on rcon.
''' </summary>
Public Class malfisi
    ''' <summary>
    ''' Backing table for GridControl1. dataayarla gives it its columns, yukle, stokekle and
    ''' siparisekle fill it, and each of its rows carries the KMKTRANS identity in ID.
    ''' </summary>
    Dim data1 As New DataTable
    ''' <summary>
    ''' Holds the KMKFIS ID being edited, or "0" for a new receipt. It is a String but is compared
    ''' with the number 0 in yukle and kaydet, so VB converts it for those checks.
    ''' </summary>
    Dim degistirref As String = 0
    ''' <summary>
    ''' Set to "1" from the form Tag to open the receipt read-only. It is also passed on to the lot
    ''' dialog as serilot_inceleme.
    ''' </summary>
    Dim inceleme As String = 0
    Private Sub SimpleButton3_Click(sender As Object, e As EventArgs) Handles SimpleButton3.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Escape closes the form the same way SimpleButton3 does.
    ''' </summary>
    Private Sub malfisi_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Paints the 1-based row number in the row indicator, for example "10" for row handle 9. It
    ''' widens the indicator to fit that number.
    ''' </summary>
    Private Sub GridView1_CustomDrawRowIndicator(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowIndicatorCustomDrawEventArgs)
        ' Setting ImageIndex to -1 suppresses the default indicator glyph so only the number is
        ' drawn.
        e.Info.ImageIndex = -1
        If e.Info.IsRowIndicator Then
            ' Negative handles are the header, group or new-item rows, so only real data rows get
            ' a number.
            If e.RowHandle > -1 Then
                e.Info.DisplayText = (e.RowHandle + 1).ToString()
                Dim Size As SizeF = e.Graphics.MeasureString(e.Info.DisplayText, e.Appearance.Font)
                ' The 16 pixels of padding leave room for the indicator border around the measured
                ' text.
                Dim Width As Integer = Convert.ToInt32(Size.Width) + 16
                ' The width change is posted with BeginInvoke so it happens after the current
                ' paint. The width only ever grows, so it settles at the widest number seen.
                BeginInvoke(New MethodInvoker(Function()
                                                  GridView1.IndicatorWidth = If(GridView1.IndicatorWidth < Width, Width, GridView1.IndicatorWidth)
                                                  Return True
                                              End Function))
            End If
        End If
    End Sub
    ''' <summary>
    ''' The order of these calls matters. The schema must exist before any row is added, and the
    ''' workplace list must be filled before yukle sets its text. The read-only switches must be
    ''' applied before the data is bound.
    ''' </summary>
    Private Sub malfisi_Load(sender As Object, e As EventArgs) Handles Me.Load
        tarih.EditValue = Date.Now
        dataayarla()
        ' Any session lines left with FISREF=0 are purged first, so a fresh form starts from an
        ' empty unsaved set.
        baslamasil()
        isyeriyukleme()
        birimyukle()
        ' A non-empty Tag must have the form "ref<>flag". Without the "<>" separator, indexing
        ' element 1 of the Split result throws.
        If Me.Tag <> "" Then
            degistirref = Split(Me.Tag, "<>")(0)
            inceleme = Split(Me.Tag, "<>")(1)
        End If
        ' In inspection mode, editing, every line-changing button, the header fields and the
        ' barcode box are disabled. The grid and the lot button stay usable for viewing.
        If inceleme = "1" Then
            GridView1.OptionsBehavior.Editable = False
            SimpleButton1.Enabled = False
            SimpleButton2.Enabled = False
            SimpleButton4.Enabled = False
            SimpleButton17.Enabled = False
            SimpleButton5.Enabled = False
            GroupBox2.Enabled = False
            GroupBox2.Enabled = False
            tarih.Enabled = False
            fisno.Enabled = False
            bno.Enabled = False
            ack.Enabled = False
            bartex.Enabled = False
        End If

        yukle()
    End Sub
    ''' <summary>
    ''' Rebuilds the data1 schema from scratch. Numeric columns are Double so that CDbl and the
    ''' arithmetic on MIKTAR, FIYAT and TUTAR work on typed values.
    ''' </summary>
    Sub dataayarla()
        data1.Columns.Clear()
        data1.Rows.Clear()
        data1.Columns.Add("ID", Type.GetType("System.String")).DefaultValue = ""
        data1.Columns.Add("ITEMREF", Type.GetType("System.String")).DefaultValue = ""
        data1.Columns.Add("BARCODE", Type.GetType("System.String")).DefaultValue = ""
        data1.Columns.Add("CODE", Type.GetType("System.String")).DefaultValue = ""
        data1.Columns.Add("NAME", Type.GetType("System.String")).DefaultValue = ""
        data1.Columns.Add("BIRIM", Type.GetType("System.String")).DefaultValue = ""
        data1.Columns.Add("BSETREF", Type.GetType("System.String")).DefaultValue = ""
        data1.Columns.Add("MIKTAR", Type.GetType("System.Double")).DefaultValue = "0"
        data1.Columns.Add("FIYAT", Type.GetType("System.Double")).DefaultValue = "0"
        data1.Columns.Add("TUTAR", Type.GetType("System.Double")).DefaultValue = "0"
        data1.Columns.Add("KDV", Type.GetType("System.Double")).DefaultValue = "0"
        ' TRACKTYPE defaults to "0", meaning untracked. Tracked rows use a two-part "type-flag"
        ' string such as "1-0" that yukle and SimpleButton7 maintain.
        data1.Columns.Add("TRACKTYPE", Type.GetType("System.String")).DefaultValue = "0"
        data1.Columns.Add("ACK", Type.GetType("System.String")).DefaultValue = ""
    End Sub
    ''' <summary>
    ''' Deletes this session's unsaved lines (FISREF=0) together with their DEPOSERILOT rows with
    ''' PLACE='2'.
    ''' </summary>
    Sub baslamasil()
        Dim rliste As New List(Of String)
        rcmd.Connection = rcon
        rcmd.CommandText = "SELECT * FROM KMKTRANS WHERE SESREF='" & sesref & "' AND FISREF=0"
        rrs = rcmd.ExecuteReader
        ' The IDs are gathered into a list first so the reader is closed before rcmd is reused for
        ' the deletes.
        While rrs.Read
            rliste.Add(rrs("ID").ToString)
        End While
        rrs.Close()
        ' The child DEPOSERILOT rows are removed per line before the lines themselves, because the
        ' line IDs are needed to find them.
        For x As Integer = 0 To rliste.Count - 1
            rcmd.Connection = rcon
            rcmd.CommandText = "DELETE FROM DEPOSERILOT WHERE PLACE='2' AND DTRANSREF='" & rliste(x) & "'"
            rcmd.ExecuteNonQuery()
        Next
        rcmd.Connection = rcon
        rcmd.CommandText = "DELETE FROM KMKTRANS WHERE SESREF='" & sesref & "' AND FISREF=0"
        rcmd.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Fills the workplace combo for firm Rstfirma and preselects one from the user's GISAMB
    ''' setting. It then loads the warehouses for that workplace.
    ''' </summary>
    Sub isyeriyukleme()
        girisisyr.Properties.Items.Clear()
        Dim ayetkili As String = ""
        Dim isyerino As Double = 0
        Dim cambar As String = ""
        Dim gambar As String = ""
        rcmd.Connection = rcon
        rcmd.CommandText = "SELECT * FROM DEPOUSER WHERE KUL='" & sqltirnak(girisyapankullanici) & "'"
        rs = rcmd.ExecuteReader
        ' If several DEPOUSER rows match, the last one read wins. Only gambar is used afterwards.
        While rs.Read
            ayetkili = rs("AYETKI").ToString
            cambar = rs("CISAMB").ToString
            gambar = rs("GISAMB").ToString
        End While
        rs.Close()
        cmd.Connection = con
        cmd.CommandText = "Select * FROM L_CAPIDIV Where FIRMNR='" & Rstfirma & "' ORDER BY LOGICALREF ASC"
        rs = cmd.ExecuteReader
        While rs.Read
            isyerino = rs("NR")
            ' Each item is "NNN, NAME", with the number padded to three digits, so NR 5 becomes
            ' "005, ...". girisambar_yukleme and siparisekle later parse the number back from
            ' before the comma.
            girisisyr.Properties.Items.Add(isyerino.ToString("000") & ", " & rs("NAME"))
        End While
        rs.Close()
        ' An item is selected when GISAMB contains the item text directly followed by "_". If
        ' several items match, the last one wins.
        For i As Int32 = 0 To girisisyr.Properties.Items.Count - 1
            If InStr(gambar, girisisyr.Properties.Items(i) & "_") > 0 Then
                girisisyr.SelectedIndex = i
            End If
        Next
        girisambar_yukleme()
    End Sub
    ''' <summary>
    ''' Picking another workplace rebuilds the warehouse list so it always belongs to the selected
    ''' workplace.
    ''' </summary>
    Private Sub girisisyr_Closed(sender As Object, e As DevExpress.XtraEditors.Controls.ClosedEventArgs) Handles girisisyr.Closed
        girisambar_yukleme()
    End Sub
    ''' <summary>
    ''' Reloads the warehouses of the selected workplace and preselects the one named after "_" in
    ''' the user's GISAMB value.
    ''' </summary>
    Sub girisambar_yukleme()
        girisambar.Properties.Items.Clear()
        Dim ayetkili As String = ""
        Dim cambar As String = ""
        Dim gambar As String = ""
        Dim isyerino As Integer
        ' The workplace number is the part of EditValue before the first comma. If it is missing
        ' or not numeric, -1 is used, so the warehouse query matches nothing.
        Try
            isyerino = CInt(Split(girisisyr.EditValue, ",")(0))
        Catch
            isyerino = -1
        End Try
        rcmd.Connection = rcon
        rcmd.CommandText = "SELECT * FROM DEPOUSER WHERE KUL='" & sqltirnak(girisyapankullanici) & "'"
        rs = rcmd.ExecuteReader
        While rs.Read
            ayetkili = rs("AYETKI").ToString
            cambar = rs("CISAMB").ToString
            gambar = rs("GISAMB").ToString
        End While
        rs.Close()
        Dim ambarno As Integer = 0
        cmd.Connection = con
        ' This query filters on firmasec, while isyeriyukleme filters workplaces on Rstfirma.
        cmd.CommandText = "Select * FROM L_CAPIWHOUSE Where FIRMNR='" & firmasec & "' AND DIVISNR='" & isyerino & "' ORDER BY LOGICALREF ASC"
        rs = cmd.ExecuteReader
        While rs.Read
            ambarno = rs("NR")
            girisambar.Properties.Items.Add(ambarno.ToString("000") & ", " & rs("NAME"))
        End While
        rs.Close()
        ' The first warehouse is the default. The loop below replaces it when the text following
        ' an underscore in GISAMB matches an item.
        girisambar.SelectedIndex = 0
        For i As Int32 = 0 To girisambar.Properties.Items.Count - 1
            If InStr(gambar, "_" & girisambar.Properties.Items(i)) > 0 Then
                girisambar.SelectedIndex = i
            End If
        Next
    End Sub
    ''' <summary>
    ''' Loads every unit of the firm into the shared BIRIM repository editor. Each item's
    ''' description is the unit CODE and its value is the LOGICALREF, so the BIRIM cell stores the
    ''' ref while the grid shows the code.
    ''' </summary>
    Sub birimyukle()
        RepositoryItemImageComboBox1.Items.Clear()
        cmd.Connection = con
        cmd.CommandText = "SELECT * FROM " & sorgufirmalı & "_UNITSETL"
        rs = cmd.ExecuteReader
        While rs.Read
            RepositoryItemImageComboBox1.Items.Add(New DevExpress.XtraEditors.Controls.ImageComboBoxItem(rs("CODE").ToString, rs("LOGICALREF").ToString))
        End While
        rs.Close()
    End Sub
    ''' <summary>
    ''' Proposes a new receipt number and, in edit mode, loads the stored header and lines into the
    ''' form and data1.
    ''' </summary>
    Sub yukle()
        ' The number is "KMK" followed by the two-digit year, month, day, hour, minute and second,
        ' then the first digit of the millisecond. At 14:05:09.734 the time part is "140509"
        ' followed by "7".
        Dim fisnot As String = "KMK" & Mid(Date.Now.Year, 3, 2) & Format(Date.Now.Month, "00") & Format(Date.Now.Day, "00") & Format(Date.Now.Hour, "00") & Format(Date.Now.Minute, "00") & Format(Date.Now.Second, "00") & Mid(Date.Now.Millisecond, 1, 1)
        fisno.Text = fisnot
        Dim fisambar As String = ""
        ' For a new receipt (degistirref "0") nothing else is loaded and the grid stays bound to
        ' whatever data1 already holds.
        If degistirref = 0 Then Exit Sub
        data1.Rows.Clear()
        rcmd.Connection = rcon
        rcmd.CommandText = "SELECT * FROM KMKFIS WHERE ID='" & degistirref & "'"
        rrs = rcmd.ExecuteReader
        While rrs.Read
            fisno.Text = rrs("FISNO").ToString
            bno.Text = rrs("BNO").ToString
            crkod.Tag = rrs("CARIREF").ToString
            crkod.Text = rrs("CARIKODU").ToString
            unvan.Text = rrs("UNVAN").ToString
            ' The workplace is restored by text. girisambar_yukleme below then rebuilds the
            ' warehouse list for it, and the stored warehouse text is applied afterwards so it
            ' overrides the default choice.
            girisisyr.Text = rrs("ISYERI").ToString
            fisambar = rrs("AMBAR").ToString
            ack.Text = rrs("ACK").ToString
            tarih.EditValue = rrs("TARIH").ToString
        End While
        rrs.Close()
        girisambar_yukleme()
        girisambar.Text = fisambar

        rcmd.Connection = rcon
        rcmd.CommandText = "SELECT * FROM KMKTRANS WHERE FISREF='" & degistirref & "'"
        rrs = rcmd.ExecuteReader
        Dim dr As DataRow
        While rrs.Read
            dr = data1.NewRow
            dr("ID") = rrs("ID").ToString
            dr("ITEMREF") = rrs("ITEMREF").ToString
            dr("BARCODE") = rrs("BARCODE").ToString
            dr("CODE") = rrs("CODE").ToString
            dr("NAME") = rrs("NAME").ToString
            dr("BIRIM") = rrs("BIRIMREF").ToString
            dr("BSETREF") = rrs("BSETREF").ToString
            dr("MIKTAR") = rrs("MIKTAR").ToString
            dr("FIYAT") = rrs("FIYAT").ToString
            dr("TUTAR") = rrs("TUTAR").ToString
            dr("KDV") = rrs("KDV").ToString
            ' The stored TRACKTYPE digit is turned into "digit-0". The loop below sets the flag
            ' after comparing lot totals.
            If rrs("TRACKTYPE").ToString = "1" Then
                dr("TRACKTYPE") = "1-0"
            ElseIf rrs("TRACKTYPE").ToString = "2" Then
                dr("TRACKTYPE") = "2-0"
            Else
                dr("TRACKTYPE") = "0"
            End If
            dr("ACK") = rrs("ACK").ToString
            data1.Rows.Add(dr)
        End While
        rrs.Close()
        ' For tracked lines the flag becomes "-1" when the DEPOSERILOT quantities with PLACE='2'
        ' for the line add up exactly to MIKTAR. For example, MIKTAR 10 with lots summing to 10
        ' gives "1-1", while a sum of 6 gives "1-0".
        For x As Integer = 0 To data1.Rows.Count - 1
            Dim tt As String = Mid(data1.Rows(x)("TRACKTYPE"), 1, 1)
            If tt = "1" Or tt = "2" Then
                Dim ozlotmiktar As Double = 0
                rcmd.Connection = rcon
                rcmd.CommandText = "SELECT ISNULL(SUM(MIKTAR),'0') AS MIKTAR  FROM DEPOSERILOT WHERE PLACE='2' AND DTRANSREF='" & data1.Rows(x)("ID") & "'"
                rs = rcmd.ExecuteReader
                While rs.Read
                    ozlotmiktar = rs("MIKTAR")
                End While
                rs.Close()
                If CDbl(data1.Rows(x)("MIKTAR")) = ozlotmiktar Then
                    data1.Rows(x)("TRACKTYPE") = tt & "-1"
                Else
                    data1.Rows(x)("TRACKTYPE") = tt & "-0"
                End If

            End If
        Next
        GridControl1.DataSource = data1

    End Sub
    ''' <summary>
    ''' Opens the item picker. malzemesecimref is the global it leaves behind, and an empty value
    ''' means nothing was chosen.
    ''' </summary>
    Private Sub SimpleButton4_Click(sender As Object, e As EventArgs) Handles SimpleButton4.Click
        malzemeform.ShowDialog()
        malzemeform.Dispose()
        If malzemesecimref = "" Then Exit Sub
        stokekle(2)
    End Sub
    ''' <summary>
    ''' Enter in the barcode box adds the item whose barcode was typed.
    ''' </summary>
    Private Sub bartex_KeyDown(sender As Object, e As KeyEventArgs) Handles bartex.KeyDown
        If e.KeyCode = Keys.Enter Then
            stokekle(1)
        End If
    End Sub
    ''' <summary>
    ''' Adds item rows to data1 and inserts matching KMKTRANS rows tagged with sesref. tip 1
    ''' resolves the item from bartex through _UNITBARCODE, and tip 2 uses malzemesecimref. Any
    ''' other tip leaves the filter empty, so every item with LOGICALREF&gt;0 is added.
    ''' </summary>
    Sub stokekle(ByVal tip As Integer)
        Dim ekstxt As String = ""
        Dim malzemeref As String = ""
        If tip = 1 Then
            If bartex.Text <> "" Then
                cmd.Connection = con
                cmd.CommandText = "SELECT * FROM " & sorgufirmalı & "_UNITBARCODE WITH(NOLOCK) Where BARCODE='" & sqltirnak(bartex.Text) & "'"
                rs = cmd.ExecuteReader
                ' If the barcode matches several rows, the last ITEMREF read is used. If it
                ' matches none, malzemeref stays empty and the filter compares LOGICALREF with ''.
                While rs.Read
                    malzemeref = rs("ITEMREF").ToString
                End While
                rs.Close()
                ekstxt = " AND ITEM.LOGICALREF='" & malzemeref & "'"
            Else
                Exit Sub
            End If
        End If
        If tip = 2 Then
            ekstxt = " AND ITEM.LOGICALREF='" & malzemesecimref & "'"
        End If

        Dim dr As DataRow
        cmd.Connection = con
        ' The unit chosen is the main unit (MAINUNIT='1') of the item's unit set, and the barcode
        ' is the one on LINENR 1, falling back to ''.
        cmd.CommandText = "Select ITEM.LOGICALREF AS LOGICALREF, ITEM.CODE AS CODE, ITEM.NAME AS NAME, ITEM.TRACKTYPE AS TRACKTYPE, ITEM.UNITSETREF AS UNITSETREF, ITEM.VAT AS KDV, " & _
                "BIRIM=ISNULL((SELECT TOP 1 CODE FROM " & sorgufirmalı & "_UNITSETL WHERE MAINUNIT='1' AND UNITSETREF=ITEM.UNITSETREF),''), " & _
                "BIRIMREF=(SELECT TOP 1 LOGICALREF FROM " & sorgufirmalı & "_UNITSETL UNITL WHERE MAINUNIT='1' AND UNITSETREF=ITEM.UNITSETREF), " & _
                "BARCODE=ISNULL((SELECT TOP 1 BARCODE FROM " & sorgufirmalı & "_UNITBARCODE WHERE ITEMREF=ITEM.LOGICALREF AND LINENR=1),'') " & _
                "FROM " & sorgufirmalı & "_ITEMS ITEM WHERE ITEM.LOGICALREF>0" & ekstxt
        rs = cmd.ExecuteReader
        While rs.Read
            dr = data1.NewRow
            dr("ID") = "0"
            dr("ITEMREF") = rs("LOGICALREF").ToString
            dr("BARCODE") = rs("BARCODE").ToString
            dr("CODE") = rs("CODE").ToString
            dr("NAME") = rs("NAME").ToString
            dr("BIRIM") = rs("BIRIMREF").ToString
            dr("BSETREF") = rs("UNITSETREF").ToString
            ' New lines start at quantity 1 with price and total 0. KDV is taken from the item's
            ' VAT.
            dr("MIKTAR") = "1"
            dr("FIYAT") = "0"
            dr("TUTAR") = "0"
            dr("KDV") = rs("KDV").ToString
            ' Only types 1 and 2 become "t-0". Anything else keeps the column default "0", which
            ' leaves MIKTAR editable in GridView1_ShownEditor.
            If rs("TRACKTYPE").ToString = "1" Then
                dr("TRACKTYPE") = "1-0"
            ElseIf rs("TRACKTYPE").ToString = "2" Then
                dr("TRACKTYPE") = "2-0"
            End If
            data1.Rows.Add(dr)

            ' The insert runs on rcon while rs is still open on con. The new row's identity from
            ' SCOPE_IDENTITY replaces the placeholder "0" in ID, so later updates and deletes can
            ' target it.
            rcmd.Connection = rcon
            rcmd.CommandText = "INSERT INTO KMKTRANS VALUES('" & rs("LOGICALREF").ToString & "','" & sqltirnak(rs("CODE").ToString) & "','" & sqltirnak(rs("NAME").ToString) & "','" & sqltirnak(rs("BIRIM").ToString) & "','" & rs("BIRIMREF").ToString & "','" & rs("UNITSETREF").ToString & "','" & rakamvn("1") & "','" & "0" & "','" & "0" & "','" & rakamvn(rs("KDV").ToString) & "','" & "0" & "','" & rs("TRACKTYPE").ToString & "','" & sqltirnak(rs("BARCODE").ToString) & "','" & sesref & "','" & "" & "'); SELECT SCOPE_IDENTITY() AS SCOPE_ID_COLUMN"
            rrs = rcmd.ExecuteReader
            While rrs.Read
                dr("ID") = rrs("SCOPE_ID_COLUMN").ToString
            End While
            rrs.Close()
        End While
        rs.Close()
        GridControl1.DataSource = data1
    End Sub
    ''' <summary>
    ''' Tailors the editor as it opens. The BIRIM list is narrowed to the units of the row's own
    ''' unit set (BSETREF), and quantity editing is refused for tracked rows.
    ''' </summary>
    Private Sub GridView1_ShownEditor(sender As Object, e As EventArgs) Handles GridView1.ShownEditor
        Dim view As DevExpress.XtraGrid.Views.Grid.GridView = TryCast(sender, DevExpress.XtraGrid.Views.Grid.GridView)
        If view.FocusedColumn.FieldName = "BIRIM" Then
            ' These Items belong to the active editor's own Properties, so only this editing
            ' session sees the narrowed list.
            Dim editor As DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox = TryCast(TryCast(view.ActiveEditor, DevExpress.XtraEditors.ImageComboBoxEdit).Properties, DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox)
            editor.Items.Clear()
            cmd.Connection = con
            cmd.CommandText = "SELECT * FROM " & sorgufirmalı & "_UNITSETL WHERE UNITSETREF='" & view.GetRowCellValue(view.FocusedRowHandle, "BSETREF") & "'"
            rs = cmd.ExecuteReader
            While rs.Read
                editor.Items.Add(New DevExpress.XtraEditors.Controls.ImageComboBoxItem(rs("CODE").ToString, rs("LOGICALREF").ToString))
            End While
            rs.Close()
        End If
        ' Tracked rows get their quantity through the lot dialog, so the MIKTAR editor is closed
        ' as soon as it opens.
        If view.GetRowCellValue(view.FocusedRowHandle, "TRACKTYPE") <> "0" And view.FocusedColumn.FieldName = "MIKTAR" Then
            view.CloseEditor()
        End If
    End Sub
    ''' <summary>
    ''' Writes the edited cell of the focused row back to its KMKTRANS row by ID once the editor
    ''' closes.
    ''' </summary>
    Private Sub GridView1_HiddenEditor(sender As Object, e As EventArgs) Handles GridView1.HiddenEditor
        Dim view As DevExpress.XtraGrid.Views.Grid.GridView = TryCast(sender, DevExpress.XtraGrid.Views.Grid.GridView)
        If view.FocusedColumn.FieldName = "MIKTAR" Then
            Dim miktar1 As Double = CDbl(view.GetRowCellValue(view.FocusedRowHandle, "MIKTAR"))
            Dim idref As Double = CDbl(view.GetRowCellValue(view.FocusedRowHandle, "ID"))
            Dim fiyat1 As Double = CDbl(view.GetRowCellValue(view.FocusedRowHandle, "FIYAT"))
            Dim tutarx As Double = 0
            ' TUTAR is always recomputed as MIKTAR × FIYAT, for example 3 × 2.5 = 7.5, and stored
            ' both in the database and in the grid cell.
            tutarx = miktar1 * fiyat1
            rcmd.Connection = rcon
            rcmd.CommandText = "UPDATE KMKTRANS SET MIKTAR='" & rakamvn(miktar1) & "',TUTAR='" & rakamvn(tutarx) & "'  WHERE ID='" & idref & "'"
            rcmd.ExecuteNonQuery()
            view.SetRowCellValue(view.FocusedRowHandle, "TUTAR", tutarx)
        End If
        If view.FocusedColumn.FieldName = "FIYAT" Then
            Dim miktar1 As Double = CDbl(view.GetRowCellValue(view.FocusedRowHandle, "MIKTAR"))
            Dim idref As Double = CDbl(view.GetRowCellValue(view.FocusedRowHandle, "ID"))
            Dim fiyat1 As Double = CDbl(view.GetRowCellValue(view.FocusedRowHandle, "FIYAT"))
            Dim tutarx As Double = 0
            tutarx = miktar1 * fiyat1
            rcmd.Connection = rcon
            rcmd.CommandText = "UPDATE KMKTRANS SET FIYAT='" & rakamvn(fiyat1) & "',TUTAR='" & rakamvn(tutarx) & "'  WHERE ID='" & idref & "'"
            rcmd.ExecuteNonQuery()
            view.SetRowCellValue(view.FocusedRowHandle, "TUTAR", tutarx)
        End If
        ' BIRIM now holds the chosen unit's LOGICALREF. The unit is looked up to store both its
        ' CODE and its ref on the line.
        If view.FocusedColumn.FieldName = "BIRIM" Then
            Dim idref As Double = CDbl(view.GetRowCellValue(view.FocusedRowHandle, "ID"))
            cmd.Connection = con
            cmd.CommandText = "SELECT * FROM " & sorgufirmalı & "_UNITSETL WHERE LOGICALREF='" & view.GetRowCellValue(view.FocusedRowHandle, "BIRIM") & "'"
            rs = cmd.ExecuteReader
            While rs.Read
                rcmd.Connection = rcon
                rcmd.CommandText = "UPDATE KMKTRANS SET BIRIM='" & sqltirnak(rs("CODE").ToString) & "', BIRIMREF='" & rs("LOGICALREF").ToString & "'  WHERE ID='" & idref & "'"
                rcmd.ExecuteNonQuery()
            End While
            rs.Close()
        End If
        If view.FocusedColumn.FieldName = "ACK" Then
            Dim refid As Double = CDbl(view.GetRowCellValue(view.FocusedRowHandle, "ID"))
            rcmd.Connection = rcon
            rcmd.CommandText = "UPDATE KMKTRANS SET ACK='" & sqltirnak(Convert.ToString(view.GetRowCellValue(view.FocusedRowHandle, "ACK"))) & "' WHERE ID='" & refid & "'"
            rcmd.ExecuteNonQuery()
        End If
    End Sub
    ''' <summary>
    ''' Opens the lot dialog for a tracked line. The line is handed over through the serilot_
    ''' globals, and afterwards the completeness flag is recomputed from the stored lots.
    ''' </summary>
    Private Sub SimpleButton7_Click(sender As Object, e As EventArgs) Handles SimpleButton7.Click
        If GridView1.FocusedRowHandle < 0 Or GridView1.RowCount = 0 Then Exit Sub
        Dim tt As String = Mid(GridView1.GetRowCellValue(GridView1.FocusedRowHandle, "TRACKTYPE"), 1, 1)
        If tt = "1" Or tt = "2" Then
            serilot_depotransref = GridView1.GetRowCellValue(GridView1.FocusedRowHandle, "ID")
            serilot_tracktype = tt
            serilot_itemref = GridView1.GetRowCellValue(GridView1.FocusedRowHandle, "ITEMREF")
            serilot_birimref = GridView1.GetRowCellValue(GridView1.FocusedRowHandle, "BIRIM")
            serilot_Lotmiktar = CDbl(GridView1.GetRowCellValue(GridView1.FocusedRowHandle, "MIKTAR"))
            ' The warehouse is passed as the combo's EditValue, which is its "NNN, NAME" text.
            ' PLACE "2" is the same value used in every DEPOSERILOT query in this form.
            serilot_ambarno = girisambar.EditValue
            serilot_place = "2"
            serilot_inceleme = inceleme
            Serilotform.ShowDialog()
            Serilotform.Dispose()
            Dim tt2 As String = Mid(GridView1.GetRowCellValue(GridView1.FocusedRowHandle, "TRACKTYPE"), 1, 1)
            If tt2 = "1" Or tt2 = "2" Then
                Dim ozlotmiktar As Double = 0
                rcmd.Connection = rcon
                rcmd.CommandText = "SELECT ISNULL(SUM(MIKTAR),'0') AS MIKTAR  FROM DEPOSERILOT WHERE PLACE='2' AND DTRANSREF='" & GridView1.GetRowCellValue(GridView1.FocusedRowHandle, "ID") & "'"
                rs = rcmd.ExecuteReader
                While rs.Read
                    ozlotmiktar = rs("MIKTAR")
                End While
                rs.Close()
                ' The same rule as in yukle applies: the flag is "-1" only when the lot total
                ' equals MIKTAR exactly.
                If CDbl(GridView1.GetRowCellValue(GridView1.FocusedRowHandle, "MIKTAR")) = ozlotmiktar Then
                    GridView1.SetRowCellValue(GridView1.FocusedRowHandle, "TRACKTYPE", tt2 & "-1")
                Else
                    GridView1.SetRowCellValue(GridView1.FocusedRowHandle, "TRACKTYPE", tt2 & "-0")
                End If

            End If
        End If
    End Sub
    Private Sub SimpleButton1_Click(sender As Object, e As EventArgs) Handles SimpleButton1.Click
        kaydet()
    End Sub
    ''' <summary>
    ''' Saves the header and attaches every grid line to it. Workplace, warehouse and receipt number
    ''' are required.
    ''' </summary>
    Sub kaydet()
        If girisisyr.SelectedIndex = -1 Then
            DevExpress.XtraEditors.XtraMessageBox.Show("Giriş işyeri yok.!", "Hata", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        If girisambar.SelectedIndex = -1 Then
            DevExpress.XtraEditors.XtraMessageBox.Show("Giriş Ambar yok.!", "Hata", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        If fisno.Text = "" Then
            DevExpress.XtraEditors.XtraMessageBox.Show("Fiş No yok.!", "Hata", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        ' In edit mode the old header is deleted and a new one inserted. The receipt therefore
        ' gets a new ID, and all lines are re-pointed to it below.
        If degistirref <> 0 Then
            rcmd.Connection = rcon
            rcmd.CommandText = "DELETE FROM KMKFIS WHERE ID='" & degistirref & "'"
            rcmd.ExecuteNonQuery()
        End If
        rcmd.Connection = rcon
        ' TARIH is stored as "dd-MM-yyyy HH:mm". The day comes from the tarih control, but the
        ' hour and minute come from the current clock.
        rcmd.CommandText = "INSERT INTO KMKFIS VALUES('" & "0" & "','" & sqltirnak(fisno.Text) & "','" & sqltirnak(bno.Text) & "','" & Format(tarih.DateTime.Day, "00") & "-" & Format(tarih.DateTime.Month, "00") & "-" & tarih.DateTime.Year & " " & Format(Date.Now.Hour, "00") & ":" & Format(Date.Now.Minute, "00") & "','" & crkod.Tag & "','" & sqltirnak(crkod.Text) & "','" & sqltirnak(unvan.Text) & "','" & sqltirnak(girisisyr.Text) & "','" & sqltirnak(girisambar.Text) & "','" & sqltirnak(ack.Text) & "','" & "0" & "','" & "0" & "','" & sesref & "'); SELECT SCOPE_IDENTITY() AS SCOPE_ID_COLUMN"
        rs = rcmd.ExecuteReader
        Dim idref As String = "0"
        While rs.Read
            idref = rs("SCOPE_ID_COLUMN").ToString
        End While
        rs.Close()
        ' Setting FISREF moves the lines out of the FISREF=0 set, so baslamasil will no longer
        ' purge them.
        For i As Integer = 0 To GridView1.RowCount - 1
            rcmd.Connection = rcon
            rcmd.CommandText = "UPDATE KMKTRANS SET FISREF='" & idref & "' WHERE ID='" & GridView1.GetRowCellValue(i, "ID") & "'"
            rcmd.ExecuteNonQuery()
        Next
        Me.Close()
    End Sub
    ''' <summary>
    ''' After confirmation, deletes the focused line, its DEPOSERILOT rows with PLACE='2' and the
    ''' grid row.
    ''' </summary>
    Private Sub SimpleButton2_Click(sender As Object, e As EventArgs) Handles SimpleButton2.Click
        If GridView1.FocusedRowHandle < 0 Or GridView1.RowCount = 0 Then Exit Sub
        Dim rfid As String = GridView1.GetRowCellValue(GridView1.FocusedRowHandle, "ID")
        If DevExpress.XtraEditors.XtraMessageBox.Show("Satırı Silmek İstediğinize Eminmisiniz?", "Onay", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
            rcmd.Connection = rcon
            rcmd.CommandText = "DELETE FROM KMKTRANS WHERE ID='" & rfid & "'"
            rcmd.ExecuteNonQuery()
            rcmd.Connection = rcon
            rcmd.CommandText = "DELETE FROM DEPOSERILOT WHERE PLACE='2' AND DTRANSREF='" & rfid & "'"
            rcmd.ExecuteNonQuery()
            GridView1.DeleteRow(GridView1.FocusedRowHandle)
        End If
    End Sub
    ''' <summary>
    ''' After confirmation, deletes every grid line with its lots from the database and then empties
    ''' data1.
    ''' </summary>
    Private Sub SimpleButton5_Click(sender As Object, e As EventArgs) Handles SimpleButton5.Click
        If GridView1.FocusedRowHandle < 0 Or GridView1.RowCount = 0 Then Exit Sub
        If DevExpress.XtraEditors.XtraMessageBox.Show("Tüm Satırları Silmek İstediğinize Eminmisiniz?", "Onay", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
            For i As Integer = 0 To GridView1.RowCount - 1
                rcmd.Connection = rcon
                rcmd.CommandText = "DELETE FROM KMKTRANS WHERE ID='" & GridView1.GetRowCellValue(i, "ID") & "'"
                rcmd.ExecuteNonQuery()
                rcmd.Connection = rcon
                rcmd.CommandText = "DELETE FROM DEPOSERILOT WHERE PLACE='2' AND DTRANSREF='" & GridView1.GetRowCellValue(i, "ID") & "'"
                rcmd.ExecuteNonQuery()
            Next
            data1.Rows.Clear()
        End If
    End Sub
    ''' <summary>
    ''' These menu items only forward to the matching buttons, so the logic lives in one place.
    ''' </summary>
    Private Sub stokmenu_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles stokmenu.ItemClick
        SimpleButton4.PerformClick()
    End Sub
    Private Sub silmenu_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles silmenu.ItemClick
        SimpleButton2.PerformClick()
    End Sub
    Private Sub tumsilmenu_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles tumsilmenu.ItemClick
        SimpleButton5.PerformClick()
    End Sub
    Private Sub serilotmenu_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles serilotmenu.ItemClick
        SimpleButton7.PerformClick()
    End Sub
    Private Sub alsipmenu_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles alsipmenu.ItemClick
        SimpleButton17.PerformClick()
    End Sub
    ''' <summary>
    ''' Replaces the grid's built-in context menu with PopupMenu1 at the click point.
    ''' </summary>
    Private Sub GridView1_PopupMenuShowing(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Handles GridView1.PopupMenuShowing
        PopupMenu1.ShowPopup(GridControl1.PointToScreen(e.Point))
    End Sub
    ''' <summary>
    ''' Button index 1 clears the customer. Any other button clears it and opens the customer
    ''' picker, reading the choice back from the carikodu, cariunvani and carirefi globals. If the
    ''' picker returns an empty code, the fields stay cleared.
    ''' </summary>
    Private Sub crkod_ButtonClick(sender As Object, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles crkod.ButtonClick
        If e.Button.Index = 1 Then
            crkod.Text = ""
            unvan.Text = ""
            crkod.Tag = ""
        Else
            crkod.Text = ""
            unvan.Text = ""
            crkod.Tag = ""
            cariform.ShowDialog()
            cariform.Dispose()
            If carikodu = "" Then Exit Sub
            crkod.Text = carikodu
            unvan.Text = cariunvani
            crkod.Tag = carirefi
        End If
    End Sub
    ''' <summary>
    ''' This mirrors crkod_ButtonClick, but it neither clears nor sets crkod.Tag, so the stored
    ''' customer ref is left as it was.
    ''' </summary>
    Private Sub unvan_ButtonClick(sender As Object, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles unvan.ButtonClick
        If e.Button.Index = 1 Then
            crkod.Text = ""
            unvan.Text = ""
        Else
            cariform.ShowDialog()
            cariform.Dispose()
            If carikodu = "" Then Exit Sub
            crkod.Text = carikodu
            unvan.Text = cariunvani
        End If
    End Sub
    ''' <summary>
    ''' Opens the order picker. If it leaves a non-empty alimsiparisref, the order's header and
    ''' lines are copied in.
    ''' </summary>
    Private Sub SimpleButton17_Click(sender As Object, e As EventArgs) Handles SimpleButton17.Click
        alimsiparis.ShowDialog()
        alimsiparis.Dispose()
        If alimsiparisref = "" Then Exit Sub
        siparisekle()
    End Sub
    ''' <summary>
    ''' Replaces the grid content with the chosen order. Workplace, warehouse, document number and
    ''' customer are filled from the order header, then one line is inserted per order line.
    ''' </summary>
    Sub siparisekle()
        ' The grid is emptied before the order is read, even if the order turns out to have no
        ' lines.
        data1.Rows.Clear()
        cmd.Connection = con
        cmd.CommandText = "
        SELECT ORFIS.LOGICALREF AS SIPREF, ORFIS.DATE_ AS TARIH, ORFIS.FICHENO AS FISNO, ORFIS.DOCODE AS BELGENO,
        ORFIS.BRANCH AS ISYERI, ORFIS.SOURCEINDEX AS AMBAR,
        ORFIS.CLIENTREF AS CARIREF, ORFIS.NETTOTAL AS NETTOPLAM,CARIKARD.DEFINITION_ AS UNVAN, CARIKARD.CODE AS CARIKODU 
        FROM " & sorgufirmalıdonemlı & "_ORFICHE ORFIS WITH(NOLOCK) 
        LEFT OUTER JOIN " & sorgufirmalı & "_CLCARD CARIKARD WITH(NOLOCK) ON (ORFIS.CLIENTREF = CARIKARD.LOGICALREF) 
        WHERE CARIKARD.CARDTYPE <> '22' AND ORFIS.LOGICALREF = '" & alimsiparisref & "'"
        Dim sipambar As Integer = -1
        rs = cmd.ExecuteReader
        ' The workplace is found by comparing the number before the comma in each combo item with
        ' the order's BRANCH.
        While rs.Read
            For l1 As Integer = 0 To girisisyr.Properties.Items.Count - 1
                Dim iyeri As Integer = CInt(Split(girisisyr.Properties.Items(l1), ",")(0))
                If iyeri = rs("ISYERI") Then
                    girisisyr.SelectedIndex = l1
                End If
            Next
            sipambar = rs("AMBAR")
            bno.Text = rs("BELGENO")
            crkod.Tag = rs("CARIREF")
            crkod.Text = rs("CARIKODU")
            unvan.Text = rs("UNVAN")
        End While
        rs.Close()
        ' The warehouse list is rebuilt for the newly selected workplace before SOURCEINDEX is
        ' matched. If no header row was read, sipambar stays -1 and the default warehouse is kept.
        girisambar_yukleme()
        For l2 As Integer = 0 To girisambar.Properties.Items.Count - 1
            Dim ambar As Integer = CInt(Split(girisambar.Properties.Items(l2), ",")(0))
            If ambar = sipambar Then
                girisambar.SelectedIndex = l2
            End If
        Next

        ' data3 is a local copy of the order lines, so the order reader is closed before the
        ' per-line item queries run.
        Dim data3 As New DataTable
        data3.Columns.Clear()
        data3.Rows.Clear()
        data3.Columns.Add("LOGICALREF", Type.GetType("System.String")).DefaultValue = ""
        data3.Columns.Add("STOCKREF", Type.GetType("System.String")).DefaultValue = ""
        data3.Columns.Add("LINETYPE", Type.GetType("System.String")).DefaultValue = ""
        data3.Columns.Add("LINENO_", Type.GetType("System.String")).DefaultValue = ""
        data3.Columns.Add("GLOBTRANS", Type.GetType("System.String")).DefaultValue = ""
        data3.Columns.Add("AMOUNT", Type.GetType("System.Double")).DefaultValue = "0"
        data3.Columns.Add("PRICE", Type.GetType("System.Double")).DefaultValue = "0"
        data3.Columns.Add("TOTAL", Type.GetType("System.Double")).DefaultValue = "0"
        data3.Columns.Add("VAT", Type.GetType("System.String")).DefaultValue = ""
        data3.Columns.Add("VATAMNT", Type.GetType("System.Double")).DefaultValue = "0"
        data3.Columns.Add("VATMATRAH", Type.GetType("System.Double")).DefaultValue = "0"
        data3.Columns.Add("UOMREF", Type.GetType("System.String")).DefaultValue = ""
        data3.Columns.Add("USREF", Type.GetType("System.String")).DefaultValue = ""
        data3.Columns.Add("UINFO1", Type.GetType("System.String")).DefaultValue = ""
        data3.Columns.Add("UINFO2", Type.GetType("System.String")).DefaultValue = ""
        data3.Columns.Add("VATINC", Type.GetType("System.String")).DefaultValue = ""
        data3.Columns.Add("SOURCEINDEX", Type.GetType("System.String")).DefaultValue = ""
        data3.Columns.Add("BRANCH", Type.GetType("System.String")).DefaultValue = ""
        data3.Columns.Add("LINENET", Type.GetType("System.Double")).DefaultValue = "0"
        data3.Columns.Add("PARENTLNREF", Type.GetType("System.String")).DefaultValue = ""
        cmd.Connection = con
        cmd.CommandText = "
        SELECT * FROM " & sorgufirmalıdonemlı & "_ORFLINE WITH(NOLOCK) WHERE ORDFICHEREF = '" & alimsiparisref & "'"
        rs = cmd.ExecuteReader
        Dim dr As DataRow
        While rs.Read
            dr = data3.NewRow
            dr("LOGICALREF") = rs("LOGICALREF").ToString
            dr("STOCKREF") = rs("STOCKREF").ToString
            dr("LINETYPE") = rs("LINETYPE").ToString
            dr("LINENO_") = rs("LINENO_").ToString
            dr("GLOBTRANS") = rs("GLOBTRANS").ToString
            dr("AMOUNT") = rs("AMOUNT").ToString
            dr("PRICE") = rs("PRICE").ToString
            dr("TOTAL") = rs("TOTAL").ToString
            dr("VAT") = rs("VAT").ToString
            dr("VATAMNT") = rs("VATAMNT").ToString
            dr("VATMATRAH") = rs("VATMATRAH").ToString
            dr("UOMREF") = rs("UOMREF").ToString
            dr("USREF") = rs("USREF").ToString
            dr("UINFO1") = rs("UINFO1").ToString
            dr("UINFO2") = rs("UINFO2").ToString
            dr("VATINC") = rs("VATINC").ToString
            dr("SOURCEINDEX") = rs("SOURCEINDEX").ToString
            dr("BRANCH") = rs("BRANCH").ToString
            dr("LINENET") = rs("LINENET").ToString
            dr("PARENTLNREF") = rs("PARENTLNREF").ToString
            data3.Rows.Add(dr)
        End While
        rs.Close()
        Dim SipMiktar As Double = 0
        Dim SipFiyat As Double = 0
        Dim SipTutar As Double = 0
        ' The lines of this session under the current degistirref, and their lots, are deleted
        ' only when the order has lines. Otherwise the database rows stay even though data1 was
        ' cleared.
        If data3.Rows.Count > 0 Then
            rcmd.Connection = rcon
            ' This delete uses parameters, which are cleared afterwards so later rcmd commands
            ' built by concatenation do not carry them.
            rcmd.CommandText = "DELETE FROM DEPOSERILOT WHERE PLACE='2' AND DTRANSREF IN (SELECT ID FROM KMKTRANS WHERE SESREF=@SESREF AND FISREF=@FISREF)"
            rcmd.Parameters.Clear()
            rcmd.Parameters.AddWithValue("@SESREF", sesref)
            rcmd.Parameters.AddWithValue("@FISREF", degistirref)
            rcmd.ExecuteNonQuery()
            rcmd.Parameters.Clear()
            rcmd.CommandText = "DELETE FROM KMKTRANS WHERE SESREF='" & sesref & "' AND FISREF='" & degistirref & "'"
            rcmd.ExecuteNonQuery()
        End If
        For m1 As Integer = 0 To data3.Rows.Count - 1
            SipMiktar = 0
            SipFiyat = 0
            SipTutar = 0
            cmd.Connection = con
            cmd.CommandText = "Select ITEM.LOGICALREF AS LOGICALREF, ITEM.CODE AS CODE, ITEM.NAME AS NAME, ITEM.TRACKTYPE AS TRACKTYPE, ITEM.UNITSETREF AS UNITSETREF, ITEM.VAT AS KDV, " & _
                "BIRIM=ISNULL((SELECT TOP 1 CODE FROM " & sorgufirmalı & "_UNITSETL WHERE LOGICALREF='" & data3.Rows(m1)("UOMREF") & "'),''), " & _
                "BARCODE=ISNULL((SELECT TOP 1 BARCODE FROM " & sorgufirmalı & "_UNITBARCODE WHERE ITEMREF=ITEM.LOGICALREF AND LINENR=1),'') " & _
                "FROM " & sorgufirmalı & "_ITEMS ITEM WHERE ITEM.LOGICALREF='" & data3.Rows(m1)("STOCKREF") & "'"
            rs = cmd.ExecuteReader
            While rs.Read
                dr = data1.NewRow
                dr("ID") = "0"
                dr("ITEMREF") = rs("LOGICALREF").ToString
                dr("BARCODE") = rs("BARCODE").ToString
                dr("CODE") = rs("CODE").ToString
                dr("NAME") = rs("NAME").ToString
                ' The unit and unit set come from the order line (UOMREF, USREF), not from the
                ' item's main unit as in stokekle.
                dr("BIRIM") = data3.Rows(m1)("UOMREF")
                dr("BSETREF") = data3.Rows(m1)("USREF")
                SipMiktar = data3.Rows(m1)("AMOUNT")
                ' The unit price is LINENET / AMOUNT, and TUTAR multiplies it back, so LINENET 150
                ' with AMOUNT 4 gives FIYAT 37.5 and TUTAR 150. With AMOUNT 0 the Double division
                ' yields NaN or infinity rather than an error.
                SipFiyat = data3.Rows(m1)("LINENET") / data3.Rows(m1)("AMOUNT")
                SipTutar = data3.Rows(m1)("LINENET") / data3.Rows(m1)("AMOUNT") * data3.Rows(m1)("AMOUNT")
                dr("MIKTAR") = SipMiktar
                dr("FIYAT") = SipFiyat
                dr("TUTAR") = SipTutar
                dr("KDV") = data3.Rows(m1)("VAT")
                If rs("TRACKTYPE").ToString = "1" Then
                    dr("TRACKTYPE") = "1-0"
                ElseIf rs("TRACKTYPE").ToString = "2" Then
                    dr("TRACKTYPE") = "2-0"
                End If
                data1.Rows.Add(dr)

                rcmd.Connection = rcon
                ' The eleventh value is degistirref where stokekle writes 0. In edit mode the
                ' copied lines therefore carry the edited receipt's ref from the start.
                rcmd.CommandText = "INSERT INTO KMKTRANS VALUES('" & rs("LOGICALREF").ToString & "','" & sqltirnak(rs("CODE").ToString) & "','" & sqltirnak(rs("NAME").ToString) & "','" & sqltirnak(rs("BIRIM").ToString) & "','" & data3.Rows(m1)("UOMREF") & "','" & data3.Rows(m1)("USREF") & "','" & rakamvn(SipMiktar) & "','" & rakamvn(SipFiyat) & "','" & rakamvn(SipTutar) & "','" & rakamvn(data3.Rows(m1)("VAT")) & "','" & degistirref & "','" & rs("TRACKTYPE").ToString & "','" & sqltirnak(rs("BARCODE").ToString) & "','" & sesref & "',''); SELECT SCOPE_IDENTITY() AS SCOPE_ID_COLUMN"
                rrs = rcmd.ExecuteReader
                While rrs.Read
                    dr("ID") = rrs("SCOPE_ID_COLUMN").ToString
                End While
                rrs.Close()
            End While
            rs.Close()
        Next
        GridControl1.DataSource = data1
    End Sub

End Class
