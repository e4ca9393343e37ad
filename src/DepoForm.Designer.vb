Partial Class DepoForm
    Inherits DevExpress.XtraBars.TabForm

    Friend WithEvents stbartarih As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents stbarfirma As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents stbardonem As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents rstveritabani As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents vers As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents giriskullanici As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents objecttex As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar3 As DevExpress.XtraBars.Bar
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents BarStaticItem8 As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents BarStaticItem1 As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents BarStaticItem2 As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents BarStaticItem3 As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents BarStaticItem4 As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents BarStaticItem5 As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents BarStaticItem6 As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents BarStaticItem7 As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents BarStaticItem9 As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents BarStaticItem10 As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents BarStaticItem11 As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents unvan As DevExpress.XtraEditors.ButtonEdit
    Friend WithEvents LabelControl16 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents crkod As DevExpress.XtraEditors.ButtonEdit
    Friend WithEvents LabelControl17 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents tarih As DevExpress.XtraEditors.DateEdit
    Friend WithEvents LabelControl6 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents girisambar As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents girisisyr As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cikisambar As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents LabelControl34 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents cikisisyr As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents LabelControl5 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents LabelControl4 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents tatext As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents ack As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents bartex As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl7 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents SimpleButton1 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SimpleButton2 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SimpleButton3 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SimpleButton4 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents GridColumn1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn2 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn3 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn4 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn5 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn6 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents ımageCollection1 As DevExpress.Utils.ImageCollection
    Friend WithEvents GridColumn7 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn8 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn9 As DevExpress.XtraGrid.Columns.GridColumn
    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ımageCollection1 = New DevExpress.Utils.ImageCollection(Me.components)
        Me.ımageCollection2 = New DevExpress.Utils.ImageCollection(Me.components)
        Me.ımageCollection3 = New DevExpress.Utils.ImageCollection(Me.components)
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar3 = New DevExpress.XtraBars.Bar
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl
        Me.PopupMenu1 = New DevExpress.XtraBars.PopupMenu(Me.components)
        Me.PopupMenu2 = New DevExpress.XtraBars.PopupMenu(Me.components)
        Me.PopupMenu3 = New DevExpress.XtraBars.PopupMenu(Me.components)
        Me.PopupMenu4 = New DevExpress.XtraBars.PopupMenu(Me.components)
        Me.conservertimer = New System.Windows.Forms.Timer(Me.components)
        Me.FontDialog1 = New System.Windows.Forms.FontDialog
        Me.TabFormControl1 = New DevExpress.XtraBars.TabFormControl
        Me.TabFormPage1 = New DevExpress.XtraBars.TabFormPage
        Me.TabFormContentContainer1 = New DevExpress.XtraBars.TabFormContentContainer
        Me.TabFormPage2 = New DevExpress.XtraBars.TabFormPage
        Me.TabFormContentContainer2 = New DevExpress.XtraBars.TabFormContentContainer
        Me.TabFormPage3 = New DevExpress.XtraBars.TabFormPage
        Me.TabFormContentContainer3 = New DevExpress.XtraBars.TabFormContentContainer
        Me.TabFormPage4 = New DevExpress.XtraBars.TabFormPage
        Me.TabFormContentContainer4 = New DevExpress.XtraBars.TabFormContentContainer
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl
        Me.GridControl2 = New DevExpress.XtraGrid.GridControl
        Me.GridControl3 = New DevExpress.XtraGrid.GridControl
        Me.GridControl4 = New DevExpress.XtraGrid.GridControl
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView
        Me.GridView2 = New DevExpress.XtraGrid.Views.Grid.GridView
        Me.GridView3 = New DevExpress.XtraGrid.Views.Grid.GridView
        Me.GridView4 = New DevExpress.XtraGrid.Views.Grid.GridView
        Me.GridView5 = New DevExpress.XtraGrid.Views.Grid.GridView
        Me.GridView6 = New DevExpress.XtraGrid.Views.Grid.GridView
        Me.GridColumn1 = New DevExpress.XtraGrid.Columns.GridColumn
        Me.GridColumn2 = New DevExpress.XtraGrid.Columns.GridColumn
        Me.GridColumn3 = New DevExpress.XtraGrid.Columns.GridColumn
        Me.GridColumn4 = New DevExpress.XtraGrid.Columns.GridColumn
        Me.GridColumn5 = New DevExpress.XtraGrid.Columns.GridColumn
        Me.GridColumn6 = New DevExpress.XtraGrid.Columns.GridColumn
        Me.GridColumn7 = New DevExpress.XtraGrid.Columns.GridColumn
        Me.GridColumn8 = New DevExpress.XtraGrid.Columns.GridColumn
        Me.GridColumn9 = New DevExpress.XtraGrid.Columns.GridColumn
        Me.GridColumn10 = New DevExpress.XtraGrid.Columns.GridColumn
        Me.GridColumn11 = New DevExpress.XtraGrid.Columns.GridColumn
        Me.GridColumn12 = New DevExpress.XtraGrid.Columns.GridColumn
        Me.GridColumn13 = New DevExpress.XtraGrid.Columns.GridColumn
        Me.GridColumn14 = New DevExpress.XtraGrid.Columns.GridColumn
        Me.GridColumn15 = New DevExpress.XtraGrid.Columns.GridColumn
        Me.GridColumn16 = New DevExpress.XtraGrid.Columns.GridColumn
        Me.GridColumn17 = New DevExpress.XtraGrid.Columns.GridColumn
        Me.GridColumn18 = New DevExpress.XtraGrid.Columns.GridColumn
        Me.GridColumn19 = New DevExpress.XtraGrid.Columns.GridColumn
        Me.GridColumn20 = New DevExpress.XtraGrid.Columns.GridColumn
        Me.GridColumn21 = New DevExpress.XtraGrid.Columns.GridColumn
        Me.GridColumn22 = New DevExpress.XtraGrid.Columns.GridColumn
        Me.GridColumn23 = New DevExpress.XtraGrid.Columns.GridColumn
        Me.GridColumn24 = New DevExpress.XtraGrid.Columns.GridColumn
        Me.GridColumn25 = New DevExpress.XtraGrid.Columns.GridColumn
        Me.GridColumn26 = New DevExpress.XtraGrid.Columns.GridColumn
        Me.GridColumn27 = New DevExpress.XtraGrid.Columns.GridColumn
        Me.GridColumn28 = New DevExpress.XtraGrid.Columns.GridColumn
        Me.GridColumn29 = New DevExpress.XtraGrid.Columns.GridColumn
        Me.GridColumn30 = New DevExpress.XtraGrid.Columns.GridColumn
        Me.GridColumn31 = New DevExpress.XtraGrid.Columns.GridColumn
        Me.GridColumn32 = New DevExpress.XtraGrid.Columns.GridColumn
        Me.GridColumn33 = New DevExpress.XtraGrid.Columns.GridColumn
        Me.GridColumn34 = New DevExpress.XtraGrid.Columns.GridColumn
        Me.GridColumn35 = New DevExpress.XtraGrid.Columns.GridColumn
        Me.GridColumn36 = New DevExpress.XtraGrid.Columns.GridColumn
        Me.GridColumn37 = New DevExpress.XtraGrid.Columns.GridColumn
        Me.GridColumn38 = New DevExpress.XtraGrid.Columns.GridColumn
        Me.GridColumn39 = New DevExpress.XtraGrid.Columns.GridColumn
        Me.GridColumn40 = New DevExpress.XtraGrid.Columns.GridColumn
        Me.GridColumn41 = New DevExpress.XtraGrid.Columns.GridColumn
        Me.GridColumn42 = New DevExpress.XtraGrid.Columns.GridColumn
        Me.GridColumn43 = New DevExpress.XtraGrid.Columns.GridColumn
        Me.GridColumn44 = New DevExpress.XtraGrid.Columns.GridColumn
        Me.GridColumn45 = New DevExpress.XtraGrid.Columns.GridColumn
        Me.GridColumn46 = New DevExpress.XtraGrid.Columns.GridColumn
        Me.GridColumn47 = New DevExpress.XtraGrid.Columns.GridColumn
        Me.GridColumn48 = New DevExpress.XtraGrid.Columns.GridColumn
        Me.GridColumn49 = New DevExpress.XtraGrid.Columns.GridColumn
        Me.GridColumn50 = New DevExpress.XtraGrid.Columns.GridColumn
        Me.GridColumn51 = New DevExpress.XtraGrid.Columns.GridColumn
        Me.GridColumn52 = New DevExpress.XtraGrid.Columns.GridColumn
        Me.GridColumn53 = New DevExpress.XtraGrid.Columns.GridColumn
        Me.GridColumn54 = New DevExpress.XtraGrid.Columns.GridColumn
        Me.GridColumn55 = New DevExpress.XtraGrid.Columns.GridColumn
        Me.GridColumn56 = New DevExpress.XtraGrid.Columns.GridColumn
        Me.GridColumn57 = New DevExpress.XtraGrid.Columns.GridColumn
        Me.GridColumn58 = New DevExpress.XtraGrid.Columns.GridColumn
        Me.GridColumn59 = New DevExpress.XtraGrid.Columns.GridColumn
        Me.GridColumn60 = New DevExpress.XtraGrid.Columns.GridColumn
        Me.GridColumn61 = New DevExpress.XtraGrid.Columns.GridColumn
        Me.GridColumn62 = New DevExpress.XtraGrid.Columns.GridColumn
        Me.GridColumn63 = New DevExpress.XtraGrid.Columns.GridColumn
        Me.GridColumn64 = New DevExpress.XtraGrid.Columns.GridColumn
        Me.GridColumn65 = New DevExpress.XtraGrid.Columns.GridColumn
        Me.GridColumn66 = New DevExpress.XtraGrid.Columns.GridColumn
        Me.GridColumn67 = New DevExpress.XtraGrid.Columns.GridColumn
        Me.GridColumn68 = New DevExpress.XtraGrid.Columns.GridColumn
        Me.GridColumn69 = New DevExpress.XtraGrid.Columns.GridColumn
        Me.GridColumn70 = New DevExpress.XtraGrid.Columns.GridColumn
        Me.GridColumn71 = New DevExpress.XtraGrid.Columns.GridColumn
        Me.GridColumn72 = New DevExpress.XtraGrid.Columns.GridColumn
        Me.GridColumn73 = New DevExpress.XtraGrid.Columns.GridColumn
        Me.GridColumn74 = New DevExpress.XtraGrid.Columns.GridColumn
        Me.GridColumn75 = New DevExpress.XtraGrid.Columns.GridColumn
        Me.GridColumn76 = New DevExpress.XtraGrid.Columns.GridColumn
        Me.GridColumn77 = New DevExpress.XtraGrid.Columns.GridColumn
        Me.GridColumn78 = New DevExpress.XtraGrid.Columns.GridColumn
        Me.RepositoryItemImageComboBox1 = New DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox
        Me.RepositoryItemImageComboBox2 = New DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox
        Me.RepositoryItemImageComboBox3 = New DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox
        Me.RepositoryItemImageComboBox4 = New DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox
        Me.RepositoryItemImageComboBox5 = New DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox
        Me.RepositoryItemImageComboBox6 = New DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox
        Me.RepositoryItemImageComboBox7 = New DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox
        Me.RepositoryItemImageComboBox8 = New DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox
        Me.RepositoryItemImageComboBox9 = New DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox
        Me.RepositoryItemImageComboBox10 = New DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox
        Me.RepositoryItemImageComboBox11 = New DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox
        Me.RepositoryItemImageComboBox12 = New DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox
        Me.RepositoryItemImageComboBox13 = New DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox
        Me.RepositoryItemTextEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
        Me.RepositoryItemTextEdit2 = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
        Me.RepositoryItemTextEdit3 = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.cikisisyr = New DevExpress.XtraEditors.ComboBoxEdit
        Me.cikisambar = New DevExpress.XtraEditors.ComboBoxEdit
        Me.girisisyr = New DevExpress.XtraEditors.ComboBoxEdit
        Me.girisambar = New DevExpress.XtraEditors.ComboBoxEdit
        Me.tatext = New DevExpress.XtraEditors.ComboBoxEdit
        Me.crkod = New DevExpress.XtraEditors.ButtonEdit
        Me.unvan = New DevExpress.XtraEditors.ButtonEdit
        Me.tarih = New DevExpress.XtraEditors.DateEdit
        Me.ack = New DevExpress.XtraEditors.TextEdit
        Me.bartex = New DevExpress.XtraEditors.TextEdit
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl
        Me.LabelControl4 = New DevExpress.XtraEditors.LabelControl
        Me.LabelControl5 = New DevExpress.XtraEditors.LabelControl
        Me.LabelControl6 = New DevExpress.XtraEditors.LabelControl
        Me.LabelControl7 = New DevExpress.XtraEditors.LabelControl
        Me.LabelControl16 = New DevExpress.XtraEditors.LabelControl
        Me.LabelControl17 = New DevExpress.XtraEditors.LabelControl
        Me.LabelControl34 = New DevExpress.XtraEditors.LabelControl
        Me.SimpleButton1 = New DevExpress.XtraEditors.SimpleButton
        Me.SimpleButton2 = New DevExpress.XtraEditors.SimpleButton
        Me.SimpleButton3 = New DevExpress.XtraEditors.SimpleButton
        Me.SimpleButton4 = New DevExpress.XtraEditors.SimpleButton
        Me.SimpleButton5 = New DevExpress.XtraEditors.SimpleButton
        Me.SimpleButton6 = New DevExpress.XtraEditors.SimpleButton
        Me.SimpleButton7 = New DevExpress.XtraEditors.SimpleButton
        Me.SimpleButton8 = New DevExpress.XtraEditors.SimpleButton
        Me.SimpleButton9 = New DevExpress.XtraEditors.SimpleButton
        Me.SimpleButton10 = New DevExpress.XtraEditors.SimpleButton
        Me.SimpleButton11 = New DevExpress.XtraEditors.SimpleButton
        Me.SimpleButton12 = New DevExpress.XtraEditors.SimpleButton
        Me.SimpleButton13 = New DevExpress.XtraEditors.SimpleButton
        Me.SimpleButton14 = New DevExpress.XtraEditors.SimpleButton
        Me.SimpleButton15 = New DevExpress.XtraEditors.SimpleButton
        Me.SimpleButton16 = New DevExpress.XtraEditors.SimpleButton
        Me.SimpleButton17 = New DevExpress.XtraEditors.SimpleButton
        Me.logofispanel = New DevExpress.XtraEditors.PanelControl
        Me.Label1 = New System.Windows.Forms.Label
        Me.stokmenu = New DevExpress.XtraBars.BarButtonItem
        Me.silmenu = New DevExpress.XtraBars.BarButtonItem
        Me.tumsilmenu = New DevExpress.XtraBars.BarButtonItem
        Me.BarButtonItem1 = New DevExpress.XtraBars.BarButtonItem
        Me.kaydetmenu = New DevExpress.XtraBars.BarButtonItem
        Me.yenilemenu = New DevExpress.XtraBars.BarButtonItem
        Me.BarButtonItem3 = New DevExpress.XtraBars.BarButtonItem
        Me.cikisonaymenu = New DevExpress.XtraBars.BarButtonItem
        Me.girisonaymenu = New DevExpress.XtraBars.BarButtonItem
        Me.fisislemenu = New DevExpress.XtraBars.BarButtonItem
        Me.fisgerialmenu = New DevExpress.XtraBars.BarButtonItem
        Me.onaylisteetiketyazdirmenu = New DevExpress.XtraBars.BarButtonItem
        Me.BarButtonItem5 = New DevExpress.XtraBars.BarButtonItem
        Me.malkabulyenimenu = New DevExpress.XtraBars.BarButtonItem
        Me.malkabuldegistirmenu = New DevExpress.XtraBars.BarButtonItem
        Me.malkabulincelemenu = New DevExpress.XtraBars.BarButtonItem
        Me.malkabulsilmenu = New DevExpress.XtraBars.BarButtonItem
        Me.malkabulonaymenu = New DevExpress.XtraBars.BarButtonItem
        Me.malkabulfisgerialmenu = New DevExpress.XtraBars.BarButtonItem
        Me.malkabulfisetiketyaz = New DevExpress.XtraBars.BarButtonItem
        Me.kalitekontrolmenu = New DevExpress.XtraBars.BarButtonItem
        Me.user_menu = New DevExpress.XtraBars.BarButtonItem
        Me.sql_menu = New DevExpress.XtraBars.BarButtonItem
        Me.tema_menu = New DevExpress.XtraBars.BarButtonItem
        Me.kapat_menu = New DevExpress.XtraBars.BarButtonItem
        Me.etikettasarimmenu = New DevExpress.XtraBars.BarButtonItem
        Me.malkabultasarimmenu = New DevExpress.XtraBars.BarButtonItem
        Me.BarButtonItem7 = New DevExpress.XtraBars.BarButtonItem
        Me.BarButtonItem2 = New DevExpress.XtraBars.BarButtonItem
        Me.BarButtonItem4 = New DevExpress.XtraBars.BarButtonItem
        Me.BarButtonItem6 = New DevExpress.XtraBars.BarButtonItem
        Me.BarButtonItem8 = New DevExpress.XtraBars.BarButtonItem
        Me.malkabulfisformyaz = New DevExpress.XtraBars.BarButtonItem
        Me.BarSubItem1 = New DevExpress.XtraBars.BarSubItem
        Me.BarSubItem2 = New DevExpress.XtraBars.BarSubItem
        Me.BarStaticItem1 = New DevExpress.XtraBars.BarStaticItem
        Me.BarStaticItem2 = New DevExpress.XtraBars.BarStaticItem
        Me.BarStaticItem3 = New DevExpress.XtraBars.BarStaticItem
        Me.BarStaticItem4 = New DevExpress.XtraBars.BarStaticItem
        Me.BarStaticItem5 = New DevExpress.XtraBars.BarStaticItem
        Me.BarStaticItem6 = New DevExpress.XtraBars.BarStaticItem
        Me.BarStaticItem7 = New DevExpress.XtraBars.BarStaticItem
        Me.BarStaticItem8 = New DevExpress.XtraBars.BarStaticItem
        Me.BarStaticItem9 = New DevExpress.XtraBars.BarStaticItem
        Me.BarStaticItem10 = New DevExpress.XtraBars.BarStaticItem
        Me.BarStaticItem11 = New DevExpress.XtraBars.BarStaticItem
        Me.stbartarih = New DevExpress.XtraBars.BarStaticItem
        Me.stbarfirma = New DevExpress.XtraBars.BarStaticItem
        Me.stbardonem = New DevExpress.XtraBars.BarStaticItem
        Me.rstveritabani = New DevExpress.XtraBars.BarStaticItem
        Me.vers = New DevExpress.XtraBars.BarStaticItem
        Me.giriskullanici = New DevExpress.XtraBars.BarStaticItem
        Me.objecttex = New DevExpress.XtraBars.BarStaticItem
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControl3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControl4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PopupMenu1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PopupMenu2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PopupMenu3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PopupMenu4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ımageCollection1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ımageCollection2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ımageCollection3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabFormContentContainer1.SuspendLayout()
        Me.TabFormContentContainer2.SuspendLayout()
        Me.TabFormContentContainer3.SuspendLayout()
        Me.TabFormContentContainer4.SuspendLayout()
        Me.SuspendLayout()
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar3})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.stokmenu, Me.silmenu, Me.tumsilmenu, Me.BarButtonItem1, Me.kaydetmenu, Me.yenilemenu, Me.BarButtonItem3, Me.cikisonaymenu, Me.girisonaymenu, Me.fisislemenu, Me.fisgerialmenu, Me.onaylisteetiketyazdirmenu, Me.BarButtonItem5, Me.malkabulyenimenu, Me.malkabuldegistirmenu, Me.malkabulincelemenu, Me.malkabulsilmenu, Me.malkabulonaymenu, Me.malkabulfisgerialmenu, Me.malkabulfisetiketyaz, Me.kalitekontrolmenu, Me.user_menu, Me.sql_menu, Me.tema_menu, Me.kapat_menu, Me.etikettasarimmenu, Me.malkabultasarimmenu, Me.BarButtonItem7, Me.BarButtonItem2, Me.BarButtonItem4, Me.BarButtonItem6, Me.BarButtonItem8, Me.malkabulfisformyaz, Me.BarSubItem1, Me.BarSubItem2, Me.BarStaticItem1, Me.BarStaticItem2, Me.BarStaticItem3, Me.BarStaticItem4, Me.BarStaticItem5, Me.BarStaticItem6, Me.BarStaticItem7, Me.BarStaticItem8, Me.BarStaticItem9, Me.BarStaticItem10, Me.BarStaticItem11, Me.stbartarih, Me.stbarfirma, Me.stbardonem, Me.rstveritabani, Me.vers, Me.giriskullanici, Me.objecttex})
        Me.BarManager1.MaxItemId = 53
        Me.BarManager1.StatusBar = Me.Bar3
        '
        'Bar3
        '
        Me.Bar3.BarName = "Durum Çubuğu"
        Me.Bar3.DockCol = 0
        Me.Bar3.DockRow = 0
        Me.Bar3.DockStyle = DevExpress.XtraBars.BarDockStyle.Bottom
        Me.Bar3.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BarStaticItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.BarStaticItem8), New DevExpress.XtraBars.LinkPersistInfo(Me.BarStaticItem2), New DevExpress.XtraBars.LinkPersistInfo(Me.BarStaticItem9), New DevExpress.XtraBars.LinkPersistInfo(Me.BarStaticItem3), New DevExpress.XtraBars.LinkPersistInfo(Me.BarStaticItem10), New DevExpress.XtraBars.LinkPersistInfo(Me.BarStaticItem11)})
        Me.Bar3.OptionsBar.UseWholeRow = True
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.stokmenu.Caption = "Stok Kartları"
        Me.stokmenu.Id = 0
        Me.stokmenu.Name = "stokmenu"
        Me.silmenu.Caption = "Satır Sil"
        Me.silmenu.Id = 1
        Me.silmenu.Name = "silmenu"
        Me.tumsilmenu.Caption = "Tüm Satırları Sil"
        Me.tumsilmenu.Id = 2
        Me.tumsilmenu.Name = "tumsilmenu"
        Me.BarButtonItem1.Caption = "Seri/Lot"
        Me.BarButtonItem1.Id = 3
        Me.BarButtonItem1.Name = "BarButtonItem1"
        Me.kaydetmenu.Caption = "Kaydet"
        Me.kaydetmenu.Id = 4
        Me.kaydetmenu.Name = "kaydetmenu"
        Me.yenilemenu.Caption = "Yenile"
        Me.yenilemenu.Id = 5
        Me.yenilemenu.Name = "yenilemenu"
        Me.BarButtonItem3.Caption = "Seri/Lot"
        Me.BarButtonItem3.Id = 6
        Me.BarButtonItem3.Name = "BarButtonItem3"
        Me.cikisonaymenu.Caption = "Çıkış Onayı"
        Me.cikisonaymenu.Id = 7
        Me.cikisonaymenu.Name = "cikisonaymenu"
        Me.girisonaymenu.Caption = "Giriş Onayı"
        Me.girisonaymenu.Id = 8
        Me.girisonaymenu.Name = "girisonaymenu"
        Me.fisislemenu.Caption = "Fişi İşle"
        Me.fisislemenu.Id = 9
        Me.fisislemenu.Name = "fisislemenu"
        Me.fisgerialmenu.Caption = "Fişi Geri Al"
        Me.fisgerialmenu.Id = 10
        Me.fisgerialmenu.Name = "fisgerialmenu"
        Me.onaylisteetiketyazdirmenu.Caption = "Etiket Yazdır"
        Me.onaylisteetiketyazdirmenu.Id = 11
        Me.onaylisteetiketyazdirmenu.Name = "onaylisteetiketyazdirmenu"
        Me.BarButtonItem5.Caption = "Yenile"
        Me.BarButtonItem5.Id = 12
        Me.BarButtonItem5.Name = "BarButtonItem5"
        Me.malkabulyenimenu.Caption = "Yeni"
        Me.malkabulyenimenu.Id = 13
        Me.malkabulyenimenu.Name = "malkabulyenimenu"
        Me.malkabuldegistirmenu.Caption = "Değiştir"
        Me.malkabuldegistirmenu.Id = 14
        Me.malkabuldegistirmenu.Name = "malkabuldegistirmenu"
        Me.malkabulincelemenu.Caption = "İncele"
        Me.malkabulincelemenu.Id = 15
        Me.malkabulincelemenu.Name = "malkabulincelemenu"
        Me.malkabulsilmenu.Caption = "Sil"
        Me.malkabulsilmenu.Id = 16
        Me.malkabulsilmenu.Name = "malkabulsilmenu"
        Me.malkabulonaymenu.Caption = "İrsaliye İşle"
        Me.malkabulonaymenu.Id = 17
        Me.malkabulonaymenu.Name = "malkabulonaymenu"
        Me.malkabulfisgerialmenu.Caption = "İrsaliye Geri Al"
        Me.malkabulfisgerialmenu.Id = 18
        Me.malkabulfisgerialmenu.Name = "malkabulfisgerialmenu"
        Me.malkabulfisetiketyaz.Caption = "Etiket / Kontrol Formu Yazdır"
        Me.malkabulfisetiketyaz.Id = 19
        Me.malkabulfisetiketyaz.Name = "malkabulfisetiketyaz"
        Me.kalitekontrolmenu.Caption = "Kalite Kontrol Kayıtları"
        Me.kalitekontrolmenu.Id = 20
        Me.kalitekontrolmenu.Name = "kalitekontrolmenu"
        Me.user_menu.Caption = "Kullanıcılar"
        Me.user_menu.Id = 21
        Me.user_menu.Name = "user_menu"
        Me.sql_menu.Caption = "Sql Bağlantı Ayarları"
        Me.sql_menu.Id = 22
        Me.sql_menu.Name = "sql_menu"
        Me.tema_menu.Caption = "Temalar"
        Me.tema_menu.Id = 23
        Me.tema_menu.Name = "tema_menu"
        Me.kapat_menu.Caption = "Kapat"
        Me.kapat_menu.Id = 24
        Me.kapat_menu.Name = "kapat_menu"
        Me.etikettasarimmenu.Caption = "Etiket Tasarımları"
        Me.etikettasarimmenu.Id = 25
        Me.etikettasarimmenu.Name = "etikettasarimmenu"
        Me.malkabultasarimmenu.Caption = "Mal Kabul Tasarımları"
        Me.malkabultasarimmenu.Id = 26
        Me.malkabultasarimmenu.Name = "malkabultasarimmenu"
        Me.BarButtonItem7.Caption = "Proses Kalite Formları"
        Me.BarButtonItem7.Id = 27
        Me.BarButtonItem7.Name = "BarButtonItem7"
        Me.BarButtonItem2.Caption = "BarButtonItem2"
        Me.BarButtonItem2.Id = 28
        Me.BarButtonItem2.Name = "BarButtonItem2"
        Me.BarButtonItem4.Caption = "BarButtonItem4"
        Me.BarButtonItem4.Id = 29
        Me.BarButtonItem4.Name = "BarButtonItem4"
        Me.BarButtonItem6.Caption = "BarButtonItem6"
        Me.BarButtonItem6.Id = 30
        Me.BarButtonItem6.Name = "BarButtonItem6"
        Me.BarButtonItem8.Caption = "BarButtonItem8"
        Me.BarButtonItem8.Id = 31
        Me.BarButtonItem8.Name = "BarButtonItem8"
        Me.malkabulfisformyaz.Caption = "Kontrol Formu Yazdır"
        Me.malkabulfisformyaz.Id = 32
        Me.malkabulfisformyaz.Name = "malkabulfisformyaz"
        Me.BarSubItem1.Caption = "Ayarlar"
        Me.BarSubItem1.Name = "BarSubItem1"
        Me.BarSubItem1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.user_menu), New DevExpress.XtraBars.LinkPersistInfo(Me.sql_menu), New DevExpress.XtraBars.LinkPersistInfo(Me.tema_menu), New DevExpress.XtraBars.LinkPersistInfo(Me.kapat_menu)})
        Me.BarSubItem2.Caption = "Tasarım"
        Me.BarSubItem2.Name = "BarSubItem2"
        Me.BarSubItem2.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.etikettasarimmenu), New DevExpress.XtraBars.LinkPersistInfo(Me.malkabultasarimmenu), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem7)})
        Me.BarStaticItem1.Caption = "Veritabanı:"
        Me.BarStaticItem1.Name = "BarStaticItem1"
        Me.BarStaticItem2.Caption = "Kullanıcı:"
        Me.BarStaticItem2.Name = "BarStaticItem2"
        Me.BarStaticItem3.Caption = "Firma / Dönem:"
        Me.BarStaticItem3.Name = "BarStaticItem3"
        Me.BarStaticItem4.Caption = ""
        Me.BarStaticItem4.Name = "BarStaticItem4"
        Me.BarStaticItem5.Caption = ""
        Me.BarStaticItem5.Name = "BarStaticItem5"
        Me.BarStaticItem6.Caption = ""
        Me.BarStaticItem6.Name = "BarStaticItem6"
        Me.BarStaticItem7.Caption = ""
        Me.BarStaticItem7.Name = "BarStaticItem7"
        Me.BarStaticItem8.Caption = ""
        Me.BarStaticItem8.Name = "BarStaticItem8"
        Me.BarStaticItem9.Caption = ""
        Me.BarStaticItem9.Name = "BarStaticItem9"
        Me.BarStaticItem10.Caption = ""
        Me.BarStaticItem10.Name = "BarStaticItem10"
        Me.BarStaticItem11.Caption = "Kontrol Server Bağlantı Yok"
        Me.BarStaticItem11.Name = "BarStaticItem11"
        Me.stbartarih.Caption = ""
        Me.stbartarih.Name = "stbartarih"
        Me.stbarfirma.Caption = ""
        Me.stbarfirma.Name = "stbarfirma"
        Me.stbardonem.Caption = ""
        Me.stbardonem.Name = "stbardonem"
        Me.rstveritabani.Caption = ""
        Me.rstveritabani.Name = "rstveritabani"
        Me.vers.Caption = ""
        Me.vers.Name = "vers"
        Me.giriskullanici.Caption = ""
        Me.giriskullanici.Name = "giriskullanici"
        Me.objecttex.Caption = ""
        Me.objecttex.Name = "objecttex"
        Me.PopupMenu1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.stokmenu), New DevExpress.XtraBars.LinkPersistInfo(Me.silmenu), New DevExpress.XtraBars.LinkPersistInfo(Me.tumsilmenu), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.kaydetmenu), New DevExpress.XtraBars.LinkPersistInfo(Me.yenilemenu)})
        Me.PopupMenu1.Manager = Me.BarManager1
        Me.PopupMenu1.Name = "PopupMenu1"
        Me.PopupMenu2.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem3)})
        Me.PopupMenu2.Manager = Me.BarManager1
        Me.PopupMenu2.Name = "PopupMenu2"
        Me.PopupMenu3.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.cikisonaymenu), New DevExpress.XtraBars.LinkPersistInfo(Me.girisonaymenu), New DevExpress.XtraBars.LinkPersistInfo(Me.fisislemenu), New DevExpress.XtraBars.LinkPersistInfo(Me.fisgerialmenu), New DevExpress.XtraBars.LinkPersistInfo(Me.onaylisteetiketyazdirmenu), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem5)})
        Me.PopupMenu3.Manager = Me.BarManager1
        Me.PopupMenu3.Name = "PopupMenu3"
        Me.PopupMenu4.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.malkabulyenimenu), New DevExpress.XtraBars.LinkPersistInfo(Me.malkabuldegistirmenu), New DevExpress.XtraBars.LinkPersistInfo(Me.malkabulincelemenu), New DevExpress.XtraBars.LinkPersistInfo(Me.malkabulsilmenu), New DevExpress.XtraBars.LinkPersistInfo(Me.malkabulonaymenu), New DevExpress.XtraBars.LinkPersistInfo(Me.malkabulfisgerialmenu), New DevExpress.XtraBars.LinkPersistInfo(Me.malkabulfisetiketyaz), New DevExpress.XtraBars.LinkPersistInfo(Me.kalitekontrolmenu)})
        Me.PopupMenu4.Manager = Me.BarManager1
        Me.PopupMenu4.Name = "PopupMenu4"
        '
        'RepositoryItemImageComboBox1
        '
        Me.RepositoryItemImageComboBox1.AutoHeight = False
        Me.RepositoryItemImageComboBox1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemImageComboBox1.Name = "RepositoryItemImageComboBox1"
        '
        'RepositoryItemImageComboBox2
        '
        Me.RepositoryItemImageComboBox2.AutoHeight = False
        Me.RepositoryItemImageComboBox2.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemImageComboBox2.Items.AddRange(New DevExpress.XtraEditors.Controls.ImageComboBoxItem() {New DevExpress.XtraEditors.Controls.ImageComboBoxItem("", "0", -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("LotNo Eksik", "1-0", 0), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("LotNo Tamam", "1-1", 1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("SeriNo Eksik", "2-0", 0), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("SeriNo Tamam", "2-1", 1)})
        Me.RepositoryItemImageComboBox2.LargeImages = Me.ımageCollection1
        Me.RepositoryItemImageComboBox2.Name = "RepositoryItemImageComboBox2"
        '
        'RepositoryItemImageComboBox3
        '
        Me.RepositoryItemImageComboBox3.AutoHeight = False
        Me.RepositoryItemImageComboBox3.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemImageComboBox3.Items.AddRange(New DevExpress.XtraEditors.Controls.ImageComboBoxItem() {New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Onaysız", "0", -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Çıkış Onayı Bekliyor", "1", -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Giriş Onayı Bekliyor", "2", -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Çıkış ve Giriş Onayı Bekliyor", "3", -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Onaylandı", "4", -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("İşlendi", "5", -1)})
        Me.RepositoryItemImageComboBox3.Name = "RepositoryItemImageComboBox3"
        '
        'RepositoryItemImageComboBox4
        '
        Me.RepositoryItemImageComboBox4.AutoHeight = False
        Me.RepositoryItemImageComboBox4.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemImageComboBox4.Name = "RepositoryItemImageComboBox4"
        '
        'RepositoryItemImageComboBox5
        '
        Me.RepositoryItemImageComboBox5.AutoHeight = False
        Me.RepositoryItemImageComboBox5.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemImageComboBox5.Items.AddRange(New DevExpress.XtraEditors.Controls.ImageComboBoxItem() {New DevExpress.XtraEditors.Controls.ImageComboBoxItem("", "0", -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("LotNo Eksik", "1-0", 0), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("LotNo Tamam", "1-1", 1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("SeriNo Eksik", "2-0", 0), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("SeriNo Tamam", "2-1", 1)})
        Me.RepositoryItemImageComboBox5.LargeImages = Me.ımageCollection2
        Me.RepositoryItemImageComboBox5.Name = "RepositoryItemImageComboBox5"
        '
        'RepositoryItemImageComboBox6
        '
        Me.RepositoryItemImageComboBox6.AutoHeight = False
        Me.RepositoryItemImageComboBox6.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemImageComboBox6.Name = "RepositoryItemImageComboBox6"
        '
        'RepositoryItemImageComboBox7
        '
        Me.RepositoryItemImageComboBox7.AutoHeight = False
        Me.RepositoryItemImageComboBox7.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemImageComboBox7.Items.AddRange(New DevExpress.XtraEditors.Controls.ImageComboBoxItem() {New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Onaysız", "0", -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Çıkış Onayı Bekliyor", "1", -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Giriş Onayı Bekliyor", "2", -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Çıkış ve Giriş Onayı Bekliyor", "3", -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Onaylandı", "4", -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("İşlendi", "5", -1)})
        Me.RepositoryItemImageComboBox7.Name = "RepositoryItemImageComboBox7"
        '
        'RepositoryItemImageComboBox8
        '
        Me.RepositoryItemImageComboBox8.AutoHeight = False
        Me.RepositoryItemImageComboBox8.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemImageComboBox8.Name = "RepositoryItemImageComboBox8"
        '
        'RepositoryItemImageComboBox9
        '
        Me.RepositoryItemImageComboBox9.AutoHeight = False
        Me.RepositoryItemImageComboBox9.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemImageComboBox9.Items.AddRange(New DevExpress.XtraEditors.Controls.ImageComboBoxItem() {New DevExpress.XtraEditors.Controls.ImageComboBoxItem("", "0", -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("LotNo Eksik", "1-0", 0), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("LotNo Tamam", "1-1", 1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("SeriNo Eksik", "2-0", 0), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("SeriNo Tamam", "2-1", 1)})
        Me.RepositoryItemImageComboBox9.LargeImages = Me.ımageCollection2
        Me.RepositoryItemImageComboBox9.Name = "RepositoryItemImageComboBox9"
        '
        'RepositoryItemImageComboBox10
        '
        Me.RepositoryItemImageComboBox10.AutoHeight = False
        Me.RepositoryItemImageComboBox10.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemImageComboBox10.Name = "RepositoryItemImageComboBox10"
        '
        'RepositoryItemImageComboBox11
        '
        Me.RepositoryItemImageComboBox11.AutoHeight = False
        Me.RepositoryItemImageComboBox11.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemImageComboBox11.Name = "RepositoryItemImageComboBox11"
        '
        'RepositoryItemImageComboBox12
        '
        Me.RepositoryItemImageComboBox12.AutoHeight = False
        Me.RepositoryItemImageComboBox12.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemImageComboBox12.Items.AddRange(New DevExpress.XtraEditors.Controls.ImageComboBoxItem() {New DevExpress.XtraEditors.Controls.ImageComboBoxItem("", "0", -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("LotNo Eksik", "1-0", 0), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("LotNo Tamam", "1-1", 1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("SeriNo Eksik", "2-0", 0), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("SeriNo Tamam", "2-1", 1)})
        Me.RepositoryItemImageComboBox12.LargeImages = Me.ımageCollection2
        Me.RepositoryItemImageComboBox12.Name = "RepositoryItemImageComboBox12"
        '
        'RepositoryItemImageComboBox13
        '
        Me.RepositoryItemImageComboBox13.AutoHeight = False
        Me.RepositoryItemImageComboBox13.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemImageComboBox13.Items.AddRange(New DevExpress.XtraEditors.Controls.ImageComboBoxItem() {New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Bekliyor", "0", -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("İşlendi", "1", -1)})
        Me.RepositoryItemImageComboBox13.Name = "RepositoryItemImageComboBox13"
        Me.RepositoryItemTextEdit1.AutoHeight = False
        Me.RepositoryItemTextEdit1.Mask.EditMask = "n2"
        Me.RepositoryItemTextEdit1.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.RepositoryItemTextEdit1.Mask.UseMaskAsDisplayFormat = True
        Me.RepositoryItemTextEdit1.Name = "RepositoryItemTextEdit1"
        Me.RepositoryItemTextEdit2.AutoHeight = False
        Me.RepositoryItemTextEdit2.Mask.EditMask = "n2"
        Me.RepositoryItemTextEdit2.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.RepositoryItemTextEdit2.Mask.UseMaskAsDisplayFormat = True
        Me.RepositoryItemTextEdit2.Name = "RepositoryItemTextEdit2"
        Me.RepositoryItemTextEdit3.AutoHeight = False
        Me.RepositoryItemTextEdit3.Mask.EditMask = "n2"
        Me.RepositoryItemTextEdit3.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.RepositoryItemTextEdit3.Mask.UseMaskAsDisplayFormat = True
        Me.RepositoryItemTextEdit3.Name = "RepositoryItemTextEdit3"
        Me.GridColumn1.Caption = "ID"
        Me.GridColumn1.FieldName = "ID"
        Me.GridColumn1.Name = "GridColumn1"
        Me.GridColumn1.OptionsColumn.AllowEdit = False
        Me.GridColumn1.Width = 110
        Me.GridColumn2.Caption = "Malzeme Ref"
        Me.GridColumn2.FieldName = "ITEMREF"
        Me.GridColumn2.Name = "GridColumn2"
        Me.GridColumn2.OptionsColumn.AllowEdit = False
        Me.GridColumn2.Width = 110
        Me.GridColumn3.Caption = "Barkod"
        Me.GridColumn3.FieldName = "BARCODE"
        Me.GridColumn3.Name = "GridColumn3"
        Me.GridColumn3.OptionsColumn.AllowEdit = False
        Me.GridColumn3.Visible = True
        Me.GridColumn3.VisibleIndex = 0
        Me.GridColumn3.Width = 110
        Me.GridColumn4.Caption = "Malzeme Kodu"
        Me.GridColumn4.FieldName = "CODE"
        Me.GridColumn4.Name = "GridColumn4"
        Me.GridColumn4.OptionsColumn.AllowEdit = False
        Me.GridColumn4.Visible = True
        Me.GridColumn4.VisibleIndex = 1
        Me.GridColumn4.Width = 110
        Me.GridColumn5.Caption = "Malzeme Adı"
        Me.GridColumn5.FieldName = "NAME"
        Me.GridColumn5.Name = "GridColumn5"
        Me.GridColumn5.OptionsColumn.AllowEdit = False
        Me.GridColumn5.Visible = True
        Me.GridColumn5.VisibleIndex = 2
        Me.GridColumn5.Width = 220
        Me.GridColumn6.Caption = "Birim"
        Me.GridColumn6.FieldName = "BIRIM"
        Me.GridColumn6.ColumnEdit = Me.RepositoryItemImageComboBox1
        Me.GridColumn6.Name = "GridColumn6"
        Me.GridColumn6.Visible = True
        Me.GridColumn6.VisibleIndex = 3
        Me.GridColumn6.Width = 110
        Me.GridColumn7.Caption = "Birim Seti"
        Me.GridColumn7.FieldName = "BSETREF"
        Me.GridColumn7.Name = "GridColumn7"
        Me.GridColumn7.OptionsColumn.AllowEdit = False
        Me.GridColumn7.Width = 110
        Me.GridColumn8.Caption = "Miktar"
        Me.GridColumn8.FieldName = "MIKTAR"
        Me.GridColumn8.ColumnEdit = Me.RepositoryItemTextEdit1
        Me.GridColumn8.Name = "GridColumn8"
        Me.GridColumn8.Visible = True
        Me.GridColumn8.VisibleIndex = 4
        Me.GridColumn8.Width = 110
        Me.GridColumn9.Caption = "İzleme"
        Me.GridColumn9.FieldName = "TRACKTYPE"
        Me.GridColumn9.ColumnEdit = Me.RepositoryItemImageComboBox2
        Me.GridColumn9.Name = "GridColumn9"
        Me.GridColumn9.OptionsColumn.AllowEdit = False
        Me.GridColumn9.Visible = True
        Me.GridColumn9.VisibleIndex = 5
        Me.GridColumn9.Width = 110
        '
        'GridView1
        '
        Me.GridView1.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GridColumn1, Me.GridColumn2, Me.GridColumn3, Me.GridColumn4, Me.GridColumn5, Me.GridColumn6, Me.GridColumn7, Me.GridColumn8, Me.GridColumn9})
        Me.GridView1.GridControl = Me.GridControl1
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsView.ColumnAutoWidth = False
        Me.GridView1.OptionsView.ShowGroupPanel = False
        Me.GridColumn11.Caption = "ID"
        Me.GridColumn11.FieldName = "ID"
        Me.GridColumn11.Name = "GridColumn11"
        Me.GridColumn11.OptionsColumn.AllowEdit = False
        Me.GridColumn11.Width = 110
        Me.GridColumn12.Caption = "Tarih"
        Me.GridColumn12.FieldName = "TARIH"
        Me.GridColumn12.Name = "GridColumn12"
        Me.GridColumn12.OptionsColumn.AllowEdit = False
        Me.GridColumn12.Visible = True
        Me.GridColumn12.VisibleIndex = 0
        Me.GridColumn12.Width = 110
        Me.GridColumn13.Caption = "Fiş No"
        Me.GridColumn13.FieldName = "FISNO"
        Me.GridColumn13.Name = "GridColumn13"
        Me.GridColumn13.OptionsColumn.AllowEdit = False
        Me.GridColumn13.Visible = True
        Me.GridColumn13.VisibleIndex = 1
        Me.GridColumn13.Width = 110
        Me.GridColumn14.Caption = "Cari Kodu"
        Me.GridColumn14.FieldName = "CRKOD"
        Me.GridColumn14.Name = "GridColumn14"
        Me.GridColumn14.OptionsColumn.AllowEdit = False
        Me.GridColumn14.Visible = True
        Me.GridColumn14.VisibleIndex = 2
        Me.GridColumn14.Width = 110
        Me.GridColumn15.Caption = "Cari Ünvanı"
        Me.GridColumn15.FieldName = "CARI"
        Me.GridColumn15.Name = "GridColumn15"
        Me.GridColumn15.OptionsColumn.AllowEdit = False
        Me.GridColumn15.Visible = True
        Me.GridColumn15.VisibleIndex = 3
        Me.GridColumn15.Width = 220
        Me.GridColumn16.Caption = "Çıkış İşyeri"
        Me.GridColumn16.FieldName = "CISYERI"
        Me.GridColumn16.Name = "GridColumn16"
        Me.GridColumn16.OptionsColumn.AllowEdit = False
        Me.GridColumn16.Visible = True
        Me.GridColumn16.VisibleIndex = 4
        Me.GridColumn16.Width = 110
        Me.GridColumn17.Caption = "Çıkış Ambarı"
        Me.GridColumn17.FieldName = "CAMBAR"
        Me.GridColumn17.Name = "GridColumn17"
        Me.GridColumn17.OptionsColumn.AllowEdit = False
        Me.GridColumn17.Visible = True
        Me.GridColumn17.VisibleIndex = 5
        Me.GridColumn17.Width = 110
        Me.GridColumn18.Caption = "Giriş İşyeri"
        Me.GridColumn18.FieldName = "GISYERI"
        Me.GridColumn18.Name = "GridColumn18"
        Me.GridColumn18.OptionsColumn.AllowEdit = False
        Me.GridColumn18.Visible = True
        Me.GridColumn18.VisibleIndex = 6
        Me.GridColumn18.Width = 110
        Me.GridColumn19.Caption = "Giriş Ambarı"
        Me.GridColumn19.FieldName = "GAMBAR"
        Me.GridColumn19.Name = "GridColumn19"
        Me.GridColumn19.OptionsColumn.AllowEdit = False
        Me.GridColumn19.Visible = True
        Me.GridColumn19.VisibleIndex = 7
        Me.GridColumn19.Width = 110
        Me.GridColumn20.Caption = "Kullanıcı Ref"
        Me.GridColumn20.FieldName = "KULREF"
        Me.GridColumn20.Name = "GridColumn20"
        Me.GridColumn20.OptionsColumn.AllowEdit = False
        Me.GridColumn20.Width = 110
        Me.GridColumn21.Caption = "Kullanıcı"
        Me.GridColumn21.FieldName = "KUL"
        Me.GridColumn21.Name = "GridColumn21"
        Me.GridColumn21.OptionsColumn.AllowEdit = False
        Me.GridColumn21.Visible = True
        Me.GridColumn21.VisibleIndex = 8
        Me.GridColumn21.Width = 110
        Me.GridColumn22.Caption = "Teslim Eden"
        Me.GridColumn22.FieldName = "TED"
        Me.GridColumn22.Name = "GridColumn22"
        Me.GridColumn22.OptionsColumn.AllowEdit = False
        Me.GridColumn22.Visible = True
        Me.GridColumn22.VisibleIndex = 9
        Me.GridColumn22.Width = 110
        Me.GridColumn23.Caption = "Teslim Alan"
        Me.GridColumn23.FieldName = "TAL"
        Me.GridColumn23.Name = "GridColumn23"
        Me.GridColumn23.OptionsColumn.AllowEdit = False
        Me.GridColumn23.Visible = True
        Me.GridColumn23.VisibleIndex = 10
        Me.GridColumn23.Width = 110
        Me.GridColumn24.Caption = "Açıklama"
        Me.GridColumn24.FieldName = "ACK"
        Me.GridColumn24.Name = "GridColumn24"
        Me.GridColumn24.OptionsColumn.AllowEdit = False
        Me.GridColumn24.Visible = True
        Me.GridColumn24.VisibleIndex = 11
        Me.GridColumn24.Width = 220
        Me.GridColumn25.Caption = "Durum"
        Me.GridColumn25.FieldName = "ONAY"
        Me.GridColumn25.ColumnEdit = Me.RepositoryItemImageComboBox3
        Me.GridColumn25.Name = "GridColumn25"
        Me.GridColumn25.OptionsColumn.AllowEdit = False
        Me.GridColumn25.Visible = True
        Me.GridColumn25.VisibleIndex = 12
        Me.GridColumn25.Width = 110
        Me.GridColumn26.Caption = "Hata"
        Me.GridColumn26.FieldName = "ERR"
        Me.GridColumn26.Name = "GridColumn26"
        Me.GridColumn26.OptionsColumn.AllowEdit = False
        Me.GridColumn26.Visible = True
        Me.GridColumn26.VisibleIndex = 13
        Me.GridColumn26.Width = 220
        '
        'GridView2
        '
        Me.GridView2.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GridColumn11, Me.GridColumn12, Me.GridColumn13, Me.GridColumn14, Me.GridColumn15, Me.GridColumn16, Me.GridColumn17, Me.GridColumn18, Me.GridColumn19, Me.GridColumn20, Me.GridColumn21, Me.GridColumn22, Me.GridColumn23, Me.GridColumn24, Me.GridColumn25, Me.GridColumn26})
        Me.GridView2.GridControl = Me.GridControl2
        Me.GridView2.Name = "GridView2"
        Me.GridView2.OptionsBehavior.Editable = False
        Me.GridView2.OptionsView.ColumnAutoWidth = False
        Me.GridView2.OptionsView.ShowGroupPanel = False
        Me.GridColumn27.Caption = "ID"
        Me.GridColumn27.FieldName = "ID"
        Me.GridColumn27.Name = "GridColumn27"
        Me.GridColumn27.OptionsColumn.AllowEdit = False
        Me.GridColumn27.Width = 110
        Me.GridColumn28.Caption = "Malzeme Ref"
        Me.GridColumn28.FieldName = "ITEMREF"
        Me.GridColumn28.Name = "GridColumn28"
        Me.GridColumn28.OptionsColumn.AllowEdit = False
        Me.GridColumn28.Width = 110
        Me.GridColumn29.Caption = "Barkod"
        Me.GridColumn29.FieldName = "BARCODE"
        Me.GridColumn29.Name = "GridColumn29"
        Me.GridColumn29.OptionsColumn.AllowEdit = False
        Me.GridColumn29.Visible = True
        Me.GridColumn29.VisibleIndex = 0
        Me.GridColumn29.Width = 110
        Me.GridColumn30.Caption = "Malzeme Kodu"
        Me.GridColumn30.FieldName = "CODE"
        Me.GridColumn30.Name = "GridColumn30"
        Me.GridColumn30.OptionsColumn.AllowEdit = False
        Me.GridColumn30.Visible = True
        Me.GridColumn30.VisibleIndex = 1
        Me.GridColumn30.Width = 110
        Me.GridColumn31.Caption = "Malzeme Adı"
        Me.GridColumn31.FieldName = "NAME"
        Me.GridColumn31.Name = "GridColumn31"
        Me.GridColumn31.OptionsColumn.AllowEdit = False
        Me.GridColumn31.Visible = True
        Me.GridColumn31.VisibleIndex = 2
        Me.GridColumn31.Width = 220
        Me.GridColumn32.Caption = "Birim"
        Me.GridColumn32.FieldName = "BIRIM"
        Me.GridColumn32.ColumnEdit = Me.RepositoryItemImageComboBox6
        Me.GridColumn32.Name = "GridColumn32"
        Me.GridColumn32.OptionsColumn.AllowEdit = False
        Me.GridColumn32.Visible = True
        Me.GridColumn32.VisibleIndex = 3
        Me.GridColumn32.Width = 110
        Me.GridColumn33.Caption = "Birim Seti"
        Me.GridColumn33.FieldName = "BSETREF"
        Me.GridColumn33.Name = "GridColumn33"
        Me.GridColumn33.OptionsColumn.AllowEdit = False
        Me.GridColumn33.Width = 110
        Me.GridColumn34.Caption = "Miktar"
        Me.GridColumn34.FieldName = "MIKTAR"
        Me.GridColumn34.ColumnEdit = Me.RepositoryItemTextEdit2
        Me.GridColumn34.Name = "GridColumn34"
        Me.GridColumn34.OptionsColumn.AllowEdit = False
        Me.GridColumn34.Visible = True
        Me.GridColumn34.VisibleIndex = 4
        Me.GridColumn34.Width = 110
        Me.GridColumn35.Caption = "İzleme"
        Me.GridColumn35.FieldName = "TRACKTYPE"
        Me.GridColumn35.ColumnEdit = Me.RepositoryItemImageComboBox5
        Me.GridColumn35.Name = "GridColumn35"
        Me.GridColumn35.OptionsColumn.AllowEdit = False
        Me.GridColumn35.Visible = True
        Me.GridColumn35.VisibleIndex = 5
        Me.GridColumn35.Width = 110
        Me.GridColumn36.Caption = "Fiş Ref"
        Me.GridColumn36.FieldName = "FISREF"
        Me.GridColumn36.Name = "GridColumn36"
        Me.GridColumn36.OptionsColumn.AllowEdit = False
        Me.GridColumn36.Width = 110
        Me.GridColumn37.Caption = "Hata"
        Me.GridColumn37.FieldName = "ERR"
        Me.GridColumn37.Name = "GridColumn37"
        Me.GridColumn37.OptionsColumn.AllowEdit = False
        Me.GridColumn37.Visible = True
        Me.GridColumn37.VisibleIndex = 6
        Me.GridColumn37.Width = 220
        '
        'GridView3
        '
        Me.GridView3.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GridColumn27, Me.GridColumn28, Me.GridColumn29, Me.GridColumn30, Me.GridColumn31, Me.GridColumn32, Me.GridColumn33, Me.GridColumn34, Me.GridColumn35, Me.GridColumn36, Me.GridColumn37})
        Me.GridView3.GridControl = Me.GridControl2
        Me.GridView3.Name = "GridView3"
        Me.GridView3.OptionsBehavior.Editable = False
        Me.GridView3.OptionsView.ColumnAutoWidth = False
        Me.GridView3.OptionsView.ShowGroupPanel = False
        Me.GridColumn38.Caption = "ID"
        Me.GridColumn38.FieldName = "ID"
        Me.GridColumn38.Name = "GridColumn38"
        Me.GridColumn38.OptionsColumn.AllowEdit = False
        Me.GridColumn38.Width = 110
        Me.GridColumn39.Caption = "Tarih"
        Me.GridColumn39.FieldName = "TARIH"
        Me.GridColumn39.Name = "GridColumn39"
        Me.GridColumn39.OptionsColumn.AllowEdit = False
        Me.GridColumn39.Visible = True
        Me.GridColumn39.VisibleIndex = 0
        Me.GridColumn39.Width = 110
        Me.GridColumn40.Caption = "Fiş No"
        Me.GridColumn40.FieldName = "FISNO"
        Me.GridColumn40.Name = "GridColumn40"
        Me.GridColumn40.OptionsColumn.AllowEdit = False
        Me.GridColumn40.Visible = True
        Me.GridColumn40.VisibleIndex = 1
        Me.GridColumn40.Width = 110
        Me.GridColumn41.Caption = "Cari Kodu"
        Me.GridColumn41.FieldName = "CRKOD"
        Me.GridColumn41.Name = "GridColumn41"
        Me.GridColumn41.OptionsColumn.AllowEdit = False
        Me.GridColumn41.Visible = True
        Me.GridColumn41.VisibleIndex = 2
        Me.GridColumn41.Width = 110
        Me.GridColumn42.Caption = "Cari Ünvanı"
        Me.GridColumn42.FieldName = "CARI"
        Me.GridColumn42.Name = "GridColumn42"
        Me.GridColumn42.OptionsColumn.AllowEdit = False
        Me.GridColumn42.Visible = True
        Me.GridColumn42.VisibleIndex = 3
        Me.GridColumn42.Width = 220
        Me.GridColumn43.Caption = "Çıkış İşyeri"
        Me.GridColumn43.FieldName = "CISYERI"
        Me.GridColumn43.Name = "GridColumn43"
        Me.GridColumn43.OptionsColumn.AllowEdit = False
        Me.GridColumn43.Visible = True
        Me.GridColumn43.VisibleIndex = 4
        Me.GridColumn43.Width = 110
        Me.GridColumn44.Caption = "Çıkış Ambarı"
        Me.GridColumn44.FieldName = "CAMBAR"
        Me.GridColumn44.Name = "GridColumn44"
        Me.GridColumn44.OptionsColumn.AllowEdit = False
        Me.GridColumn44.Visible = True
        Me.GridColumn44.VisibleIndex = 5
        Me.GridColumn44.Width = 110
        Me.GridColumn45.Caption = "Giriş İşyeri"
        Me.GridColumn45.FieldName = "GISYERI"
        Me.GridColumn45.Name = "GridColumn45"
        Me.GridColumn45.OptionsColumn.AllowEdit = False
        Me.GridColumn45.Visible = True
        Me.GridColumn45.VisibleIndex = 6
        Me.GridColumn45.Width = 110
        Me.GridColumn46.Caption = "Giriş Ambarı"
        Me.GridColumn46.FieldName = "GAMBAR"
        Me.GridColumn46.Name = "GridColumn46"
        Me.GridColumn46.OptionsColumn.AllowEdit = False
        Me.GridColumn46.Visible = True
        Me.GridColumn46.VisibleIndex = 7
        Me.GridColumn46.Width = 110
        Me.GridColumn47.Caption = "Kullanıcı Ref"
        Me.GridColumn47.FieldName = "KULREF"
        Me.GridColumn47.Name = "GridColumn47"
        Me.GridColumn47.OptionsColumn.AllowEdit = False
        Me.GridColumn47.Width = 110
        Me.GridColumn48.Caption = "Kullanıcı"
        Me.GridColumn48.FieldName = "KUL"
        Me.GridColumn48.Name = "GridColumn48"
        Me.GridColumn48.OptionsColumn.AllowEdit = False
        Me.GridColumn48.Visible = True
        Me.GridColumn48.VisibleIndex = 8
        Me.GridColumn48.Width = 110
        Me.GridColumn49.Caption = "Teslim Eden"
        Me.GridColumn49.FieldName = "TED"
        Me.GridColumn49.Name = "GridColumn49"
        Me.GridColumn49.OptionsColumn.AllowEdit = False
        Me.GridColumn49.Visible = True
        Me.GridColumn49.VisibleIndex = 9
        Me.GridColumn49.Width = 110
        Me.GridColumn50.Caption = "Teslim Alan"
        Me.GridColumn50.FieldName = "TAL"
        Me.GridColumn50.Name = "GridColumn50"
        Me.GridColumn50.OptionsColumn.AllowEdit = False
        Me.GridColumn50.Visible = True
        Me.GridColumn50.VisibleIndex = 10
        Me.GridColumn50.Width = 110
        Me.GridColumn51.Caption = "Açıklama"
        Me.GridColumn51.FieldName = "ACK"
        Me.GridColumn51.Name = "GridColumn51"
        Me.GridColumn51.OptionsColumn.AllowEdit = False
        Me.GridColumn51.Visible = True
        Me.GridColumn51.VisibleIndex = 11
        Me.GridColumn51.Width = 220
        Me.GridColumn52.Caption = "Durum"
        Me.GridColumn52.FieldName = "ONAY"
        Me.GridColumn52.ColumnEdit = Me.RepositoryItemImageComboBox7
        Me.GridColumn52.Name = "GridColumn52"
        Me.GridColumn52.OptionsColumn.AllowEdit = False
        Me.GridColumn52.Visible = True
        Me.GridColumn52.VisibleIndex = 12
        Me.GridColumn52.Width = 110
        Me.GridColumn53.Caption = "Hata"
        Me.GridColumn53.FieldName = "ERR"
        Me.GridColumn53.Name = "GridColumn53"
        Me.GridColumn53.OptionsColumn.AllowEdit = False
        Me.GridColumn53.Visible = True
        Me.GridColumn53.VisibleIndex = 13
        Me.GridColumn53.Width = 220
        '
        'GridView5
        '
        Me.GridView5.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GridColumn38, Me.GridColumn39, Me.GridColumn40, Me.GridColumn41, Me.GridColumn42, Me.GridColumn43, Me.GridColumn44, Me.GridColumn45, Me.GridColumn46, Me.GridColumn47, Me.GridColumn48, Me.GridColumn49, Me.GridColumn50, Me.GridColumn51, Me.GridColumn52, Me.GridColumn53})
        Me.GridView5.GridControl = Me.GridControl3
        Me.GridView5.Name = "GridView5"
        Me.GridView5.OptionsBehavior.Editable = False
        Me.GridView5.OptionsView.ColumnAutoWidth = False
        Me.GridView5.OptionsView.ShowGroupPanel = False
        Me.GridColumn54.Caption = "ID"
        Me.GridColumn54.FieldName = "ID"
        Me.GridColumn54.Name = "GridColumn54"
        Me.GridColumn54.OptionsColumn.AllowEdit = False
        Me.GridColumn54.Width = 110
        Me.GridColumn55.Caption = "Malzeme Ref"
        Me.GridColumn55.FieldName = "ITEMREF"
        Me.GridColumn55.Name = "GridColumn55"
        Me.GridColumn55.OptionsColumn.AllowEdit = False
        Me.GridColumn55.Width = 110
        Me.GridColumn56.Caption = "Barkod"
        Me.GridColumn56.FieldName = "BARCODE"
        Me.GridColumn56.Name = "GridColumn56"
        Me.GridColumn56.OptionsColumn.AllowEdit = False
        Me.GridColumn56.Visible = True
        Me.GridColumn56.VisibleIndex = 0
        Me.GridColumn56.Width = 110
        Me.GridColumn57.Caption = "Malzeme Kodu"
        Me.GridColumn57.FieldName = "CODE"
        Me.GridColumn57.Name = "GridColumn57"
        Me.GridColumn57.OptionsColumn.AllowEdit = False
        Me.GridColumn57.Visible = True
        Me.GridColumn57.VisibleIndex = 1
        Me.GridColumn57.Width = 110
        Me.GridColumn58.Caption = "Malzeme Adı"
        Me.GridColumn58.FieldName = "NAME"
        Me.GridColumn58.Name = "GridColumn58"
        Me.GridColumn58.OptionsColumn.AllowEdit = False
        Me.GridColumn58.Visible = True
        Me.GridColumn58.VisibleIndex = 2
        Me.GridColumn58.Width = 220
        Me.GridColumn59.Caption = "Birim"
        Me.GridColumn59.FieldName = "BIRIM"
        Me.GridColumn59.Name = "GridColumn59"
        Me.GridColumn59.OptionsColumn.AllowEdit = False
        Me.GridColumn59.Visible = True
        Me.GridColumn59.VisibleIndex = 3
        Me.GridColumn59.Width = 110
        Me.GridColumn60.Caption = "Birim Seti"
        Me.GridColumn60.FieldName = "BSETREF"
        Me.GridColumn60.Name = "GridColumn60"
        Me.GridColumn60.OptionsColumn.AllowEdit = False
        Me.GridColumn60.Width = 110
        Me.GridColumn61.Caption = "Miktar"
        Me.GridColumn61.FieldName = "MIKTAR"
        Me.GridColumn61.ColumnEdit = Me.RepositoryItemTextEdit3
        Me.GridColumn61.Name = "GridColumn61"
        Me.GridColumn61.OptionsColumn.AllowEdit = False
        Me.GridColumn61.Visible = True
        Me.GridColumn61.VisibleIndex = 4
        Me.GridColumn61.Width = 110
        Me.GridColumn62.Caption = "İzleme"
        Me.GridColumn62.FieldName = "TRACKTYPE"
        Me.GridColumn62.ColumnEdit = Me.RepositoryItemImageComboBox9
        Me.GridColumn62.Name = "GridColumn62"
        Me.GridColumn62.OptionsColumn.AllowEdit = False
        Me.GridColumn62.Visible = True
        Me.GridColumn62.VisibleIndex = 5
        Me.GridColumn62.Width = 110
        Me.GridColumn63.Caption = "Fiş Ref"
        Me.GridColumn63.FieldName = "FISREF"
        Me.GridColumn63.Name = "GridColumn63"
        Me.GridColumn63.OptionsColumn.AllowEdit = False
        Me.GridColumn63.Width = 110
        Me.GridColumn64.Caption = "Hata"
        Me.GridColumn64.FieldName = "ERR"
        Me.GridColumn64.Name = "GridColumn64"
        Me.GridColumn64.OptionsColumn.AllowEdit = False
        Me.GridColumn64.Visible = True
        Me.GridColumn64.VisibleIndex = 6
        Me.GridColumn64.Width = 220
        '
        'GridView4
        '
        Me.GridView4.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GridColumn54, Me.GridColumn55, Me.GridColumn56, Me.GridColumn57, Me.GridColumn58, Me.GridColumn59, Me.GridColumn60, Me.GridColumn61, Me.GridColumn62, Me.GridColumn63, Me.GridColumn64})
        Me.GridView4.GridControl = Me.GridControl3
        Me.GridView4.Name = "GridView4"
        Me.GridView4.OptionsBehavior.Editable = False
        Me.GridView4.OptionsView.ColumnAutoWidth = False
        Me.GridView4.OptionsView.ShowGroupPanel = False
        Me.GridColumn65.Caption = "ID"
        Me.GridColumn65.FieldName = "ID"
        Me.GridColumn65.Name = "GridColumn65"
        Me.GridColumn65.OptionsColumn.AllowEdit = False
        Me.GridColumn65.Width = 110
        Me.GridColumn66.Caption = "Durum"
        Me.GridColumn66.FieldName = "DRM"
        Me.GridColumn66.ColumnEdit = Me.RepositoryItemImageComboBox13
        Me.GridColumn66.Name = "GridColumn66"
        Me.GridColumn66.OptionsColumn.AllowEdit = False
        Me.GridColumn66.Visible = True
        Me.GridColumn66.VisibleIndex = 0
        Me.GridColumn66.Width = 110
        Me.GridColumn67.Caption = "Tarih"
        Me.GridColumn67.FieldName = "TARIH"
        Me.GridColumn67.Name = "GridColumn67"
        Me.GridColumn67.OptionsColumn.AllowEdit = False
        Me.GridColumn67.Visible = True
        Me.GridColumn67.VisibleIndex = 1
        Me.GridColumn67.Width = 110
        Me.GridColumn68.Caption = "Fiş No"
        Me.GridColumn68.FieldName = "FISNO"
        Me.GridColumn68.Name = "GridColumn68"
        Me.GridColumn68.OptionsColumn.AllowEdit = False
        Me.GridColumn68.Visible = True
        Me.GridColumn68.VisibleIndex = 2
        Me.GridColumn68.Width = 110
        Me.GridColumn69.Caption = "Cari Ref"
        Me.GridColumn69.FieldName = "CARIREF"
        Me.GridColumn69.Name = "GridColumn69"
        Me.GridColumn69.OptionsColumn.AllowEdit = False
        Me.GridColumn69.Width = 110
        Me.GridColumn70.Caption = "Cari Kodu"
        Me.GridColumn70.FieldName = "CARIKODU"
        Me.GridColumn70.Name = "GridColumn70"
        Me.GridColumn70.OptionsColumn.AllowEdit = False
        Me.GridColumn70.Visible = True
        Me.GridColumn70.VisibleIndex = 3
        Me.GridColumn70.Width = 110
        Me.GridColumn71.Caption = "Cari Ünvanı"
        Me.GridColumn71.FieldName = "UNVAN"
        Me.GridColumn71.Name = "GridColumn71"
        Me.GridColumn71.OptionsColumn.AllowEdit = False
        Me.GridColumn71.Visible = True
        Me.GridColumn71.VisibleIndex = 4
        Me.GridColumn71.Width = 220
        Me.GridColumn72.Caption = "İşyeri"
        Me.GridColumn72.FieldName = "ISYERI"
        Me.GridColumn72.Name = "GridColumn72"
        Me.GridColumn72.OptionsColumn.AllowEdit = False
        Me.GridColumn72.Visible = True
        Me.GridColumn72.VisibleIndex = 5
        Me.GridColumn72.Width = 110
        Me.GridColumn73.Caption = "Ambar"
        Me.GridColumn73.FieldName = "AMBAR"
        Me.GridColumn73.Name = "GridColumn73"
        Me.GridColumn73.OptionsColumn.AllowEdit = False
        Me.GridColumn73.Visible = True
        Me.GridColumn73.VisibleIndex = 6
        Me.GridColumn73.Width = 110
        Me.GridColumn74.Caption = "Açıklama"
        Me.GridColumn74.FieldName = "ACK"
        Me.GridColumn74.Name = "GridColumn74"
        Me.GridColumn74.OptionsColumn.AllowEdit = False
        Me.GridColumn74.Visible = True
        Me.GridColumn74.VisibleIndex = 7
        Me.GridColumn74.Width = 220
        Me.GridColumn75.Caption = "Sipariş Ref"
        Me.GridColumn75.FieldName = "LSIPREF"
        Me.GridColumn75.Name = "GridColumn75"
        Me.GridColumn75.OptionsColumn.AllowEdit = False
        Me.GridColumn75.Width = 110
        Me.GridColumn76.Caption = "İrsaliye Ref"
        Me.GridColumn76.FieldName = "LFREF"
        Me.GridColumn76.Name = "GridColumn76"
        Me.GridColumn76.OptionsColumn.AllowEdit = False
        Me.GridColumn76.Width = 110
        '
        'GridView6
        '
        Me.GridView6.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GridColumn65, Me.GridColumn66, Me.GridColumn67, Me.GridColumn68, Me.GridColumn69, Me.GridColumn70, Me.GridColumn71, Me.GridColumn72, Me.GridColumn73, Me.GridColumn74, Me.GridColumn75, Me.GridColumn76})
        Me.GridView6.GridControl = Me.GridControl4
        Me.GridView6.Name = "GridView6"
        Me.GridView6.OptionsBehavior.Editable = False
        Me.GridView6.OptionsView.ColumnAutoWidth = False
        Me.GridView6.OptionsView.ShowGroupPanel = False
        '
        'GridControl1
        '
        Me.GridControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridControl1.Location = New System.Drawing.Point(5, 175)
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemImageComboBox1, Me.RepositoryItemImageComboBox2, Me.RepositoryItemTextEdit1})
        Me.GridControl1.Size = New System.Drawing.Size(1258, 440)
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'GridControl2
        '
        Me.GridControl2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridControl2.Location = New System.Drawing.Point(5, 50)
        Me.GridControl2.MainView = Me.GridView2
        Me.GridControl2.Name = "GridControl2"
        Me.GridControl2.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemImageComboBox3, Me.RepositoryItemImageComboBox5, Me.RepositoryItemImageComboBox6, Me.RepositoryItemTextEdit2})
        Me.GridControl2.Size = New System.Drawing.Size(1258, 565)
        Me.GridControl2.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView2, Me.GridView3})
        '
        'GridControl3
        '
        Me.GridControl3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridControl3.Location = New System.Drawing.Point(5, 50)
        Me.GridControl3.MainView = Me.GridView5
        Me.GridControl3.Name = "GridControl3"
        Me.GridControl3.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemImageComboBox7, Me.RepositoryItemImageComboBox9, Me.RepositoryItemTextEdit3})
        Me.GridControl3.Size = New System.Drawing.Size(1258, 565)
        Me.GridControl3.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView5, Me.GridView4})
        '
        'GridControl4
        '
        Me.GridControl4.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridControl4.Location = New System.Drawing.Point(5, 50)
        Me.GridControl4.MainView = Me.GridView6
        Me.GridControl4.Name = "GridControl4"
        Me.GridControl4.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemImageComboBox13})
        Me.GridControl4.Size = New System.Drawing.Size(1258, 565)
        Me.GridControl4.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView6})
        '
        'GroupBox1
        '
        Me.GroupBox1.Location = New System.Drawing.Point(5, 5)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(330, 85)
        Me.GroupBox1.Text = "Çıkış"
        Me.GroupBox1.Controls.Add(Me.LabelControl5)
        Me.GroupBox1.Controls.Add(Me.cikisisyr)
        Me.GroupBox1.Controls.Add(Me.LabelControl34)
        Me.GroupBox1.Controls.Add(Me.cikisambar)
        '
        'LabelControl5
        '
        Me.LabelControl5.Location = New System.Drawing.Point(10, 25)
        Me.LabelControl5.Name = "LabelControl5"
        Me.LabelControl5.Size = New System.Drawing.Size(60, 16)
        Me.LabelControl5.Text = "İşyeri:"
        '
        'cikisisyr
        '
        Me.cikisisyr.Location = New System.Drawing.Point(75, 22)
        Me.cikisisyr.Name = "cikisisyr"
        Me.cikisisyr.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cikisisyr.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cikisisyr.Size = New System.Drawing.Size(245, 22)
        '
        'LabelControl34
        '
        Me.LabelControl34.Location = New System.Drawing.Point(10, 55)
        Me.LabelControl34.Name = "LabelControl34"
        Me.LabelControl34.Size = New System.Drawing.Size(60, 16)
        Me.LabelControl34.Text = "Ambar:"
        '
        'cikisambar
        '
        Me.cikisambar.Location = New System.Drawing.Point(75, 52)
        Me.cikisambar.Name = "cikisambar"
        Me.cikisambar.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cikisambar.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cikisambar.Size = New System.Drawing.Size(245, 22)
        '
        'GroupBox2
        '
        Me.GroupBox2.Location = New System.Drawing.Point(345, 5)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(330, 85)
        Me.GroupBox2.Text = "Giriş"
        Me.GroupBox2.Controls.Add(Me.LabelControl2)
        Me.GroupBox2.Controls.Add(Me.girisisyr)
        Me.GroupBox2.Controls.Add(Me.LabelControl1)
        Me.GroupBox2.Controls.Add(Me.girisambar)
        '
        'LabelControl2
        '
        Me.LabelControl2.Location = New System.Drawing.Point(10, 25)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(60, 16)
        Me.LabelControl2.Text = "İşyeri:"
        '
        'girisisyr
        '
        Me.girisisyr.Location = New System.Drawing.Point(75, 22)
        Me.girisisyr.Name = "girisisyr"
        Me.girisisyr.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.girisisyr.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.girisisyr.Size = New System.Drawing.Size(245, 22)
        '
        'LabelControl1
        '
        Me.LabelControl1.Location = New System.Drawing.Point(10, 55)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(60, 16)
        Me.LabelControl1.Text = "Ambar:"
        '
        'girisambar
        '
        Me.girisambar.Location = New System.Drawing.Point(75, 52)
        Me.girisambar.Name = "girisambar"
        Me.girisambar.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.girisambar.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.girisambar.Size = New System.Drawing.Size(245, 22)
        '
        'GroupBox3
        '
        Me.GroupBox3.Location = New System.Drawing.Point(685, 5)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(420, 85)
        Me.GroupBox3.Text = "Cari"
        Me.GroupBox3.Controls.Add(Me.LabelControl17)
        Me.GroupBox3.Controls.Add(Me.crkod)
        Me.GroupBox3.Controls.Add(Me.LabelControl16)
        Me.GroupBox3.Controls.Add(Me.unvan)
        '
        'LabelControl17
        '
        Me.LabelControl17.Location = New System.Drawing.Point(10, 25)
        Me.LabelControl17.Name = "LabelControl17"
        Me.LabelControl17.Size = New System.Drawing.Size(60, 16)
        Me.LabelControl17.Text = "Kodu:"
        '
        'crkod
        '
        Me.crkod.Location = New System.Drawing.Point(75, 22)
        Me.crkod.Name = "crkod"
        Me.crkod.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton, New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Clear)})
        Me.crkod.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.crkod.Size = New System.Drawing.Size(335, 22)
        '
        'LabelControl16
        '
        Me.LabelControl16.Location = New System.Drawing.Point(10, 55)
        Me.LabelControl16.Name = "LabelControl16"
        Me.LabelControl16.Size = New System.Drawing.Size(60, 16)
        Me.LabelControl16.Text = "Ünvanı:"
        '
        'unvan
        '
        Me.unvan.Location = New System.Drawing.Point(75, 52)
        Me.unvan.Name = "unvan"
        Me.unvan.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton, New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Clear)})
        Me.unvan.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.unvan.Size = New System.Drawing.Size(335, 22)
        '
        'LabelControl6
        '
        Me.LabelControl6.Location = New System.Drawing.Point(10, 103)
        Me.LabelControl6.Name = "LabelControl6"
        Me.LabelControl6.Size = New System.Drawing.Size(70, 16)
        Me.LabelControl6.Text = "Tarih:"
        '
        'tarih
        '
        Me.tarih.Location = New System.Drawing.Point(85, 100)
        Me.tarih.Name = "tarih"
        Me.tarih.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.tarih.Size = New System.Drawing.Size(150, 22)
        '
        'LabelControl4
        '
        Me.LabelControl4.Location = New System.Drawing.Point(250, 103)
        Me.LabelControl4.Name = "LabelControl4"
        Me.LabelControl4.Size = New System.Drawing.Size(85, 16)
        Me.LabelControl4.Text = "Teslim Alan:"
        '
        'tatext
        '
        Me.tatext.Location = New System.Drawing.Point(340, 100)
        Me.tatext.Name = "tatext"
        Me.tatext.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.tatext.Size = New System.Drawing.Size(200, 22)
        '
        'LabelControl3
        '
        Me.LabelControl3.Location = New System.Drawing.Point(555, 103)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(70, 16)
        Me.LabelControl3.Text = "Açıklama:"
        '
        'ack
        '
        Me.ack.Location = New System.Drawing.Point(630, 100)
        Me.ack.Name = "ack"
        Me.ack.Properties.MaxLength = 50
        Me.ack.Size = New System.Drawing.Size(475, 22)
        '
        'LabelControl7
        '
        Me.LabelControl7.Location = New System.Drawing.Point(10, 138)
        Me.LabelControl7.Name = "LabelControl7"
        Me.LabelControl7.Size = New System.Drawing.Size(70, 16)
        Me.LabelControl7.Text = "Barkod:"
        '
        'bartex
        '
        Me.bartex.Location = New System.Drawing.Point(85, 135)
        Me.bartex.Name = "bartex"
        Me.bartex.Properties.MaxLength = 50
        Me.bartex.Size = New System.Drawing.Size(250, 22)
        '
        'SimpleButton2
        '
        Me.SimpleButton2.Location = New System.Drawing.Point(350, 131)
        Me.SimpleButton2.Name = "SimpleButton2"
        Me.SimpleButton2.Size = New System.Drawing.Size(120, 30)
        Me.SimpleButton2.Text = "Malzeme Ekle"
        '
        'SimpleButton7
        '
        Me.SimpleButton7.Location = New System.Drawing.Point(477, 131)
        Me.SimpleButton7.Name = "SimpleButton7"
        Me.SimpleButton7.Size = New System.Drawing.Size(120, 30)
        Me.SimpleButton7.Text = "Seri/Lot"
        '
        'SimpleButton3
        '
        Me.SimpleButton3.Location = New System.Drawing.Point(604, 131)
        Me.SimpleButton3.Name = "SimpleButton3"
        Me.SimpleButton3.Size = New System.Drawing.Size(120, 30)
        Me.SimpleButton3.Text = "Satır Sil"
        '
        'SimpleButton4
        '
        Me.SimpleButton4.Location = New System.Drawing.Point(731, 131)
        Me.SimpleButton4.Name = "SimpleButton4"
        Me.SimpleButton4.Size = New System.Drawing.Size(120, 30)
        Me.SimpleButton4.Text = "Tümünü Sil"
        '
        'SimpleButton5
        '
        Me.SimpleButton5.Location = New System.Drawing.Point(858, 131)
        Me.SimpleButton5.Name = "SimpleButton5"
        Me.SimpleButton5.Size = New System.Drawing.Size(120, 30)
        Me.SimpleButton5.Text = "Yenile"
        '
        'SimpleButton6
        '
        Me.SimpleButton6.Location = New System.Drawing.Point(985, 131)
        Me.SimpleButton6.Name = "SimpleButton6"
        Me.SimpleButton6.Size = New System.Drawing.Size(120, 30)
        Me.SimpleButton6.Text = "Yazı Tipi"
        '
        'SimpleButton1
        '
        Me.SimpleButton1.Location = New System.Drawing.Point(1112, 131)
        Me.SimpleButton1.Name = "SimpleButton1"
        Me.SimpleButton1.Size = New System.Drawing.Size(120, 30)
        Me.SimpleButton1.Text = "Kaydet"
        '
        'SimpleButton8
        '
        Me.SimpleButton8.Location = New System.Drawing.Point(5, 8)
        Me.SimpleButton8.Name = "SimpleButton8"
        Me.SimpleButton8.Size = New System.Drawing.Size(120, 30)
        Me.SimpleButton8.Text = "Çıkış Onayı"
        '
        'SimpleButton9
        '
        Me.SimpleButton9.Location = New System.Drawing.Point(132, 8)
        Me.SimpleButton9.Name = "SimpleButton9"
        Me.SimpleButton9.Size = New System.Drawing.Size(120, 30)
        Me.SimpleButton9.Text = "Giriş Onayı"
        '
        'SimpleButton10
        '
        Me.SimpleButton10.Location = New System.Drawing.Point(259, 8)
        Me.SimpleButton10.Name = "SimpleButton10"
        Me.SimpleButton10.Size = New System.Drawing.Size(120, 30)
        Me.SimpleButton10.Text = "Yenile"
        '
        'SimpleButton11
        '
        Me.SimpleButton11.Location = New System.Drawing.Point(386, 8)
        Me.SimpleButton11.Name = "SimpleButton11"
        Me.SimpleButton11.Size = New System.Drawing.Size(120, 30)
        Me.SimpleButton11.Text = ""
        Me.SimpleButton11.Visible = False
        '
        'SimpleButton12
        '
        Me.SimpleButton12.Location = New System.Drawing.Point(5, 8)
        Me.SimpleButton12.Name = "SimpleButton12"
        Me.SimpleButton12.Size = New System.Drawing.Size(120, 30)
        Me.SimpleButton12.Text = "Yenile"
        '
        'SimpleButton16
        '
        Me.SimpleButton16.Location = New System.Drawing.Point(5, 8)
        Me.SimpleButton16.Name = "SimpleButton16"
        Me.SimpleButton16.Size = New System.Drawing.Size(120, 30)
        Me.SimpleButton16.Text = "Yeni"
        '
        'SimpleButton17
        '
        Me.SimpleButton17.Location = New System.Drawing.Point(132, 8)
        Me.SimpleButton17.Name = "SimpleButton17"
        Me.SimpleButton17.Size = New System.Drawing.Size(120, 30)
        Me.SimpleButton17.Text = "Değiştir"
        '
        'SimpleButton13
        '
        Me.SimpleButton13.Location = New System.Drawing.Point(259, 8)
        Me.SimpleButton13.Name = "SimpleButton13"
        Me.SimpleButton13.Size = New System.Drawing.Size(120, 30)
        Me.SimpleButton13.Text = "İncele"
        '
        'SimpleButton15
        '
        Me.SimpleButton15.Location = New System.Drawing.Point(386, 8)
        Me.SimpleButton15.Name = "SimpleButton15"
        Me.SimpleButton15.Size = New System.Drawing.Size(120, 30)
        Me.SimpleButton15.Text = "Sil"
        '
        'SimpleButton14
        '
        Me.SimpleButton14.Location = New System.Drawing.Point(513, 8)
        Me.SimpleButton14.Name = "SimpleButton14"
        Me.SimpleButton14.Size = New System.Drawing.Size(120, 30)
        Me.SimpleButton14.Text = "Yenile"
        '
        'logofispanel
        '
        Me.logofispanel.Location = New System.Drawing.Point(480, 250)
        Me.logofispanel.Name = "logofispanel"
        Me.logofispanel.Controls.Add(Me.Label1)
        Me.logofispanel.Visible = False
        Me.logofispanel.Size = New System.Drawing.Size(300, 80)
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(10, 25)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(280, 30)
        Me.Label1.Text = "Fiş İşleniyor, Lütfen Bekleyin..."
        '
        'TabFormContentContainer1
        '
        Me.TabFormContentContainer1.Controls.Add(Me.GroupBox1)
        Me.TabFormContentContainer1.Controls.Add(Me.GroupBox2)
        Me.TabFormContentContainer1.Controls.Add(Me.GroupBox3)
        Me.TabFormContentContainer1.Controls.Add(Me.LabelControl6)
        Me.TabFormContentContainer1.Controls.Add(Me.tarih)
        Me.TabFormContentContainer1.Controls.Add(Me.LabelControl4)
        Me.TabFormContentContainer1.Controls.Add(Me.tatext)
        Me.TabFormContentContainer1.Controls.Add(Me.LabelControl3)
        Me.TabFormContentContainer1.Controls.Add(Me.ack)
        Me.TabFormContentContainer1.Controls.Add(Me.LabelControl7)
        Me.TabFormContentContainer1.Controls.Add(Me.bartex)
        Me.TabFormContentContainer1.Controls.Add(Me.SimpleButton2)
        Me.TabFormContentContainer1.Controls.Add(Me.SimpleButton7)
        Me.TabFormContentContainer1.Controls.Add(Me.SimpleButton3)
        Me.TabFormContentContainer1.Controls.Add(Me.SimpleButton4)
        Me.TabFormContentContainer1.Controls.Add(Me.SimpleButton5)
        Me.TabFormContentContainer1.Controls.Add(Me.SimpleButton6)
        Me.TabFormContentContainer1.Controls.Add(Me.SimpleButton1)
        Me.TabFormContentContainer1.Controls.Add(Me.GridControl1)
        Me.TabFormContentContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabFormContentContainer1.Name = "TabFormContentContainer1"
        Me.TabFormContentContainer1.Size = New System.Drawing.Size(1270, 620)
        Me.TabFormPage1.ContentContainer = Me.TabFormContentContainer1
        Me.TabFormPage1.Name = "TabFormPage1"
        Me.TabFormPage1.Text = "Depo Transfer"
        '
        'TabFormContentContainer2
        '
        Me.TabFormContentContainer2.Controls.Add(Me.logofispanel)
        Me.TabFormContentContainer2.Controls.Add(Me.SimpleButton8)
        Me.TabFormContentContainer2.Controls.Add(Me.SimpleButton9)
        Me.TabFormContentContainer2.Controls.Add(Me.SimpleButton10)
        Me.TabFormContentContainer2.Controls.Add(Me.SimpleButton11)
        Me.TabFormContentContainer2.Controls.Add(Me.GridControl2)
        Me.TabFormContentContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabFormContentContainer2.Name = "TabFormContentContainer2"
        Me.TabFormContentContainer2.Size = New System.Drawing.Size(1270, 620)
        Me.TabFormPage2.ContentContainer = Me.TabFormContentContainer2
        Me.TabFormPage2.Name = "TabFormPage2"
        Me.TabFormPage2.Text = "Onay Bekleyenler"
        '
        'TabFormContentContainer3
        '
        Me.TabFormContentContainer3.Controls.Add(Me.SimpleButton12)
        Me.TabFormContentContainer3.Controls.Add(Me.GridControl3)
        Me.TabFormContentContainer3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabFormContentContainer3.Name = "TabFormContentContainer3"
        Me.TabFormContentContainer3.Size = New System.Drawing.Size(1270, 620)
        Me.TabFormPage3.ContentContainer = Me.TabFormContentContainer3
        Me.TabFormPage3.Name = "TabFormPage3"
        Me.TabFormPage3.Text = "Transfer Listesi"
        '
        'TabFormContentContainer4
        '
        Me.TabFormContentContainer4.Controls.Add(Me.SimpleButton16)
        Me.TabFormContentContainer4.Controls.Add(Me.SimpleButton17)
        Me.TabFormContentContainer4.Controls.Add(Me.SimpleButton13)
        Me.TabFormContentContainer4.Controls.Add(Me.SimpleButton15)
        Me.TabFormContentContainer4.Controls.Add(Me.SimpleButton14)
        Me.TabFormContentContainer4.Controls.Add(Me.GridControl4)
        Me.TabFormContentContainer4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabFormContentContainer4.Name = "TabFormContentContainer4"
        Me.TabFormContentContainer4.Size = New System.Drawing.Size(1270, 620)
        Me.TabFormPage4.ContentContainer = Me.TabFormContentContainer4
        Me.TabFormPage4.Name = "TabFormPage4"
        Me.TabFormPage4.Text = "Mal Kabul"
        '
        'TabFormControl1
        '
        Me.TabFormControl1.Pages.Add(Me.TabFormPage1)
        Me.TabFormControl1.Pages.Add(Me.TabFormPage2)
        Me.TabFormControl1.Pages.Add(Me.TabFormPage3)
        Me.TabFormControl1.Pages.Add(Me.TabFormPage4)
        Me.TabFormControl1.Manager = Me.BarManager1
        Me.TabFormControl1.Name = "TabFormControl1"
        Me.TabFormControl1.SelectedPage = Me.TabFormPage1
        Me.TabFormControl1.TabForm = Me
        Me.TabFormControl1.TitleItemLinks.Add(Me.BarSubItem1)
        Me.TabFormControl1.TitleItemLinks.Add(Me.BarSubItem2)
        '
        'conservertimer
        '
        Me.conservertimer.Enabled = True
        Me.conservertimer.Interval = 3000
        '
        'DepoForm
        '
        Me.ClientSize = New System.Drawing.Size(1270, 720)
        Me.Controls.Add(Me.TabFormContentContainer4)
        Me.Controls.Add(Me.TabFormContentContainer3)
        Me.Controls.Add(Me.TabFormContentContainer2)
        Me.Controls.Add(Me.TabFormContentContainer1)
        Me.Controls.Add(Me.TabFormControl1)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "DepoForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TabFormControl = Me.TabFormControl1
        Me.Text = "Depo Yönetim Sistemi"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControl2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControl3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControl4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PopupMenu1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PopupMenu2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PopupMenu3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PopupMenu4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ımageCollection1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ımageCollection2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ımageCollection3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabFormContentContainer1.ResumeLayout(False)
        Me.TabFormContentContainer2.ResumeLayout(False)
        Me.TabFormContentContainer3.ResumeLayout(False)
        Me.TabFormContentContainer4.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub
End Class
