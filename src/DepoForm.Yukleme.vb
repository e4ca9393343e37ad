' Sets up the warehouse transfer form. It restores and saves grid layouts, defines the in-memory
' tables, and fills the unit, user, workplace and warehouse pickers from the database. Load runs a
' fixed chain of loaders. The user's DEPOUSER row is read over rcon/rcmd, and its contents gate
' the menus and decide which workplaces and warehouses appear; company tables are read over
' con/cmd. Every query shown here uses the single reader field rs, so each loader closes it before
' the next one opens a reader. The exit and entry workplace pickers drive their warehouse lists,
' and the defaults stored in CISAMB and GISAMB preselect items by matching their display text.
Imports DevExpress.XtraEditors
Imports System.Drawing.Printing
Imports System.ComponentModel
Imports DevExpress.XtraBars
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.Utils
Imports System.Drawing
Imports DevExpress.XtraEditors.Repository

Partial Public Class DepoForm
    Inherits DevExpress.XtraBars.TabForm

    ''' <summary>
    ''' Shows a 1-based row number in the GridView2 row indicator, so handle 0 shows 1 and handle 99
    ''' shows 100. Rows with negative handles, such as group rows, keep their default text. The
    ''' width change is posted with BeginInvoke so it runs after the current paint rather than
    ''' resizing the view while it draws. It only ever widens the indicator and never narrows it.
    ''' </summary>
    Private Sub GridView2_CustomDrawRowIndicator(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowIndicatorCustomDrawEventArgs) Handles GridView2.CustomDrawRowIndicator
        e.Info.ImageIndex = -1
        If e.Info.IsRowIndicator = True AndAlso e.RowHandle > -1 Then
            e.Info.DisplayText = (e.RowHandle + 1)

            ' The following code fragment dynamically increases the indicator width to cope with the new indicator text that has
            ' been specified in the CustomDrawRowIndicator event handler
            Dim _sizeF As SizeF = e.Graphics.MeasureString(e.Info.DisplayText, e.Appearance.Font)
            ' Measured text width plus 16 pixels of padding: a number measuring 20 pixels asks for
            ' a 36-pixel indicator.
            Dim requiredWidth As Int32 = Convert.ToInt32(_sizeF.Width) + 16
            Me.BeginInvoke(New MethodInvoker(Function()
                                                 Me.GridView2.IndicatorWidth = If(Me.GridView2.IndicatorWidth < requiredWidth, requiredWidth, Me.GridView2.IndicatorWidth)
                                                 Return True
                                             End Function))
        End If
    End Sub
    ''' <summary>
    ''' Same row numbering and indicator widening as the GridView2 handler, applied to GridView5.
    ''' </summary>
    Private Sub GridView5_CustomDrawRowIndicator(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowIndicatorCustomDrawEventArgs) Handles GridView5.CustomDrawRowIndicator
        e.Info.ImageIndex = -1
        If e.Info.IsRowIndicator = True AndAlso e.RowHandle > -1 Then
            e.Info.DisplayText = (e.RowHandle + 1)

            ' The following code fragment dynamically increases the indicator width to cope with the new indicator text that has
            ' been specified in the CustomDrawRowIndicator event handler
            Dim _sizeF As SizeF = e.Graphics.MeasureString(e.Info.DisplayText, e.Appearance.Font)
            Dim requiredWidth As Int32 = Convert.ToInt32(_sizeF.Width) + 16
            Me.BeginInvoke(New MethodInvoker(Function()
                                                 Me.GridView5.IndicatorWidth = If(Me.GridView5.IndicatorWidth < requiredWidth, requiredWidth, Me.GridView5.IndicatorWidth)
                                                 Return True
                                             End Function))
        End If
    End Sub

    ''' <summary>
    ''' Restores the GridView1 row font from section DepoTransfer, key Value, in
    ''' liste\DepoTransfer_Font.ini under the startup folder. If the stored text cannot be converted
    ''' to a Font, the empty Catch swallows the error and the current font stays.
    ''' </summary>
    Public Sub listfontyukle()
        Dim p As String
        p = ReadINI("DepoTransfer", "Value", Application.StartupPath & "\liste\DepoTransfer_Font.ini")
        Dim converter As New FontConverter
        Try
            GridView1.Appearance.Row.Font = CType(converter.ConvertFromString(p), Font)
        Catch
        End Try

    End Sub

    Private Sub SimpleButton6_Click(sender As Object, e As EventArgs) Handles SimpleButton6.Click
        Try
            ' Seeds the dialog with the font in use, so cancelling or confirming without changes
            ' keeps it.
            FontDialog1.Font = GridView1.Appearance.Row.Font

            If FontDialog1.ShowDialog() = DialogResult.OK Then
                Dim converter As New FontConverter
                ' The chosen font is saved as a FontConverter string and then read back through
                ' listfontyukle, so the grid shows exactly what the next start will restore.
                WriteINI("DepoTransfer", "Value", converter.ConvertToString(FontDialog1.Font), Application.StartupPath & "\liste\DepoTransfer_Font.ini")
                listfontyukle()
            End If
        Catch
        End Try
    End Sub

    Public Sub listfontyukle2()

    End Sub
    Private Sub SimpleButton11_Click(sender As Object, e As EventArgs) Handles SimpleButton11.Click

    End Sub


    ''' <summary>
    ''' Closing raises the Closed event, which saves layouts and ends the application.
    ''' </summary>
    Private Sub kapat_menu_ItemClick(sender As Object, e As ItemClickEventArgs) Handles kapat_menu.ItemClick
        Me.Close()
    End Sub
    ''' <summary>
    ''' Saves the three grid layouts under the same keys DepoForm_Load reads them from. The saves
    ''' come before the calls that end the application.
    ''' </summary>
    Private Sub DepoForm_Closed(sender As Object, e As EventArgs) Handles Me.Closed
        gridayar(ayartipi.kaydet, GridView1, "DepoTransfer")
        gridayar(ayartipi.kaydet, GridView2, "DepoTransferListesi")
        gridayar(ayartipi.kaydet, GridView3, "DepoTransferListeDetay")
        Application.Exit()
        Application.ExitThread()
        programkapat()
    End Sub
    ''' <summary>
    ''' Load order matters here: grid layouts are restored before any data arrives, and dataayarla
    ''' defines the tables before yukle, OnayListesiyukle and TransferListesiyukle run.
    ''' </summary>
    Private Sub DepoForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "Contoso Depo Yönetim Sistemi " & GetVersion()
        BarStaticItem8.Caption = Sqldatabase & "-" & rstSqldatabase

        BarStaticItem9.Caption = girisyapankullanici
        BarStaticItem10.Caption = firma & "  " & donem
        tarih.DateTime = Date.Today
        gridayar(ayartipi.oku, GridView1, "DepoTransfer")
        gridayar(ayartipi.oku, GridView2, "DepoTransferListesi")
        gridayar(ayartipi.oku, GridView3, "DepoTransferListeDetay")
        kulyetkiyukle()
        listfontyukle()
        listfontyukle2()
        birimyukle()
        isyeriyukleme()
        dataayarla()
        teslimalanyukle()
        yukle()
        OnayListesiyukle()
        TransferListesiyukle()

    End Sub
    ''' <summary>
    ''' data1 and kmkdata are cleared and redefined, so that part can be rebuilt. listedata and
    ''' listedata2 only get tables and a relation added. A second call would try to add FIS, DETAY
    ''' and FISDETAY again and throw a duplicate-name exception, so this runs once, from Load.
    ''' </summary>
    Sub dataayarla()
        data1.Columns.Clear()

        data1.Rows.Clear()

        'column ismi ve türü
        data1.Columns.Add("ID", Type.GetType("System.String")).DefaultValue = ""
        data1.Columns.Add("ITEMREF", Type.GetType("System.String")).DefaultValue = ""
        data1.Columns.Add("BARCODE", Type.GetType("System.String")).DefaultValue = ""
        data1.Columns.Add("CODE", Type.GetType("System.String")).DefaultValue = ""
        data1.Columns.Add("NAME", Type.GetType("System.String")).DefaultValue = ""
        data1.Columns.Add("BIRIM", Type.GetType("System.String")).DefaultValue = ""
        data1.Columns.Add("BSETREF", Type.GetType("System.String")).DefaultValue = ""
        ' The default is given as the string "0". ADO.NET converts it to the column's Double type,
        ' so new rows start with quantity 0.
        data1.Columns.Add("MIKTAR", Type.GetType("System.Double")).DefaultValue = "0"
        data1.Columns.Add("TRACKTYPE", Type.GetType("System.String")).DefaultValue = "0"

        ' Add a table.
        listedata.Tables.Add("FIS")
        ' Add a column to this table.
        listedata.Tables(0).Columns.Add("ID", Type.GetType("System.String")).DefaultValue = "0"
        listedata.Tables(0).Columns.Add("TARIH", Type.GetType("System.String")).DefaultValue = ""
        listedata.Tables(0).Columns.Add("FISNO", Type.GetType("System.String")).DefaultValue = ""
        listedata.Tables(0).Columns.Add("CRKOD", Type.GetType("System.String")).DefaultValue = ""
        listedata.Tables(0).Columns.Add("CARI", Type.GetType("System.String")).DefaultValue = ""
        listedata.Tables(0).Columns.Add("GISYERI", Type.GetType("System.String")).DefaultValue = ""
        listedata.Tables(0).Columns.Add("GAMBAR", Type.GetType("System.String")).DefaultValue = ""
        listedata.Tables(0).Columns.Add("CISYERI", Type.GetType("System.String")).DefaultValue = ""
        listedata.Tables(0).Columns.Add("CAMBAR", Type.GetType("System.String")).DefaultValue = ""
        listedata.Tables(0).Columns.Add("KULREF", Type.GetType("System.String")).DefaultValue = ""
        listedata.Tables(0).Columns.Add("KUL", Type.GetType("System.String")).DefaultValue = ""
        listedata.Tables(0).Columns.Add("TED", Type.GetType("System.String")).DefaultValue = ""
        listedata.Tables(0).Columns.Add("TAL", Type.GetType("System.String")).DefaultValue = ""
        listedata.Tables(0).Columns.Add("ACK", Type.GetType("System.String")).DefaultValue = ""
        listedata.Tables(0).Columns.Add("ONAY", Type.GetType("System.String")).DefaultValue = ""
        listedata.Tables(0).Columns.Add("ERR", Type.GetType("System.String")).DefaultValue = ""



        ' Add a second table.
        listedata.Tables.Add("DETAY")

        ' Add a column to this table.
        listedata.Tables(1).Columns.Add("ID", Type.GetType("System.String")).DefaultValue = ""
        listedata.Tables(1).Columns.Add("ITEMREF", Type.GetType("System.String")).DefaultValue = ""
        listedata.Tables(1).Columns.Add("BARCODE", Type.GetType("System.String")).DefaultValue = ""
        listedata.Tables(1).Columns.Add("CODE", Type.GetType("System.String")).DefaultValue = ""
        listedata.Tables(1).Columns.Add("NAME", Type.GetType("System.String")).DefaultValue = ""
        listedata.Tables(1).Columns.Add("BIRIM", Type.GetType("System.String")).DefaultValue = ""
        listedata.Tables(1).Columns.Add("BSETREF", Type.GetType("System.String")).DefaultValue = ""
        listedata.Tables(1).Columns.Add("MIKTAR", Type.GetType("System.Double")).DefaultValue = "0"
        listedata.Tables(1).Columns.Add("TRACKTYPE", Type.GetType("System.String")).DefaultValue = ""
        ' FISREF also defaults to "0", so a DETAY row added without setting it points at the
        ' header whose ID is "0". While the relation's foreign-key constraint is enforced, adding
        ' such a row fails if no such header exists.
        listedata.Tables(1).Columns.Add("FISREF", Type.GetType("System.String")).DefaultValue = "0"
        listedata.Tables(1).Columns.Add("ERR", Type.GetType("System.String")).DefaultValue = ""


        Dim dtcFISID As DataColumn = listedata.Tables("FIS").Columns("ID")

        Dim dtcFISREF As DataColumn = listedata.Tables("DETAY").Columns("FISREF")
        ' Keys are compared as strings, so a detail with FISREF "05" does not belong to the header
        ' with ID "5".
        listedata.Relations.Add("FISDETAY", dtcFISID, dtcFISREF)

        'Add a table.
        listedata2.Tables.Add("FIS")
        'Add a column to this table.
        listedata2.Tables(0).Columns.Add("ID", Type.GetType("System.String")).DefaultValue = "0"
        listedata2.Tables(0).Columns.Add("TARIH", Type.GetType("System.String")).DefaultValue = ""
        listedata2.Tables(0).Columns.Add("FISNO", Type.GetType("System.String")).DefaultValue = ""
        listedata2.Tables(0).Columns.Add("CRKOD", Type.GetType("System.String")).DefaultValue = ""
        listedata2.Tables(0).Columns.Add("CARI", Type.GetType("System.String")).DefaultValue = ""
        listedata2.Tables(0).Columns.Add("GISYERI", Type.GetType("System.String")).DefaultValue = ""
        listedata2.Tables(0).Columns.Add("GAMBAR", Type.GetType("System.String")).DefaultValue = ""
        listedata2.Tables(0).Columns.Add("CISYERI", Type.GetType("System.String")).DefaultValue = ""
        listedata2.Tables(0).Columns.Add("CAMBAR", Type.GetType("System.String")).DefaultValue = ""
        listedata2.Tables(0).Columns.Add("KULREF", Type.GetType("System.String")).DefaultValue = ""
        listedata2.Tables(0).Columns.Add("KUL", Type.GetType("System.String")).DefaultValue = ""
        listedata2.Tables(0).Columns.Add("TED", Type.GetType("System.String")).DefaultValue = ""
        listedata2.Tables(0).Columns.Add("TAL", Type.GetType("System.String")).DefaultValue = ""
        listedata2.Tables(0).Columns.Add("ACK", Type.GetType("System.String")).DefaultValue = ""
        listedata2.Tables(0).Columns.Add("ONAY", Type.GetType("System.String")).DefaultValue = ""
        listedata2.Tables(0).Columns.Add("ERR", Type.GetType("System.String")).DefaultValue = ""


        ' Add a second table.
        listedata2.Tables.Add("DETAY")

        ' Add a column to this table.
        listedata2.Tables(1).Columns.Add("ID", Type.GetType("System.String")).DefaultValue = ""
        listedata2.Tables(1).Columns.Add("ITEMREF", Type.GetType("System.String")).DefaultValue = ""
        listedata2.Tables(1).Columns.Add("BARCODE", Type.GetType("System.String")).DefaultValue = ""
        listedata2.Tables(1).Columns.Add("CODE", Type.GetType("System.String")).DefaultValue = ""
        listedata2.Tables(1).Columns.Add("NAME", Type.GetType("System.String")).DefaultValue = ""
        listedata2.Tables(1).Columns.Add("BIRIM", Type.GetType("System.String")).DefaultValue = ""
        listedata2.Tables(1).Columns.Add("BSETREF", Type.GetType("System.String")).DefaultValue = ""
        listedata2.Tables(1).Columns.Add("MIKTAR", Type.GetType("System.Double")).DefaultValue = "0"
        listedata2.Tables(1).Columns.Add("TRACKTYPE", Type.GetType("System.String")).DefaultValue = ""
        listedata2.Tables(1).Columns.Add("FISREF", Type.GetType("System.String")).DefaultValue = "0"
        listedata2.Tables(1).Columns.Add("ERR", Type.GetType("System.String")).DefaultValue = ""


        Dim dtcFISID2 As DataColumn = listedata2.Tables("FIS").Columns("ID")

        Dim dtcFISREF2 As DataColumn = listedata2.Tables("DETAY").Columns("FISREF")
        ' Same header/detail shape and relation as listedata, built in the separate DataSet
        ' listedata2, so their rows and constraints never mix.
        listedata2.Relations.Add("FISDETAY", dtcFISID2, dtcFISREF2)

        ' KMK OPTİONS
        kmkdata.Columns.Clear()

        kmkdata.Rows.Clear()

        'column ismi ve türü
        kmkdata.Columns.Add("ID", Type.GetType("System.String")).DefaultValue = "0"
        kmkdata.Columns.Add("DRM", Type.GetType("System.String")).DefaultValue = ""
        kmkdata.Columns.Add("TARIH", Type.GetType("System.String")).DefaultValue = ""
        kmkdata.Columns.Add("FISNO", Type.GetType("System.String")).DefaultValue = ""
        kmkdata.Columns.Add("CARIREF", Type.GetType("System.String")).DefaultValue = ""
        kmkdata.Columns.Add("CARIKODU", Type.GetType("System.String")).DefaultValue = ""
        kmkdata.Columns.Add("UNVAN", Type.GetType("System.String")).DefaultValue = ""
        kmkdata.Columns.Add("ISYERI", Type.GetType("System.String")).DefaultValue = ""
        kmkdata.Columns.Add("AMBAR", Type.GetType("System.String")).DefaultValue = ""
        kmkdata.Columns.Add("ACK", Type.GetType("System.String")).DefaultValue = ""
        kmkdata.Columns.Add("LSIPREF", Type.GetType("System.String")).DefaultValue = ""
        kmkdata.Columns.Add("LFREF", Type.GetType("System.String")).DefaultValue = ""

    End Sub

    ''' <summary>
    ''' Loads the logged-in user's YETKI string into kullaniciyetki. Apostrophes in the name are
    ''' doubled so it stays a single SQL string literal. If several rows match, the last one read
    ''' wins. If none match, kullaniciyetki keeps its previous value.
    ''' </summary>
    Sub kulyetkiyukle()
        rcmd.Connection = rcon
        rcmd.CommandText = "SELECT * FROM DEPOUSER WHERE KUL='" + Replace(girisyapankullanici, "'", "''") + "'"
        rs = rcmd.ExecuteReader
        While rs.Read
            kullaniciyetki = rs.Item("YETKI").ToString
        End While
        rs.Close()
    End Sub
    ''' <summary>
    ''' Fills both unit editors from the company-prefixed UNITSETL table. Each item shows CODE and
    ''' stores LOGICALREF, so bound cells hold the reference but display the code. Both lists are
    ''' cleared first, so a reload does not duplicate entries.
    ''' </summary>
    Sub birimyukle()
        RepositoryItemImageComboBox1.Items.Clear()
        RepositoryItemImageComboBox6.Items.Clear()
        cmd.Connection = con
        cmd.CommandText = "SELECT * FROM " + sorgufirmalı + "_UNITSETL"
        rs = cmd.ExecuteReader
        While rs.Read
            RepositoryItemImageComboBox1.Items.Add(New DevExpress.XtraEditors.Controls.ImageComboBoxItem(rs.Item("CODE").ToString, rs.Item("LOGICALREF").ToString))
            RepositoryItemImageComboBox6.Items.Add(New DevExpress.XtraEditors.Controls.ImageComboBoxItem(rs.Item("CODE").ToString, rs.Item("LOGICALREF").ToString))
        End While

        rs.Close()


    End Sub
    Private Sub user_menu_ItemClick(sender As Object, e As ItemClickEventArgs) Handles user_menu.ItemClick
        kulyetkiyukle()
        ' Permissions are re-read on every click, so a change in DEPOUSER applies without a
        ' restart. The token is matched with its underscores: "_1_4_" grants it, while "_14_" does
        ' not. InStr returns 0 when the token is absent, hence the < 1 test.
        If InStr(kullaniciyetki, "_4_") < 1 Then
            DevExpress.XtraEditors.XtraMessageBox.Show("Kullanıcı Parametre Değiştirme Yetkisi Yok.", "Hata", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        parametreler.ShowDialog()
        parametreler.Dispose()
    End Sub
    Private Sub sql_menu_ItemClick(sender As Object, e As ItemClickEventArgs) Handles sql_menu.ItemClick
        kulyetkiyukle()
        ' Same re-read and token rule as the parameters menu, checking for "_5_".
        If InStr(kullaniciyetki, "_5_") < 1 Then
            DevExpress.XtraEditors.XtraMessageBox.Show("Kullanıcı Bağlantı Ayarlarını Değiştirme Yetkisi Yok.", "Hata", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        ' The flag is set before the dialog is shown. RstConServisControlClose runs after the
        ' dialog closes, whatever its result.
        sqlayardegistir = 1
        sqlbaglantiform.ShowDialog()
        sqlbaglantiform.Dispose()

        RstConServisControlClose()
    End Sub

    Private Sub tema_menu_ItemClick(sender As Object, e As ItemClickEventArgs) Handles tema_menu.ItemClick
        temalar.ShowDialog()
        temalar.Dispose()
    End Sub
    Private Sub malkabultasarimmenu_ItemClick(sender As Object, e As ItemClickEventArgs) Handles malkabultasarimmenu.ItemClick
        ' yazdiractipi is set to "edit" before the design list opens.
        yazdiractipi = "edit"
        tasarimlisteform.ShowDialog()
        tasarimlisteform.Dispose()
    End Sub

    ''' <summary>
    ''' Adds every DEPOUSER name to tatext. Items are appended without clearing first, and Load
    ''' makes the single call.
    ''' </summary>
    Sub teslimalanyukle()
        rcmd.Connection = rcon
        rcmd.CommandText = "SELECT * FROM DEPOUSER"
        rs = rcmd.ExecuteReader
        While rs.Read
            tatext.Properties.Items.Add(rs.Item("KUL"))
        End While

        rs.Close()
    End Sub


    Private Sub bartex_KeyDown(sender As Object, e As KeyEventArgs) Handles bartex.KeyDown
        ' Enter in bartex calls stokekle with 1; the material picker path below passes 2.
        If e.KeyCode = Keys.Enter Then
            stokekle(1)
        End If
    End Sub
    Private Sub SimpleButton2_Click(sender As Object, e As EventArgs) Handles SimpleButton2.Click
        malzemeform.ShowDialog()
        malzemeform.Dispose()
        ' An empty malzemesecimref after the picker closes stops here, without calling stokekle.
        If malzemesecimref = "" Then
            Exit Sub
        End If
        stokekle(2)
    End Sub

    Private Sub crkod_KeyDown(sender As Object, e As KeyEventArgs) Handles crkod.KeyDown
        ' F10 opens the customer picker. The current code, title and reference stay unless
        ' carikodu is non-empty afterwards.
        If e.KeyCode = Keys.F10 Then
            cariform.ShowDialog()
            cariform.Dispose()
            If carikodu <> "" Then
                crkod.Text = carikodu
                unvan.Text = cariunvani
                crkod.Tag = carirefi
            End If
        End If
    End Sub

    Private Sub crkod_ButtonClick(sender As Object, e As Controls.ButtonPressedEventArgs) Handles crkod.ButtonClick
        ' Button index 1 only clears the code, title and reference. Any other button clears them
        ' first and then opens the picker. So if carikodu comes back empty, the fields stay empty,
        ' unlike the F10 path, which keeps them.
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
            If carikodu <> "" Then
                crkod.Text = carikodu
                unvan.Text = cariunvani
                ' The Tag holds the customer reference.
                crkod.Tag = carirefi
            End If
        End If
    End Sub

    Private Sub unvan_KeyDown(sender As Object, e As KeyEventArgs) Handles unvan.KeyDown
        If e.KeyCode = Keys.F10 Then
            cariform.ShowDialog()
            cariform.Dispose()
            If carikodu <> "" Then
                crkod.Text = carikodu
                unvan.Text = cariunvani
                crkod.Tag = carirefi
            End If
        End If
    End Sub

    Private Sub unvan_ButtonClick(sender As Object, e As Controls.ButtonPressedEventArgs) Handles unvan.ButtonClick
        ' Same as crkod_ButtonClick, except the picker button does not clear the fields first.
        ' They keep their old values when carikodu comes back empty.
        If e.Button.Index = 1 Then
            crkod.Text = ""
            unvan.Text = ""
            crkod.Tag = ""
        Else
            cariform.ShowDialog()
            cariform.Dispose()
            If carikodu <> "" Then
                crkod.Text = carikodu
                unvan.Text = cariunvani
                crkod.Tag = carirefi
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fills the exit and entry workplace lists with the company's L_CAPIDIV rows that AYETKI
    ''' allows. It then preselects each list from the user's stored default and loads the matching
    ''' warehouse lists.
    ''' </summary>
    Sub isyeriyukleme()


        cikisisyr.Properties.Items.Clear()
        girisisyr.Properties.Items.Clear()
        Dim snumara As Double = 0
        Dim yetkiler As String = ""
        Dim cisamb As String = ""
        Dim gisamb As String = ""
        rcmd.Connection = rcon
        rcmd.CommandText = "SELECT * FROM DEPOUSER WHERE KUL='" + Replace(girisyapankullanici, "'", "''") + "'"
        rs = rcmd.ExecuteReader
        While rs.Read
            yetkiler = rs.Item("AYETKI").ToString
            cisamb = rs.Item("CISAMB").ToString
            gisamb = rs.Item("GISAMB").ToString
        End While
        rs.Close()
        'CAPIDIV  -- iş yerleri
        '-1_1_-2_
        '-1_2
        cmd.Connection = con
        ' Ordering by LOGICALREF fixes the item order that the preselection loops below index
        ' into.
        cmd.CommandText = "Select * FROM L_CAPIDIV Where FIRMNR='" & Replace(Rstfirma, "'", "''") & "' ORDER BY LOGICALREF ASC"
        rs = cmd.ExecuteReader
        While rs.Read
            snumara = rs.Item("NR")

            ' A workplace is allowed when AYETKI contains "-NR_": for NR 1 the token is "-1_".
            ' Items read like "001, Name", with the number padded to three digits.
            If InStr(yetkiler, "-" & snumara & "_") > 0 Then
                cikisisyr.Properties.Items.Add(snumara.ToString("000") & ", " & rs.Item("NAME"))
                girisisyr.Properties.Items.Add(snumara.ToString("000") & ", " & rs.Item("NAME"))
            End If

        End While
        rs.Close()
        '----------
        Dim cikisisyrson As Integer = cikisisyr.Properties.Items.Count - 1
        For i = 0 To cikisisyrson
            If InStr(cisamb, cikisisyr.Properties.Items(i) & "_") > 0 Then
                cikisisyr.SelectedIndex = i
            End If
        Next
        ' The warehouse list is loaded only after the workplace is selected, because
        ' cikisambar_yukleme reads the workplace number from cikisisyr.Text.
        cikisambar_yukleme()
        Dim girisisyrson As Integer = girisisyr.Properties.Items.Count - 1
        For j = 0 To girisisyrson
            ' Same matching rule as the exit side, against GISAMB.
            If InStr(gisamb, girisisyr.Properties.Items(j) & "_") > 0 Then
                girisisyr.SelectedIndex = j
            End If
        Next

        ' Runs after the entry workplace selection, mirroring the exit side.
        girisambar_yukleme()

    End Sub
    ''' <summary>
    ''' Reloads the exit warehouses each time the workplace dropdown closes, so the list follows the
    ''' chosen workplace.
    ''' </summary>
    Private Sub cikisisyr_Closed(sender As Object, e As Controls.ClosedEventArgs) Handles cikisisyr.Closed
        cikisambar_yukleme()
    End Sub
    ''' <summary>
    ''' Rebuilds the exit warehouse list for the workplace shown in cikisisyr and preselects the
    ''' user's stored default.
    ''' </summary>
    Sub cikisambar_yukleme()

        cikisambar.Properties.Items.Clear()
        Dim yetkiler As String = ""
        Dim cisamb As String = ""
        Dim gisamb As String = ""
        Dim isyerino As Integer
        Dim ambarno As Integer
        Try
            ' Takes the part before the comma, so "001, Name" gives "001", which converts to 1.
            ' Empty text leaves an empty string, whose conversion throws, so isyerino becomes -1.
            isyerino = Split(cikisisyr.Text, ",")(0)
        Catch
            isyerino = -1
        End Try
        'ŞUBEYİ AL

        rcmd.Connection = rcon
        ' DEPOUSER is read again here, so the list reflects the permissions at the moment the
        ' dropdown closes.
        rcmd.CommandText = "SELECT * FROM DEPOUSER WHERE KUL='" + Replace(girisyapankullanici, "'", "''") + "'"
        rs = rcmd.ExecuteReader
        While rs.Read
            yetkiler = rs.Item("AYETKI").ToString
            cisamb = rs.Item("CISAMB").ToString
            gisamb = rs.Item("GISAMB").ToString
        End While
        rs.Close()
        ambarno = 0
        cmd.Connection = con
        cmd.CommandText = "Select * FROM L_CAPIWHOUSE Where FIRMNR='" & firmasec & "' AND DIVISNR='" & isyerino & "' ORDER BY LOGICALREF ASC"
        rs = cmd.ExecuteReader
        While rs.Read
            ambarno = rs.Item("NR")

            ' A warehouse needs the combined token "-workplace_warehouse-": workplace 1 with
            ' warehouse 2 requires "-1_2-" in AYETKI. isyerino is the unpadded integer, so the
            ' display padding does not enter the token.
            If InStr(yetkiler, "-" & isyerino & "_" & ambarno & "-") > 0 Then
                cikisambar.Properties.Items.Add(ambarno.ToString("000") & ", " & rs.Item("NAME"))
            End If

        End While

        rs.Close()


        ' The first allowed warehouse is the fallback when no stored default matches below.
        cikisambar.SelectedIndex = 0

        Dim cikisambarson As Integer = cikisambar.Properties.Items.Count - 1
        For i = 0 To cikisambarson
            ' Here the underscore comes before the item text. So CISAMB "001, Name_002, Store"
            ' selects workplace "001, Name" in isyeriyukleme and warehouse "002, Store" here. The
            ' last match wins.
            If InStr(cisamb, "_" & cikisambar.Properties.Items(i)) > 0 Then
                cikisambar.SelectedIndex = i
            End If
        Next

    End Sub
    ''' <summary>
    ''' Reloads the entry warehouses when the entry workplace dropdown closes, mirroring the exit
    ''' side.
    ''' </summary>
    Private Sub girisisyr_Closed(sender As Object, e As Controls.ClosedEventArgs) Handles girisisyr.Closed
        girisambar_yukleme()
    End Sub

End Class
