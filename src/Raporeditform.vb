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

    Private Sub raporeditform_Closed(sender As System.Object, e As System.EventArgs)

    End Sub

    Private Sub raporeditform_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs)

    End Sub

    Private Sub raporeditform_Load(sender As System.Object, e As System.EventArgs)
        ' These commands are hidden before raporac opens a report, so the first design already
        ' appears without them.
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
    ''' "2"), or otherwise the stored design with that ID. With an empty ID and any other type, no
    ''' report is opened.
    ''' </summary>
    Public Sub raporac()
        Dim veriss As Byte()
        veriss = Nothing

        ' Both the blank and the stored paths load into this one report object, so the data source
        ' set here applies to both.
        Dim xtrep As XtraReport = New XtraReport
        xtrep.DataSource = New Rapordata

        If yazdirraporidedit = "" Then
            If yazdirreptypeedit = "1" Then
                ' REPTYPE keeps the chosen type for this design. The stored path sets it from the
                ' database row instead.
                REPTYPE = yazdirreptypeedit
                ' LoadLayout takes a stream, so the layout text from the resource is turned into
                ' UTF-8 bytes first.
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


        If yazdirraporidedit <> "" Then
            ' rcmd is shared, so parameters left from an earlier query would otherwise still be
            ' attached.
            rcmd.Parameters.Clear()
            rcmd.Connection = rcon
            rcmd.CommandText = "SELECT * FROM REPORTDESIGN WHERE ID=@ID"
            rcmd.Parameters.AddWithValue("@ID", yazdirraporidedit)
            rrs = rcmd.ExecuteReader
            ' If several rows match, the values from the last row read are kept.
            Do While rrs.Read
                REPNAME = rrs("REPNAME").ToString
                REPTYPE = rrs("REPTYPE").ToString
                veriss = rrs("REPDATA")
            Loop
            ' The reader is closed before the layout is loaded, so the shared command and
            ' connection are not held by it afterwards.
            rrs.Close()
            ' If no row matched, veriss is still Nothing, and New MemoryStream(Nothing) throws
            ' ArgumentNullException.
            Dim str1 As New MemoryStream(veriss)
            xtrep.LoadLayout(str1)
            ' The stored design's name becomes the tab caption, where a new design shows "Yeni
            ' Tasarım".
            xtrep.DisplayName = REPNAME
            ReportDesigner1.OpenReport(xtrep)
        End If


        ' This relies on one of the branches above having opened a report, so that an active
        ' document exists. Closing its tab is turned off, so the single design stays open in the
        ' designer.
        CType(ReportDesigner1.XtraTabbedMdiManager, DocumentManager).View.ActiveDocument.Properties.AllowClose = DevExpress.Utils.DefaultBoolean.False

    End Sub


    Private Sub BarButtonItem2_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem2.ItemClick
        Me.ReportDesigner1.ActiveDesignPanel.ReportState = CType(0, DevExpress.XtraReports.UserDesigner.ReportState)
        ' The panel's report state is set before raporkaydet runs.
        raporkaydet()

    End Sub


End Class
