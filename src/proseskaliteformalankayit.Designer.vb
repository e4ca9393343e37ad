<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class proseskaliteformalankayit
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(proseskaliteformalankayit))
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.clmID = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.clmACK = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.clmTUR = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemImageComboBoxTur = New DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox()
        Me.clmVARSAYILANDEGER = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.btnCancel = New DevExpress.XtraEditors.SimpleButton()
        Me.btnOk = New DevExpress.XtraEditors.SimpleButton()
        Me.btnSil = New DevExpress.XtraEditors.SimpleButton()
        Me.btnSecenekleriGoster = New DevExpress.XtraEditors.SimpleButton()
        Me.btnAsagiKaydir = New DevExpress.XtraEditors.SimpleButton()
        Me.btnYukariKaydir = New DevExpress.XtraEditors.SimpleButton()
        Me.btnKarakterEslem = New DevExpress.XtraEditors.SimpleButton()
        Me.ImageCollection1 = New DevExpress.Utils.ImageCollection(Me.components)
        Me.ceMamulResimleriniGoruntule = New DevExpress.XtraEditors.CheckEdit()
        Me.ceOzellikGoruntule = New DevExpress.XtraEditors.CheckEdit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemImageComboBoxTur, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImageCollection1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ceMamulResimleriniGoruntule.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ceOzellikGoruntule.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GridControl1
        '
        Me.GridControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridControl1.EmbeddedNavigator.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.GridControl1.Location = New System.Drawing.Point(12, 12)
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemImageComboBoxTur})
        Me.GridControl1.Size = New System.Drawing.Size(497, 362)
        Me.GridControl1.TabIndex = 0
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'GridView1
        '
        Me.GridView1.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.clmID, Me.clmACK, Me.clmTUR, Me.clmVARSAYILANDEGER})
        Me.GridView1.GridControl = Me.GridControl1
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsCustomization.AllowColumnMoving = False
        Me.GridView1.OptionsCustomization.AllowColumnResizing = False
        Me.GridView1.OptionsCustomization.AllowFilter = False
        Me.GridView1.OptionsCustomization.AllowGroup = False
        Me.GridView1.OptionsCustomization.AllowQuickHideColumns = False
        Me.GridView1.OptionsCustomization.AllowSort = False
        Me.GridView1.OptionsMenu.EnableColumnMenu = False
        Me.GridView1.OptionsMenu.EnableFooterMenu = False
        Me.GridView1.OptionsMenu.EnableGroupPanelMenu = False
        Me.GridView1.OptionsMenu.ShowAutoFilterRowItem = False
        Me.GridView1.OptionsMenu.ShowDateTimeGroupIntervalItems = False
        Me.GridView1.OptionsMenu.ShowGroupSortSummaryItems = False
        Me.GridView1.OptionsMenu.ShowSplitItem = False
        Me.GridView1.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Bottom
        Me.GridView1.OptionsView.ShowGroupExpandCollapseButtons = False
        Me.GridView1.OptionsView.ShowGroupPanel = False
        Me.GridView1.OptionsView.ShowIndicator = False
        '
        'clmID
        '
        Me.clmID.Caption = "Id"
        Me.clmID.FieldName = "ID"
        Me.clmID.Name = "clmID"
        '
        'clmACK
        '
        Me.clmACK.Caption = "Açıklama"
        Me.clmACK.FieldName = "ACK"
        Me.clmACK.Name = "clmACK"
        Me.clmACK.Visible = True
        Me.clmACK.VisibleIndex = 0
        '
        'clmTUR
        '
        Me.clmTUR.Caption = "Tür"
        Me.clmTUR.ColumnEdit = Me.RepositoryItemImageComboBoxTur
        Me.clmTUR.FieldName = "TUR"
        Me.clmTUR.Name = "clmTUR"
        Me.clmTUR.Visible = True
        Me.clmTUR.VisibleIndex = 1
        '
        'RepositoryItemImageComboBoxTur
        '
        Me.RepositoryItemImageComboBoxTur.AutoHeight = False
        Me.RepositoryItemImageComboBoxTur.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemImageComboBoxTur.Items.AddRange(New DevExpress.XtraEditors.Controls.ImageComboBoxItem() {New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Yazı", CType(0, Short), -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Tam Sayı", CType(1, Short), -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Virgüllü Sayı", CType(2, Short), -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Evet/Hayır", CType(3, Short), -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Tarih", CType(4, Short), -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Seçenek", CType(5, Short), -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Eklenebilir Görüntü", CType(6, Short), -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Başlık", CType(7, Short), -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Sabit Görüntü", CType(8, Short), -1)})
        Me.RepositoryItemImageComboBoxTur.Name = "RepositoryItemImageComboBoxTur"
        '
        'clmVARSAYILANDEGER
        '
        Me.clmVARSAYILANDEGER.Caption = "Varsayılan Değer"
        Me.clmVARSAYILANDEGER.FieldName = "VARSAYILANDEGER"
        Me.clmVARSAYILANDEGER.Name = "clmVARSAYILANDEGER"
        Me.clmVARSAYILANDEGER.Visible = True
        Me.clmVARSAYILANDEGER.VisibleIndex = 2
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(409, 452)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(100, 30)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Kapat"
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOk.Location = New System.Drawing.Point(303, 452)
        Me.btnOk.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(100, 30)
        Me.btnOk.TabIndex = 2
        Me.btnOk.Text = "Kaydet"
        '
        'btnSil
        '
        Me.btnSil.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSil.ImageOptions.Image = CType(resources.GetObject("btnSil.ImageOptions.Image"), System.Drawing.Image)
        Me.btnSil.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleLeft
        Me.btnSil.Location = New System.Drawing.Point(12, 452)
        Me.btnSil.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnSil.Name = "btnSil"
        Me.btnSil.Size = New System.Drawing.Size(35, 30)
        Me.btnSil.TabIndex = 3
        Me.btnSil.ToolTip = "Seçili kaydı sil"
        '
        'btnSecenekleriGoster
        '
        Me.btnSecenekleriGoster.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSecenekleriGoster.ImageOptions.Image = CType(resources.GetObject("btnSecenekleriGoster.ImageOptions.Image"), System.Drawing.Image)
        Me.btnSecenekleriGoster.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleLeft
        Me.btnSecenekleriGoster.Location = New System.Drawing.Point(54, 452)
        Me.btnSecenekleriGoster.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnSecenekleriGoster.Name = "btnSecenekleriGoster"
        Me.btnSecenekleriGoster.Size = New System.Drawing.Size(35, 30)
        Me.btnSecenekleriGoster.TabIndex = 4
        Me.btnSecenekleriGoster.ToolTip = "Seçili satırın seçeneklerini görüntüle"
        '
        'btnAsagiKaydir
        '
        Me.btnAsagiKaydir.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAsagiKaydir.ImageOptions.Image = CType(resources.GetObject("btnAsagiKaydir.ImageOptions.Image"), System.Drawing.Image)
        Me.btnAsagiKaydir.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleLeft
        Me.btnAsagiKaydir.Location = New System.Drawing.Point(138, 452)
        Me.btnAsagiKaydir.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnAsagiKaydir.Name = "btnAsagiKaydir"
        Me.btnAsagiKaydir.Size = New System.Drawing.Size(35, 30)
        Me.btnAsagiKaydir.TabIndex = 5
        Me.btnAsagiKaydir.ToolTip = "Seçili satırı aşağı kaydır"
        '
        'btnYukariKaydir
        '
        Me.btnYukariKaydir.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnYukariKaydir.ImageOptions.Image = CType(resources.GetObject("btnYukariKaydir.ImageOptions.Image"), System.Drawing.Image)
        Me.btnYukariKaydir.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleLeft
        Me.btnYukariKaydir.Location = New System.Drawing.Point(96, 452)
        Me.btnYukariKaydir.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnYukariKaydir.Name = "btnYukariKaydir"
        Me.btnYukariKaydir.Size = New System.Drawing.Size(35, 30)
        Me.btnYukariKaydir.TabIndex = 6
        Me.btnYukariKaydir.ToolTip = "Seçili satırı yukarı kaydır"
        '
        'btnKarakterEslem
        '
        Me.btnKarakterEslem.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnKarakterEslem.ImageOptions.Image = CType(resources.GetObject("btnKarakterEslem.ImageOptions.Image"), System.Drawing.Image)
        Me.btnKarakterEslem.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleLeft
        Me.btnKarakterEslem.Location = New System.Drawing.Point(180, 452)
        Me.btnKarakterEslem.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnKarakterEslem.Name = "btnKarakterEslem"
        Me.btnKarakterEslem.Size = New System.Drawing.Size(35, 30)
        Me.btnKarakterEslem.TabIndex = 7
        Me.btnKarakterEslem.ToolTip = "Karakter Eşlem programını başlat"
        '
        'ImageCollection1
        '
        Me.ImageCollection1.ImageStream = CType(resources.GetObject("ImageCollection1.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.ImageCollection1.InsertGalleryImage("show_16x16.png", "images/actions/show_16x16.png", DevExpress.Images.ImageResourceCache.Default.GetImage("images/actions/show_16x16.png"), 0)
        Me.ImageCollection1.Images.SetKeyName(0, "show_16x16.png")
        Me.ImageCollection1.InsertGalleryImage("add_16x16.png", "images/actions/add_16x16.png", DevExpress.Images.ImageResourceCache.Default.GetImage("images/actions/add_16x16.png"), 1)
        Me.ImageCollection1.Images.SetKeyName(1, "add_16x16.png")
        Me.ImageCollection1.InsertGalleryImage("cancel_16x16.png", "images/actions/cancel_16x16.png", DevExpress.Images.ImageResourceCache.Default.GetImage("images/actions/cancel_16x16.png"), 2)
        Me.ImageCollection1.Images.SetKeyName(2, "cancel_16x16.png")
        '
        'ceMamulResimleriniGoruntule
        '
        Me.ceMamulResimleriniGoruntule.Location = New System.Drawing.Point(12, 385)
        Me.ceMamulResimleriniGoruntule.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ceMamulResimleriniGoruntule.Name = "ceMamulResimleriniGoruntule"
        Me.ceMamulResimleriniGoruntule.Properties.Caption = "Mamul resimlerini görüntüle"
        Me.ceMamulResimleriniGoruntule.Size = New System.Drawing.Size(182, 20)
        Me.ceMamulResimleriniGoruntule.TabIndex = 8
        '
        'ceOzellikGoruntule
        '
        Me.ceOzellikGoruntule.Location = New System.Drawing.Point(12, 416)
        Me.ceOzellikGoruntule.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ceOzellikGoruntule.Name = "ceOzellikGoruntule"
        Me.ceOzellikGoruntule.Properties.Caption = "Özellikleri görüntüle"
        Me.ceOzellikGoruntule.Size = New System.Drawing.Size(139, 20)
        Me.ceOzellikGoruntule.TabIndex = 9
        '
        'proseskaliteformalankayit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(521, 494)
        Me.Controls.Add(Me.ceOzellikGoruntule)
        Me.Controls.Add(Me.ceMamulResimleriniGoruntule)
        Me.Controls.Add(Me.btnKarakterEslem)
        Me.Controls.Add(Me.btnYukariKaydir)
        Me.Controls.Add(Me.btnAsagiKaydir)
        Me.Controls.Add(Me.btnSecenekleriGoster)
        Me.Controls.Add(Me.btnSil)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.GridControl1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(463, 400)
        Me.Name = "proseskaliteformalankayit"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Proses/Kalite Form Alanları"
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemImageComboBoxTur, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImageCollection1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ceMamulResimleriniGoruntule.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ceOzellikGoruntule.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents btnCancel As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnOk As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents clmID As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents clmACK As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents btnSil As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents clmTUR As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents clmVARSAYILANDEGER As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemImageComboBoxTur As DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox
    Friend WithEvents btnSecenekleriGoster As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnAsagiKaydir As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnYukariKaydir As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnKarakterEslem As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents ImageCollection1 As DevExpress.Utils.ImageCollection
    Friend WithEvents ceMamulResimleriniGoruntule As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents ceOzellikGoruntule As DevExpress.XtraEditors.CheckEdit
End Class
