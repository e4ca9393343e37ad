<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class proseskalitegirisform
    Inherits DevExpress.XtraEditors.XtraForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(proseskalitegirisform))
        Me.btnOk = New DevExpress.XtraEditors.SimpleButton()
        Me.btnCancel = New DevExpress.XtraEditors.SimpleButton()
        Me.Container1 = New DevExpress.XtraEditors.XtraScrollableControl()
        Me.BehaviorManager1 = New DevExpress.Utils.Behaviors.BehaviorManager(Me.components)
        Me.lblMamulResimleri = New DevExpress.XtraEditors.LabelControl()
        Me.peMamulResimleri = New DevExpress.XtraEditors.PictureEdit()
        Me.btnGoruntuGoster = New DevExpress.XtraEditors.SimpleButton()
        Me.cbMamulResimleri = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.PanelControl1 = New DevExpress.XtraEditors.PanelControl()
        Me.teKullanici = New DevExpress.XtraEditors.TextEdit()
        Me.teTarih = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl5 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.teUretimBelgeNo = New DevExpress.XtraEditors.TextEdit()
        Me.teUretimNo = New DevExpress.XtraEditors.TextEdit()
        Me.teKontrolFormAdi = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl4 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.XtraTabControl1 = New DevExpress.XtraTab.XtraTabControl()
        Me.XtraTabPage1 = New DevExpress.XtraTab.XtraTabPage()
        Me.XtraTabPage2 = New DevExpress.XtraTab.XtraTabPage()
        Me.GridControlOzellikMamul = New DevExpress.XtraGrid.GridControl()
        Me.GridViewOzellikMamul = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.clmMamulMamul = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.clmMamulOzellik = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.clmMamulDeger = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.XtraTabPage3 = New DevExpress.XtraTab.XtraTabPage()
        Me.GridControlOzellikRota = New DevExpress.XtraGrid.GridControl()
        Me.GridViewOzellikRota = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.clmRotaOperasyon = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.clmRotaOzellik = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.clmRotaDeger = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.lblOzellikler = New DevExpress.XtraEditors.LabelControl()
        CType(Me.BehaviorManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.peMamulResimleri.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbMamulResimleri.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl1.SuspendLayout()
        CType(Me.teKullanici.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.teTarih.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.teUretimBelgeNo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.teUretimNo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.teKontrolFormAdi.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabControl1.SuspendLayout()
        Me.XtraTabPage2.SuspendLayout()
        CType(Me.GridControlOzellikMamul, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridViewOzellikMamul, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabPage3.SuspendLayout()
        CType(Me.GridControlOzellikRota, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridViewOzellikRota, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOk.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.btnOk.Appearance.Options.UseFont = True
        Me.btnOk.Location = New System.Drawing.Point(881, 636)
        Me.btnOk.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(125, 42)
        Me.btnOk.TabIndex = 1
        Me.btnOk.Text = "Kaydet"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.btnCancel.Appearance.Options.UseFont = True
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(1010, 636)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(124, 42)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Kapat"
        '
        'Container1
        '
        Me.Container1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Container1.Location = New System.Drawing.Point(12, 241)
        Me.Container1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Container1.Name = "Container1"
        Me.Container1.Size = New System.Drawing.Size(570, 436)
        Me.Container1.TabIndex = 3
        '
        'lblMamulResimleri
        '
        Me.lblMamulResimleri.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblMamulResimleri.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.lblMamulResimleri.Appearance.Options.UseFont = True
        Me.lblMamulResimleri.Location = New System.Drawing.Point(881, 15)
        Me.lblMamulResimleri.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.lblMamulResimleri.Name = "lblMamulResimleri"
        Me.lblMamulResimleri.Size = New System.Drawing.Size(147, 24)
        Me.lblMamulResimleri.TabIndex = 4
        Me.lblMamulResimleri.Text = "Mamul Resimleri"
        '
        'peMamulResimleri
        '
        Me.peMamulResimleri.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.peMamulResimleri.Cursor = System.Windows.Forms.Cursors.Default
        Me.peMamulResimleri.Location = New System.Drawing.Point(881, 85)
        Me.peMamulResimleri.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.peMamulResimleri.Name = "peMamulResimleri"
        Me.peMamulResimleri.Properties.ShowCameraMenuItem = DevExpress.XtraEditors.Controls.CameraMenuItemVisibility.Auto
        Me.peMamulResimleri.Properties.ShowMenu = False
        Me.peMamulResimleri.Properties.SizeMode = DevExpress.XtraEditors.Controls.PictureSizeMode.Zoom
        Me.peMamulResimleri.Properties.ZoomAccelerationFactor = 1.0R
        Me.peMamulResimleri.Size = New System.Drawing.Size(253, 222)
        Me.peMamulResimleri.TabIndex = 6
        '
        'btnGoruntuGoster
        '
        Me.btnGoruntuGoster.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnGoruntuGoster.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.btnGoruntuGoster.Appearance.Options.UseFont = True
        Me.btnGoruntuGoster.Location = New System.Drawing.Point(881, 314)
        Me.btnGoruntuGoster.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnGoruntuGoster.Name = "btnGoruntuGoster"
        Me.btnGoruntuGoster.Size = New System.Drawing.Size(253, 42)
        Me.btnGoruntuGoster.TabIndex = 7
        Me.btnGoruntuGoster.Text = "Göster"
        '
        'cbMamulResimleri
        '
        Me.cbMamulResimleri.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbMamulResimleri.Location = New System.Drawing.Point(881, 46)
        Me.cbMamulResimleri.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cbMamulResimleri.Name = "cbMamulResimleri"
        Me.cbMamulResimleri.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.cbMamulResimleri.Properties.Appearance.Options.UseFont = True
        Me.cbMamulResimleri.Properties.AppearanceDropDown.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.cbMamulResimleri.Properties.AppearanceDropDown.Options.UseFont = True
        Me.cbMamulResimleri.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbMamulResimleri.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cbMamulResimleri.Size = New System.Drawing.Size(253, 30)
        Me.cbMamulResimleri.TabIndex = 0
        '
        'PanelControl1
        '
        Me.PanelControl1.Controls.Add(Me.teKullanici)
        Me.PanelControl1.Controls.Add(Me.teTarih)
        Me.PanelControl1.Controls.Add(Me.LabelControl5)
        Me.PanelControl1.Controls.Add(Me.LabelControl1)
        Me.PanelControl1.Controls.Add(Me.teUretimBelgeNo)
        Me.PanelControl1.Controls.Add(Me.teUretimNo)
        Me.PanelControl1.Controls.Add(Me.teKontrolFormAdi)
        Me.PanelControl1.Controls.Add(Me.LabelControl4)
        Me.PanelControl1.Controls.Add(Me.LabelControl3)
        Me.PanelControl1.Controls.Add(Me.LabelControl2)
        Me.PanelControl1.Location = New System.Drawing.Point(14, 15)
        Me.PanelControl1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.PanelControl1.Name = "PanelControl1"
        Me.PanelControl1.Size = New System.Drawing.Size(568, 220)
        Me.PanelControl1.TabIndex = 8
        '
        'teKullanici
        '
        Me.teKullanici.Location = New System.Drawing.Point(180, 175)
        Me.teKullanici.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.teKullanici.Name = "teKullanici"
        Me.teKullanici.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.teKullanici.Properties.Appearance.Options.UseFont = True
        Me.teKullanici.Properties.ReadOnly = True
        Me.teKullanici.Size = New System.Drawing.Size(365, 30)
        Me.teKullanici.TabIndex = 5
        '
        'teTarih
        '
        Me.teTarih.Location = New System.Drawing.Point(180, 135)
        Me.teTarih.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.teTarih.Name = "teTarih"
        Me.teTarih.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.teTarih.Properties.Appearance.Options.UseFont = True
        Me.teTarih.Properties.ReadOnly = True
        Me.teTarih.Size = New System.Drawing.Size(365, 30)
        Me.teTarih.TabIndex = 5
        '
        'LabelControl5
        '
        Me.LabelControl5.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.LabelControl5.Appearance.Options.UseFont = True
        Me.LabelControl5.Location = New System.Drawing.Point(23, 178)
        Me.LabelControl5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.LabelControl5.Name = "LabelControl5"
        Me.LabelControl5.Size = New System.Drawing.Size(81, 24)
        Me.LabelControl5.TabIndex = 4
        Me.LabelControl5.Text = "Kullanıcı:"
        '
        'LabelControl1
        '
        Me.LabelControl1.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.LabelControl1.Appearance.Options.UseFont = True
        Me.LabelControl1.Location = New System.Drawing.Point(23, 139)
        Me.LabelControl1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(53, 24)
        Me.LabelControl1.TabIndex = 3
        Me.LabelControl1.Text = "Tarih:"
        '
        'teUretimBelgeNo
        '
        Me.teUretimBelgeNo.Location = New System.Drawing.Point(180, 96)
        Me.teUretimBelgeNo.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.teUretimBelgeNo.Name = "teUretimBelgeNo"
        Me.teUretimBelgeNo.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.teUretimBelgeNo.Properties.Appearance.Options.UseFont = True
        Me.teUretimBelgeNo.Properties.ReadOnly = True
        Me.teUretimBelgeNo.Size = New System.Drawing.Size(365, 30)
        Me.teUretimBelgeNo.TabIndex = 2
        '
        'teUretimNo
        '
        Me.teUretimNo.Location = New System.Drawing.Point(180, 57)
        Me.teUretimNo.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.teUretimNo.Name = "teUretimNo"
        Me.teUretimNo.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.teUretimNo.Properties.Appearance.Options.UseFont = True
        Me.teUretimNo.Properties.ReadOnly = True
        Me.teUretimNo.Size = New System.Drawing.Size(365, 30)
        Me.teUretimNo.TabIndex = 2
        '
        'teKontrolFormAdi
        '
        Me.teKontrolFormAdi.Location = New System.Drawing.Point(180, 17)
        Me.teKontrolFormAdi.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.teKontrolFormAdi.Name = "teKontrolFormAdi"
        Me.teKontrolFormAdi.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.teKontrolFormAdi.Properties.Appearance.Options.UseFont = True
        Me.teKontrolFormAdi.Properties.ReadOnly = True
        Me.teKontrolFormAdi.Size = New System.Drawing.Size(365, 30)
        Me.teKontrolFormAdi.TabIndex = 2
        '
        'LabelControl4
        '
        Me.LabelControl4.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.LabelControl4.Appearance.Options.UseFont = True
        Me.LabelControl4.Location = New System.Drawing.Point(23, 100)
        Me.LabelControl4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.LabelControl4.Name = "LabelControl4"
        Me.LabelControl4.Size = New System.Drawing.Size(153, 24)
        Me.LabelControl4.TabIndex = 1
        Me.LabelControl4.Text = "Üretim Belge No:"
        '
        'LabelControl3
        '
        Me.LabelControl3.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.LabelControl3.Appearance.Options.UseFont = True
        Me.LabelControl3.Location = New System.Drawing.Point(23, 60)
        Me.LabelControl3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(97, 24)
        Me.LabelControl3.TabIndex = 1
        Me.LabelControl3.Text = "Üretim No:"
        '
        'LabelControl2
        '
        Me.LabelControl2.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.LabelControl2.Appearance.Options.UseFont = True
        Me.LabelControl2.Location = New System.Drawing.Point(23, 21)
        Me.LabelControl2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(156, 24)
        Me.LabelControl2.TabIndex = 0
        Me.LabelControl2.Text = "Kontrol Form Adı:"
        '
        'XtraTabControl1
        '
        Me.XtraTabControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.XtraTabControl1.Location = New System.Drawing.Point(591, 46)
        Me.XtraTabControl1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.XtraTabControl1.Name = "XtraTabControl1"
        Me.XtraTabControl1.SelectedTabPage = Me.XtraTabPage1
        Me.XtraTabControl1.Size = New System.Drawing.Size(285, 633)
        Me.XtraTabControl1.TabIndex = 9
        Me.XtraTabControl1.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPage1, Me.XtraTabPage2, Me.XtraTabPage3})
        '
        'XtraTabPage1
        '
        Me.XtraTabPage1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.XtraTabPage1.Name = "XtraTabPage1"
        Me.XtraTabPage1.Size = New System.Drawing.Size(278, 599)
        Me.XtraTabPage1.Text = "Üretim"
        '
        'XtraTabPage2
        '
        Me.XtraTabPage2.Controls.Add(Me.GridControlOzellikMamul)
        Me.XtraTabPage2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.XtraTabPage2.Name = "XtraTabPage2"
        Me.XtraTabPage2.Size = New System.Drawing.Size(278, 599)
        Me.XtraTabPage2.Text = "Mamul"
        '
        'GridControlOzellikMamul
        '
        Me.GridControlOzellikMamul.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControlOzellikMamul.EmbeddedNavigator.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GridControlOzellikMamul.Location = New System.Drawing.Point(0, 0)
        Me.GridControlOzellikMamul.MainView = Me.GridViewOzellikMamul
        Me.GridControlOzellikMamul.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GridControlOzellikMamul.Name = "GridControlOzellikMamul"
        Me.GridControlOzellikMamul.Size = New System.Drawing.Size(278, 599)
        Me.GridControlOzellikMamul.TabIndex = 0
        Me.GridControlOzellikMamul.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridViewOzellikMamul})
        '
        'GridViewOzellikMamul
        '
        Me.GridViewOzellikMamul.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.clmMamulMamul, Me.clmMamulOzellik, Me.clmMamulDeger})
        Me.GridViewOzellikMamul.GridControl = Me.GridControlOzellikMamul
        Me.GridViewOzellikMamul.GroupCount = 1
        Me.GridViewOzellikMamul.Name = "GridViewOzellikMamul"
        Me.GridViewOzellikMamul.OptionsBehavior.AutoExpandAllGroups = True
        Me.GridViewOzellikMamul.OptionsBehavior.Editable = False
        Me.GridViewOzellikMamul.OptionsCustomization.AllowColumnMoving = False
        Me.GridViewOzellikMamul.OptionsCustomization.AllowColumnResizing = False
        Me.GridViewOzellikMamul.OptionsCustomization.AllowFilter = False
        Me.GridViewOzellikMamul.OptionsCustomization.AllowGroup = False
        Me.GridViewOzellikMamul.OptionsCustomization.AllowQuickHideColumns = False
        Me.GridViewOzellikMamul.OptionsCustomization.AllowSort = False
        Me.GridViewOzellikMamul.OptionsMenu.EnableColumnMenu = False
        Me.GridViewOzellikMamul.OptionsMenu.EnableFooterMenu = False
        Me.GridViewOzellikMamul.OptionsMenu.EnableGroupPanelMenu = False
        Me.GridViewOzellikMamul.OptionsMenu.ShowAutoFilterRowItem = False
        Me.GridViewOzellikMamul.OptionsMenu.ShowDateTimeGroupIntervalItems = False
        Me.GridViewOzellikMamul.OptionsMenu.ShowGroupSortSummaryItems = False
        Me.GridViewOzellikMamul.OptionsMenu.ShowSplitItem = False
        Me.GridViewOzellikMamul.OptionsView.ShowDetailButtons = False
        Me.GridViewOzellikMamul.OptionsView.ShowGroupExpandCollapseButtons = False
        Me.GridViewOzellikMamul.OptionsView.ShowGroupPanel = False
        Me.GridViewOzellikMamul.OptionsView.ShowIndicator = False
        Me.GridViewOzellikMamul.SortInfo.AddRange(New DevExpress.XtraGrid.Columns.GridColumnSortInfo() {New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.clmMamulMamul, DevExpress.Data.ColumnSortOrder.Ascending)})
        '
        'clmMamulMamul
        '
        Me.clmMamulMamul.AppearanceHeader.Options.UseTextOptions = True
        Me.clmMamulMamul.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.clmMamulMamul.Caption = "Mamul"
        Me.clmMamulMamul.FieldName = "Title"
        Me.clmMamulMamul.Name = "clmMamulMamul"
        Me.clmMamulMamul.Visible = True
        Me.clmMamulMamul.VisibleIndex = 0
        '
        'clmMamulOzellik
        '
        Me.clmMamulOzellik.AppearanceHeader.Options.UseTextOptions = True
        Me.clmMamulOzellik.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.clmMamulOzellik.Caption = "Özellik"
        Me.clmMamulOzellik.FieldName = "Ozellik"
        Me.clmMamulOzellik.Name = "clmMamulOzellik"
        Me.clmMamulOzellik.Visible = True
        Me.clmMamulOzellik.VisibleIndex = 0
        '
        'clmMamulDeger
        '
        Me.clmMamulDeger.AppearanceHeader.Options.UseTextOptions = True
        Me.clmMamulDeger.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.clmMamulDeger.Caption = "Değer"
        Me.clmMamulDeger.FieldName = "Deger"
        Me.clmMamulDeger.Name = "clmMamulDeger"
        Me.clmMamulDeger.Visible = True
        Me.clmMamulDeger.VisibleIndex = 1
        '
        'XtraTabPage3
        '
        Me.XtraTabPage3.Controls.Add(Me.GridControlOzellikRota)
        Me.XtraTabPage3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.XtraTabPage3.Name = "XtraTabPage3"
        Me.XtraTabPage3.Size = New System.Drawing.Size(278, 599)
        Me.XtraTabPage3.Text = "Rota"
        '
        'GridControlOzellikRota
        '
        Me.GridControlOzellikRota.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControlOzellikRota.EmbeddedNavigator.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GridControlOzellikRota.Location = New System.Drawing.Point(0, 0)
        Me.GridControlOzellikRota.MainView = Me.GridViewOzellikRota
        Me.GridControlOzellikRota.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GridControlOzellikRota.Name = "GridControlOzellikRota"
        Me.GridControlOzellikRota.Size = New System.Drawing.Size(278, 599)
        Me.GridControlOzellikRota.TabIndex = 1
        Me.GridControlOzellikRota.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridViewOzellikRota})
        '
        'GridViewOzellikRota
        '
        Me.GridViewOzellikRota.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.clmRotaOperasyon, Me.clmRotaOzellik, Me.clmRotaDeger})
        Me.GridViewOzellikRota.GridControl = Me.GridControlOzellikRota
        Me.GridViewOzellikRota.GroupCount = 1
        Me.GridViewOzellikRota.Name = "GridViewOzellikRota"
        Me.GridViewOzellikRota.OptionsBehavior.AutoExpandAllGroups = True
        Me.GridViewOzellikRota.OptionsBehavior.Editable = False
        Me.GridViewOzellikRota.OptionsCustomization.AllowColumnMoving = False
        Me.GridViewOzellikRota.OptionsCustomization.AllowColumnResizing = False
        Me.GridViewOzellikRota.OptionsCustomization.AllowFilter = False
        Me.GridViewOzellikRota.OptionsCustomization.AllowGroup = False
        Me.GridViewOzellikRota.OptionsCustomization.AllowQuickHideColumns = False
        Me.GridViewOzellikRota.OptionsCustomization.AllowSort = False
        Me.GridViewOzellikRota.OptionsMenu.EnableColumnMenu = False
        Me.GridViewOzellikRota.OptionsMenu.EnableFooterMenu = False
        Me.GridViewOzellikRota.OptionsMenu.EnableGroupPanelMenu = False
        Me.GridViewOzellikRota.OptionsMenu.ShowAutoFilterRowItem = False
        Me.GridViewOzellikRota.OptionsMenu.ShowDateTimeGroupIntervalItems = False
        Me.GridViewOzellikRota.OptionsMenu.ShowGroupSortSummaryItems = False
        Me.GridViewOzellikRota.OptionsMenu.ShowSplitItem = False
        Me.GridViewOzellikRota.OptionsView.ShowDetailButtons = False
        Me.GridViewOzellikRota.OptionsView.ShowGroupExpandCollapseButtons = False
        Me.GridViewOzellikRota.OptionsView.ShowGroupPanel = False
        Me.GridViewOzellikRota.OptionsView.ShowIndicator = False
        Me.GridViewOzellikRota.SortInfo.AddRange(New DevExpress.XtraGrid.Columns.GridColumnSortInfo() {New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.clmRotaOperasyon, DevExpress.Data.ColumnSortOrder.Ascending)})
        '
        'clmRotaOperasyon
        '
        Me.clmRotaOperasyon.AppearanceHeader.Options.UseTextOptions = True
        Me.clmRotaOperasyon.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.clmRotaOperasyon.Caption = "Operasyon"
        Me.clmRotaOperasyon.FieldName = "Title"
        Me.clmRotaOperasyon.Name = "clmRotaOperasyon"
        Me.clmRotaOperasyon.Visible = True
        Me.clmRotaOperasyon.VisibleIndex = 0
        '
        'clmRotaOzellik
        '
        Me.clmRotaOzellik.AppearanceHeader.Options.UseTextOptions = True
        Me.clmRotaOzellik.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.clmRotaOzellik.Caption = "Özellik"
        Me.clmRotaOzellik.FieldName = "Ozellik"
        Me.clmRotaOzellik.Name = "clmRotaOzellik"
        Me.clmRotaOzellik.Visible = True
        Me.clmRotaOzellik.VisibleIndex = 0
        '
        'clmRotaDeger
        '
        Me.clmRotaDeger.AppearanceHeader.Options.UseTextOptions = True
        Me.clmRotaDeger.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.clmRotaDeger.Caption = "Değer"
        Me.clmRotaDeger.FieldName = "Deger"
        Me.clmRotaDeger.Name = "clmRotaDeger"
        Me.clmRotaDeger.Visible = True
        Me.clmRotaDeger.VisibleIndex = 1
        '
        'lblOzellikler
        '
        Me.lblOzellikler.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblOzellikler.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.lblOzellikler.Appearance.Options.UseFont = True
        Me.lblOzellikler.Location = New System.Drawing.Point(591, 15)
        Me.lblOzellikler.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.lblOzellikler.Name = "lblOzellikler"
        Me.lblOzellikler.Size = New System.Drawing.Size(82, 24)
        Me.lblOzellikler.TabIndex = 10
        Me.lblOzellikler.Text = "Özellikler"
        '
        'proseskalitegirisform
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(1148, 690)
        Me.Controls.Add(Me.lblOzellikler)
        Me.Controls.Add(Me.XtraTabControl1)
        Me.Controls.Add(Me.PanelControl1)
        Me.Controls.Add(Me.cbMamulResimleri)
        Me.Controls.Add(Me.btnGoruntuGoster)
        Me.Controls.Add(Me.peMamulResimleri)
        Me.Controls.Add(Me.lblMamulResimleri)
        Me.Controls.Add(Me.Container1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(750, 400)
        Me.Name = "proseskalitegirisform"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Proses/Kalite Kontrol Formu"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.BehaviorManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.peMamulResimleri.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbMamulResimleri.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl1.ResumeLayout(False)
        Me.PanelControl1.PerformLayout()
        CType(Me.teKullanici.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.teTarih.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.teUretimBelgeNo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.teUretimNo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.teKontrolFormAdi.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabControl1.ResumeLayout(False)
        Me.XtraTabPage2.ResumeLayout(False)
        CType(Me.GridControlOzellikMamul, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridViewOzellikMamul, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabPage3.ResumeLayout(False)
        CType(Me.GridControlOzellikRota, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridViewOzellikRota, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnOk As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnCancel As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents Container1 As DevExpress.XtraEditors.XtraScrollableControl
    Friend WithEvents BehaviorManager1 As DevExpress.Utils.Behaviors.BehaviorManager
    Friend WithEvents lblMamulResimleri As DevExpress.XtraEditors.LabelControl
    Friend WithEvents peMamulResimleri As DevExpress.XtraEditors.PictureEdit
    Friend WithEvents btnGoruntuGoster As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents cbMamulResimleri As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents PanelControl1 As DevExpress.XtraEditors.PanelControl
    Friend WithEvents teUretimBelgeNo As DevExpress.XtraEditors.TextEdit
    Friend WithEvents teUretimNo As DevExpress.XtraEditors.TextEdit
    Friend WithEvents teKontrolFormAdi As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl4 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents XtraTabControl1 As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents XtraTabPage1 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents XtraTabPage2 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents XtraTabPage3 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents lblOzellikler As DevExpress.XtraEditors.LabelControl
    Friend WithEvents GridControlOzellikMamul As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridViewOzellikMamul As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents clmMamulMamul As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents clmMamulOzellik As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents clmMamulDeger As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridControlOzellikRota As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridViewOzellikRota As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents clmRotaOperasyon As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents clmRotaOzellik As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents clmRotaDeger As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents teKullanici As DevExpress.XtraEditors.TextEdit
    Friend WithEvents teTarih As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl5 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
End Class
