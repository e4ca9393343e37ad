<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class proseskaliteformkayit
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
        Dim EditorButtonImageOptions1 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(proseskaliteformkayit))
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.clmID = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.clmACK = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.clmFORMTURUID = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemLookUpEditFormTuru = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.clmButon = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemButtonEditAlanlar = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.btnOk = New DevExpress.XtraEditors.SimpleButton()
        Me.btnCancel = New DevExpress.XtraEditors.SimpleButton()
        Me.btnSil = New DevExpress.XtraEditors.SimpleButton()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemLookUpEditFormTuru, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemButtonEditAlanlar, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.GridControl1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemButtonEditAlanlar, Me.RepositoryItemLookUpEditFormTuru})
        Me.GridControl1.Size = New System.Drawing.Size(480, 491)
        Me.GridControl1.TabIndex = 0
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'GridView1
        '
        Me.GridView1.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.clmID, Me.clmACK, Me.clmFORMTURUID, Me.clmButon})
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
        Me.GridView1.OptionsView.ShowDetailButtons = False
        Me.GridView1.OptionsView.ShowGroupExpandCollapseButtons = False
        Me.GridView1.OptionsView.ShowGroupPanel = False
        Me.GridView1.OptionsView.ShowIndicator = False
        '
        'clmID
        '
        Me.clmID.AppearanceHeader.Options.UseTextOptions = True
        Me.clmID.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.clmID.Caption = "Id"
        Me.clmID.FieldName = "ID"
        Me.clmID.Name = "clmID"
        '
        'clmACK
        '
        Me.clmACK.AppearanceHeader.Options.UseTextOptions = True
        Me.clmACK.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.clmACK.Caption = "Form Adı"
        Me.clmACK.FieldName = "ACK"
        Me.clmACK.Name = "clmACK"
        Me.clmACK.Visible = True
        Me.clmACK.VisibleIndex = 0
        Me.clmACK.Width = 350
        '
        'clmFORMTURUID
        '
        Me.clmFORMTURUID.AppearanceHeader.Options.UseTextOptions = True
        Me.clmFORMTURUID.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.clmFORMTURUID.Caption = "Tür"
        Me.clmFORMTURUID.ColumnEdit = Me.RepositoryItemLookUpEditFormTuru
        Me.clmFORMTURUID.FieldName = "FORMTURUID"
        Me.clmFORMTURUID.Name = "clmFORMTURUID"
        Me.clmFORMTURUID.Width = 150
        '
        'RepositoryItemLookUpEditFormTuru
        '
        Me.RepositoryItemLookUpEditFormTuru.AutoHeight = False
        Me.RepositoryItemLookUpEditFormTuru.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemLookUpEditFormTuru.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("ID", "ID", 20, DevExpress.Utils.FormatType.None, "", False, DevExpress.Utils.HorzAlignment.[Default]), New DevExpress.XtraEditors.Controls.LookUpColumnInfo("FORMTURU", "FORMTURU")})
        Me.RepositoryItemLookUpEditFormTuru.DisplayMember = "FORMTURU"
        Me.RepositoryItemLookUpEditFormTuru.Name = "RepositoryItemLookUpEditFormTuru"
        Me.RepositoryItemLookUpEditFormTuru.NullText = ""
        Me.RepositoryItemLookUpEditFormTuru.ShowFooter = False
        Me.RepositoryItemLookUpEditFormTuru.ShowHeader = False
        Me.RepositoryItemLookUpEditFormTuru.ShowLines = False
        Me.RepositoryItemLookUpEditFormTuru.Tag = ""
        Me.RepositoryItemLookUpEditFormTuru.ValueMember = "ID"
        '
        'clmButon
        '
        Me.clmButon.AppearanceHeader.Options.UseTextOptions = True
        Me.clmButon.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.clmButon.Caption = "Alanlar"
        Me.clmButon.ColumnEdit = Me.RepositoryItemButtonEditAlanlar
        Me.clmButon.MaxWidth = 50
        Me.clmButon.Name = "clmButon"
        Me.clmButon.UnboundType = DevExpress.Data.UnboundColumnType.[String]
        Me.clmButon.Visible = True
        Me.clmButon.VisibleIndex = 1
        Me.clmButon.Width = 50
        '
        'RepositoryItemButtonEditAlanlar
        '
        Me.RepositoryItemButtonEditAlanlar.AutoHeight = False
        EditorButtonImageOptions1.Image = CType(resources.GetObject("EditorButtonImageOptions1.Image"), System.Drawing.Image)
        Me.RepositoryItemButtonEditAlanlar.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(EditorButtonImageOptions1, DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, Nothing)})
        Me.RepositoryItemButtonEditAlanlar.Name = "RepositoryItemButtonEditAlanlar"
        Me.RepositoryItemButtonEditAlanlar.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOk.Location = New System.Drawing.Point(279, 517)
        Me.btnOk.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(100, 38)
        Me.btnOk.TabIndex = 1
        Me.btnOk.Text = "Kaydet"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(385, 517)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(100, 38)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Kapat"
        '
        'btnSil
        '
        Me.btnSil.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSil.ImageOptions.Image = CType(resources.GetObject("btnSil.ImageOptions.Image"), System.Drawing.Image)
        Me.btnSil.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleLeft
        Me.btnSil.Location = New System.Drawing.Point(12, 514)
        Me.btnSil.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnSil.Name = "btnSil"
        Me.btnSil.Size = New System.Drawing.Size(49, 41)
        Me.btnSil.TabIndex = 4
        Me.btnSil.ToolTip = "Seçili kaydı sil"
        '
        'proseskaliteformkayit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(497, 567)
        Me.Controls.Add(Me.btnSil)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.GridControl1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(515, 407)
        Me.Name = "proseskaliteformkayit"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Proses/Kalite Formları"
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemLookUpEditFormTuru, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemButtonEditAlanlar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents clmID As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents clmACK As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents btnOk As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnCancel As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnSil As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents clmButon As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemButtonEditAlanlar As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents clmFORMTURUID As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemLookUpEditFormTuru As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
End Class
