' A report layout designer form that opens one stored or blank report design, lets the user edit
' it, and saves it to the REPORTDESIGN table or to a layout file. On load it hides a set of
' designer commands and then calls raporac, which picks what to open from the shared values
' yazdirraporidedit and yazdirreptypeedit. The ribbon buttons save to the table, save under a new
' name, export to a file, import from a file, or close the form. yazdirraporidedit serves as the
' open design's row ID: empty means the design is not yet stored, and raporkaydet fills it after
' an insert. The REPNAME and REPTYPE fields carry the design's name and type from loading to
' saving, and database access goes through the shared rcmd, rcon and rrs.
Imports System.IO
Imports DevExpress.XtraReports.UserDesigner
Imports DevExpress.XtraBars.Docking2010
Imports DevExpress.XtraReports.UI

Partial Public Class raporeditform
    Inherits DevExpress.XtraEditors.XtraForm

    Friend WithEvents RibbonPage1 As DevExpress.XtraReports.UserDesigner.XRDesignRibbonPage
    Friend WithEvents XrDesignRibbonPageGroup1 As DevExpress.XtraReports.UserDesigner.XRDesignRibbonPageGroup
    Friend WithEvents XrDesignRibbonPageGroup2 As DevExpress.XtraReports.UserDesigner.XRDesignRibbonPageGroup
    Friend WithEvents XrDesignRibbonPageGroup3 As DevExpress.XtraReports.UserDesigner.XRDesignRibbonPageGroup
    Friend WithEvents XrDesignRibbonPageGroup4 As DevExpress.XtraReports.UserDesigner.XRDesignRibbonPageGroup
    Friend WithEvents XrDesignRibbonPageGroup5 As DevExpress.XtraReports.UserDesigner.XRDesignRibbonPageGroup
    Friend WithEvents XrDesignRibbonPageGroup6 As DevExpress.XtraReports.UserDesigner.XRDesignRibbonPageGroup
    Friend WithEvents XrDesignRibbonPageGroup7 As DevExpress.XtraReports.UserDesigner.XRDesignRibbonPageGroup
    Friend WithEvents XrDesignRibbonPageGroup8 As DevExpress.XtraReports.UserDesigner.XRDesignRibbonPageGroup
    Friend WithEvents RibbonPage4 As DevExpress.XtraPrinting.Preview.PrintPreviewRibbonPage
    Friend WithEvents PrintPreviewRibbonPageGroup1 As DevExpress.XtraPrinting.Preview.PrintPreviewRibbonPageGroup
    Friend WithEvents PrintPreviewRibbonPageGroup2 As DevExpress.XtraPrinting.Preview.PrintPreviewRibbonPageGroup
    Friend WithEvents PrintPreviewRibbonPageGroup3 As DevExpress.XtraPrinting.Preview.PrintPreviewRibbonPageGroup
    Friend WithEvents PrintPreviewRibbonPageGroup4 As DevExpress.XtraPrinting.Preview.PrintPreviewRibbonPageGroup
    Friend WithEvents PrintPreviewRibbonPageGroup5 As DevExpress.XtraPrinting.Preview.PrintPreviewRibbonPageGroup
    Friend WithEvents PrintPreviewRibbonPageGroup6 As DevExpress.XtraPrinting.Preview.PrintPreviewRibbonPageGroup
    Friend WithEvents PrintPreviewRibbonPageGroup7 As DevExpress.XtraPrinting.Preview.PrintPreviewRibbonPageGroup
    Friend WithEvents PrintPreviewRibbonPageGroup8 As DevExpress.XtraPrinting.Preview.PrintPreviewRibbonPageGroup
    Friend WithEvents RibbonPage3 As DevExpress.XtraReports.UserDesigner.XRHtmlRibbonPage
    Friend WithEvents XrDesignRibbonPageGroup9 As DevExpress.XtraReports.UserDesigner.XRDesignRibbonPageGroup
    Friend WithEvents RibbonStatusBar1 As DevExpress.XtraBars.Ribbon.RibbonStatusBar
    Friend WithEvents XrDesignDockManager1 As DevExpress.XtraReports.UserDesigner.XRDesignDockManager
    Friend WithEvents panelContainer4 As DevExpress.XtraBars.Docking.DockPanel
    Friend WithEvents ErrorListDockPanel1 As DevExpress.XtraReports.UserDesigner.ErrorListDockPanel
    Friend WithEvents ErrorListDockPanel1_Container As DevExpress.XtraReports.UserDesigner.DesignControlContainer
    Friend WithEvents GroupAndSortDockPanel1 As DevExpress.XtraReports.UserDesigner.GroupAndSortDockPanel
    Friend WithEvents GroupAndSortDockPanel1_Container As DevExpress.XtraReports.UserDesigner.DesignControlContainer
    Friend WithEvents ToolBoxDockPanel1 As DevExpress.XtraReports.UserDesigner.ToolBoxDockPanel
    Friend WithEvents ToolBoxDockPanel1_Container As DevExpress.XtraReports.UserDesigner.DesignControlContainer
    Friend WithEvents panelContainer1 As DevExpress.XtraBars.Docking.DockPanel
    Friend WithEvents panelContainer2 As DevExpress.XtraBars.Docking.DockPanel
    Friend WithEvents FieldListDockPanel1 As DevExpress.XtraReports.UserDesigner.FieldListDockPanel
    Friend WithEvents FieldListDockPanel1_Container As DevExpress.XtraReports.UserDesigner.DesignControlContainer
    Friend WithEvents ReportExplorerDockPanel1 As DevExpress.XtraReports.UserDesigner.ReportExplorerDockPanel
    Friend WithEvents ReportExplorerDockPanel1_Container As DevExpress.XtraReports.UserDesigner.DesignControlContainer
    Friend WithEvents panelContainer3 As DevExpress.XtraBars.Docking.DockPanel
    Friend WithEvents ReportGalleryDockPanel1 As DevExpress.XtraReports.UserDesigner.ReportGalleryDockPanel
    Friend WithEvents ReportGalleryDockPanel1_Container As DevExpress.XtraReports.UserDesigner.DesignControlContainer
    Friend WithEvents PropertyGridDockPanel1 As DevExpress.XtraReports.UserDesigner.PropertyGridDockPanel
    Friend WithEvents PropertyGridDockPanel1_Container As DevExpress.XtraReports.UserDesigner.DesignControlContainer
    Friend WithEvents BarButtonItem2 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem3 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem4 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem5 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem6 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    ''' <summary>
    ''' Name of the open design. It stays empty for a new template until raporkaydet asks for one,
    ''' and it is also the tab title, the default export file name and the save-as default.
    ''' </summary>
    Dim REPNAME As String = ""
    ''' <summary>
    ''' Type copied from yazdirreptypeedit for a new template or from the stored row. Only the
    ''' insert in raporkaydet writes it, so an update never changes the stored type.
    ''' </summary>
    Dim REPTYPE As String = ""

    Private Sub raporeditform_Closed(sender As System.Object, e As System.EventArgs)

    End Sub

    Private Sub raporeditform_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs)

    End Sub

    ''' <summary>
    ''' The commands are hidden before raporac runs, so the report opens in a designer whose command
    ''' set is already restricted.
    ''' </summary>
    Private Sub raporeditform_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Each integer is cast to ReportCommand, so the hidden commands follow the numbering of
        ' that enumeration. CommandVisibility.None removes each one from the designer's menus and
        ' ribbon.
        ReportDesigner1.SetCommandVisibility(CType(1, ReportCommand), CommandVisibility.None)
        ReportDesigner1.SetCommandVisibility(CType(2, ReportCommand), CommandVisibility.None)
        ReportDesigner1.SetCommandVisibility(CType(3, ReportCommand), CommandVisibility.None)
        ReportDesigner1.SetCommandVisibility(CType(25, ReportCommand), CommandVisibility.None)
        ReportDesigner1.SetCommandVisibility(CType(22, ReportCommand), CommandVisibility.None)
        ReportDesigner1.SetCommandVisibility(CType(21, ReportCommand), CommandVisibility.None)
        ReportDesigner1.SetCommandVisibility(CType(6, ReportCommand), CommandVisibility.None)
        ReportDesigner1.SetCommandVisibility(CType(4, ReportCommand), CommandVisibility.None)
        ReportDesigner1.SetCommandVisibility(CType(5, ReportCommand), CommandVisibility.None)
        ReportDesigner1.SetCommandVisibility(CType(38, ReportCommand), CommandVisibility.None)
        ReportDesigner1.SetCommandVisibility(CType(7, ReportCommand), CommandVisibility.None)

        raporac()

    End Sub
    ''' <summary>
    ''' Opens a blank template when yazdirraporidedit is empty, picked by yazdirreptypeedit ("1" or
    ''' "2"), or otherwise the stored design with that ID (an empty design when no row has that
    ''' ID). With an empty ID and any other type, no report is opened.
    ''' </summary>
    Public Sub raporac()
        ' Receives the REPDATA bytes of the stored row and stays Nothing when no row is read.
        Dim tasarimverisi As Byte()
        tasarimverisi = Nothing

        ' Each design opened here, whether a blank template or a stored one, starts as a fresh
        ' XtraReport given a new Rapordata instance as its DataSource before any layout loads.
        Dim xtrep As XtraReport = New XtraReport
        xtrep.DataSource = New Rapordata

        If yazdirraporidedit = "" Then
            If yazdirreptypeedit = "1" Then
                REPTYPE = yazdirreptypeedit
                ' The template is a resource string, so it is encoded as UTF-8 into a MemoryStream
                ' because LoadLayout reads from a stream. The blank-template branches differ only
                ' in which resource they load.
                Dim str1 As New MemoryStream(System.Text.Encoding.UTF8.GetBytes(My.Resources.etiketBosdata))
                xtrep.LoadLayout(str1)
                xtrep.DisplayName = "Yeni Tasarım"
                ReportDesigner1.OpenReport(xtrep)

            End If
            If yazdirreptypeedit = "2" Then
                REPTYPE = yazdirreptypeedit
                Dim str1 As New MemoryStream(System.Text.Encoding.UTF8.GetBytes(My.Resources.malkabulbosdata))
                xtrep.LoadLayout(str1)
                xtrep.DisplayName = "Yeni Tasarım"
                ReportDesigner1.OpenReport(xtrep)
            End If
        End If


        ' yazdirraporidedit is passed as a parameter, and the loop keeps the values of the last
        ' row it reads. If nothing matches, REPNAME and REPTYPE keep the values they had before
        ' the call.
        If yazdirraporidedit <> "" Then
            rcmd.Parameters.Clear()
            rcmd.Connection = rcon
            rcmd.CommandText = "SELECT * FROM REPORTDESIGN WHERE ID=@ID"
            rcmd.Parameters.AddWithValue("@ID", yazdirraporidedit)
            rrs = rcmd.ExecuteReader
            Do While rrs.Read
                REPNAME = rrs("REPNAME").ToString
                REPTYPE = rrs("REPTYPE").ToString
                tasarimverisi = rrs("REPDATA")
            Loop
            rrs.Close()
            ' If no row matched (e.g. the design was deleted), tasarimverisi is still Nothing and no layout
            ' is loaded, so an empty design opens.
            If tasarimverisi IsNot Nothing Then
                Dim str1 As New MemoryStream(tasarimverisi)
                xtrep.LoadLayout(str1)
            End If
            xtrep.DisplayName = REPNAME
            ReportDesigner1.OpenReport(xtrep)
        End If


        ' When a branch above opened a report, closing its tab is turned off, so the single design
        ' stays open in the designer. With no report opened there is no active document.
        If CType(ReportDesigner1.XtraTabbedMdiManager, DocumentManager).View.ActiveDocument IsNot Nothing Then CType(ReportDesigner1.XtraTabbedMdiManager, DocumentManager).View.ActiveDocument.Properties.AllowClose = DevExpress.Utils.DefaultBoolean.False

    End Sub


    ''' <summary>
    ''' The panel's ReportState is set to None before raporkaydet writes the layout, so the designer
    ''' no longer treats the open report as changed.
    ''' </summary>
    Private Sub BarButtonItem2_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem2.ItemClick
        Me.ReportDesigner1.ActiveDesignPanel.ReportState = DevExpress.XtraReports.UserDesigner.ReportState.None
        raporkaydet()

    End Sub

    ''' <summary>
    ''' Saves the open design. A new one (empty yazdirraporidedit) is inserted under REPNAME, asked
    ''' for when empty, and its new ID is kept so later saves update it; an opened one is updated.
    ''' </summary>
    Public Sub raporkaydet()
        ' The layout is serialized into memory first, and its bytes become the REPDATA parameter
        ' in both the insert and the update branch.
        Dim ms As New MemoryStream
        ReportDesigner1.ActiveDesignPanel.Report.SaveLayout(ms)
        rcmd.Connection = rcon
        rcmd.Parameters.Clear()
        If yazdirraporidedit = "" Then
            ' InputBox returns an empty string when the user cancels, so the second check exits
            ' before any SQL runs and nothing is stored.
            If REPNAME = "" Then REPNAME = InputBox("Tasarım Adı", "Kaydet")
            If REPNAME = "" Then Exit Sub
            ' The insert and SCOPE_IDENTITY run as one batch, so the reader returns the identity
            ' created by this insert. For example, a new row with ID 42 sets yazdirraporidedit to
            ' "42", and the next save takes the update branch for that row.
            rcmd.CommandText = "INSERT INTO REPORTDESIGN (REPNAME,REPTYPE,REPDATA) VALUES(@REPNAME,@REPTYPE,@REPDATA); SELECT SCOPE_IDENTITY() AS SCOPE_ID_COLUMN"
            rcmd.Parameters.AddWithValue("@REPNAME", REPNAME)
            rcmd.Parameters.AddWithValue("@REPTYPE", REPTYPE)
            rcmd.Parameters.AddWithValue("@REPDATA", ms.ToArray)
            rrs = rcmd.ExecuteReader
            Do While rrs.Read
                yazdirraporidedit = rrs("SCOPE_ID_COLUMN").ToString
            Loop
            rrs.Close()
        Else
            ' Only REPDATA changes here, so the stored REPNAME and REPTYPE keep their existing
            ' values.
            rcmd.CommandText = "UPDATE REPORTDESIGN SET REPDATA=@REPDATA WHERE ID=@ID"
            rcmd.Parameters.AddWithValue("@REPDATA", ms.ToArray)
            rcmd.Parameters.AddWithValue("@ID", yazdirraporidedit)
            rcmd.ExecuteNonQuery()
        End If
        ' Parameters are cleared again so the shared rcmd holds no parameters from this save when
        ' other code uses it next.
        rcmd.Parameters.Clear()
    End Sub

    Private Sub BarButtonItem3_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem3.ItemClick
        ' Save as: the design is inserted under the new name and stays open as that new design.
        Raporfarklikaydetadi = InputBox("Yeni Tasarım Adı", "Farklı Kaydet", REPNAME)
        ' An empty or cancelled name exits with REPNAME and yazdirraporidedit unchanged, so the
        ' design stays tied to its current row.
        If Raporfarklikaydetadi = "" Then Exit Sub
        REPNAME = Raporfarklikaydetadi
        ' Clearing the ID sends raporkaydet down the insert branch. Because REPNAME is already
        ' filled, it does not ask for a name again, and the row the design came from is left as it
        ' was.
        yazdirraporidedit = ""
        Me.ReportDesigner1.ActiveDesignPanel.ReportState = DevExpress.XtraReports.UserDesigner.ReportState.None
        raporkaydet()
    End Sub

    Private Sub BarButtonItem4_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem4.ItemClick
        ' The filter uses the "description|pattern" form that the file dialogs expect, allowing
        ' only .rtd files.
        Raporfiletip = "Rapor Tasarımı (*.rtd)|*.rtd"
        SaveFileDialog1.Filter = Raporfiletip
        ' Suggests the current design name as the file name; a new template that was never saved
        ' offers an empty name.
        SaveFileDialog1.FileName = REPNAME
        If SaveFileDialog1.ShowDialog <> DialogResult.OK Then Exit Sub
        rapordosyaadi = SaveFileDialog1.FileName
        rapordosyaadifilename = Path.GetFileName(rapordosyaadi)
        ' FileMode.Create overwrites any existing file of that name. Only the file is written; the
        ' database and yazdirraporidedit stay unchanged.
        Using dosya As New FileStream(rapordosyaadi, FileMode.Create)
            ReportDesigner1.ActiveDesignPanel.Report.SaveLayout(dosya)
        End Using
        DevExpress.XtraEditors.XtraMessageBox.Show("Tasarım " & rapordosyaadifilename & " Dosyasına Aktarıldı.", "Bilgi", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub BarButtonItem5_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem5.ItemClick
        ' Besides .rtd files, the second filter pair lets any file be picked, and LoadLayout then
        ' decides whether it can be read.
        Raporacfiletip = "Rapor Tasarımı (*.rtd)|*.rtd|Tüm Dosyalar (*.*)|*.*"
        OpenFileDialog1.Filter = Raporacfiletip
        If OpenFileDialog1.ShowDialog <> DialogResult.OK Then Exit Sub
        rapordosyaadi = OpenFileDialog1.FileName
        ' The imported layout replaces the open one; saving then writes it to this design.
        Dim xtrep As XtraReport = New XtraReport
        xtrep.DataSource = New Rapordata
        ' The Using block closes the file as soon as the layout is read, before the report is
        ' shown.
        Using dosya As New FileStream(rapordosyaadi, FileMode.Open)
            xtrep.LoadLayout(dosya)
        End Using
        ' The current display name is carried over, so the tab keeps its title and REPNAME is not
        ' changed by the import.
        xtrep.DisplayName = ReportDesigner1.ActiveDesignPanel.Report.DisplayName
        ' The report is opened in the active design panel instead of through ReportDesigner1, so
        ' it replaces the open design in the same tab rather than adding a new document.
        ReportDesigner1.ActiveDesignPanel.OpenReport(xtrep)
    End Sub

    ''' <summary>
    ''' Closing is left to the form, because raporac turned off closing for the design's own tab.
    ''' </summary>
    Private Sub BarButtonItem6_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem6.ItemClick
        Me.Close()
    End Sub


End Class
