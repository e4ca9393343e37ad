<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class parametreler
    Inherits DevExpress.XtraEditors.XtraForm

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GridColumn1 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.kul = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.sifre = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        Me.cisamb = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.LabelControl4 = New DevExpress.XtraEditors.LabelControl()
        Me.gisamb = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.yetki2 = New DevExpress.XtraEditors.CheckEdit()
        Me.yetki3 = New DevExpress.XtraEditors.CheckEdit()
        Me.yetki4 = New DevExpress.XtraEditors.CheckEdit()
        Me.yetki5 = New DevExpress.XtraEditors.CheckEdit()
        Me.ambarlar = New System.Windows.Forms.DataGridView()
        Me.ISYERI = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AMBAR = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AYETKI = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.TLCIKGY = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.TLGIRGY = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.TLCIKOY = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.TLGIROY = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.SimpleButton1 = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButton2 = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButton3 = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButton4 = New DevExpress.XtraEditors.SimpleButton()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.kul.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sifre.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cisamb.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gisamb.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.yetki2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.yetki3.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.yetki4.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.yetki5.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ambarlar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        Me.GridControl1.Location = New System.Drawing.Point(12, 12)
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.Size = New System.Drawing.Size(200, 440)
        Me.GridControl1.TabIndex = 0
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        Me.GridView1.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GridColumn1})
        Me.GridView1.GridControl = Me.GridControl1
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsBehavior.Editable = False
        Me.GridView1.OptionsView.ShowGroupPanel = False
        Me.GridColumn1.Caption = "Kullanıcı"
        Me.GridColumn1.FieldName = "KUL"
        Me.GridColumn1.Name = "GridColumn1"
        Me.GridColumn1.Visible = True
        Me.GridColumn1.VisibleIndex = 0
        Me.GridColumn1.Width = 180
        Me.LabelControl1.Location = New System.Drawing.Point(225, 15)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(100, 16)
        Me.LabelControl1.Text = "Kullanıcı Adı"
        Me.kul.Location = New System.Drawing.Point(340, 12)
        Me.kul.Name = "kul"
        Me.kul.Properties.MaxLength = 50
        Me.kul.Size = New System.Drawing.Size(290, 22)
        Me.kul.TabIndex = 1
        Me.LabelControl2.Location = New System.Drawing.Point(225, 43)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(100, 16)
        Me.LabelControl2.Text = "Şifre"
        Me.sifre.Location = New System.Drawing.Point(340, 40)
        Me.sifre.Name = "sifre"
        Me.sifre.Properties.MaxLength = 50
        Me.sifre.Size = New System.Drawing.Size(290, 22)
        Me.sifre.TabIndex = 2
        Me.LabelControl3.Location = New System.Drawing.Point(225, 71)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(110, 16)
        Me.LabelControl3.Text = "Varsayılan Çıkış"
        Me.cisamb.Location = New System.Drawing.Point(340, 68)
        Me.cisamb.Name = "cisamb"
        Me.cisamb.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cisamb.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cisamb.Size = New System.Drawing.Size(290, 22)
        Me.cisamb.TabIndex = 3
        Me.LabelControl4.Location = New System.Drawing.Point(225, 99)
        Me.LabelControl4.Name = "LabelControl4"
        Me.LabelControl4.Size = New System.Drawing.Size(110, 16)
        Me.LabelControl4.Text = "Varsayılan Giriş"
        Me.gisamb.Location = New System.Drawing.Point(340, 96)
        Me.gisamb.Name = "gisamb"
        Me.gisamb.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.gisamb.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.gisamb.Size = New System.Drawing.Size(290, 22)
        Me.gisamb.TabIndex = 4
        Me.yetki2.Location = New System.Drawing.Point(650, 12)
        Me.yetki2.Name = "yetki2"
        Me.yetki2.Properties.Caption = "Onay Yetkisi"
        Me.yetki2.Size = New System.Drawing.Size(235, 20)
        Me.yetki2.TabIndex = 5
        Me.yetki3.Location = New System.Drawing.Point(650, 38)
        Me.yetki3.Name = "yetki3"
        Me.yetki3.Properties.Caption = "Onaylanan Fişler Sıralaması"
        Me.yetki3.Size = New System.Drawing.Size(235, 20)
        Me.yetki3.TabIndex = 6
        Me.yetki4.Location = New System.Drawing.Point(650, 64)
        Me.yetki4.Name = "yetki4"
        Me.yetki4.Properties.Caption = "Kullanıcı Parametreleri"
        Me.yetki4.Size = New System.Drawing.Size(235, 20)
        Me.yetki4.TabIndex = 7
        Me.yetki5.Location = New System.Drawing.Point(650, 90)
        Me.yetki5.Name = "yetki5"
        Me.yetki5.Properties.Caption = "Sql Bağlantı Ayarları"
        Me.yetki5.Size = New System.Drawing.Size(235, 20)
        Me.yetki5.TabIndex = 8
        Me.ambarlar.AllowUserToAddRows = False
        Me.ambarlar.AllowUserToDeleteRows = False
        Me.ambarlar.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ISYERI, Me.AMBAR, Me.AYETKI, Me.TLCIKGY, Me.TLGIRGY, Me.TLCIKOY, Me.TLGIROY})
        Me.ambarlar.Location = New System.Drawing.Point(225, 130)
        Me.ambarlar.Name = "ambarlar"
        Me.ambarlar.RowHeadersVisible = False
        Me.ambarlar.Size = New System.Drawing.Size(660, 322)
        Me.ambarlar.TabIndex = 9
        Me.ISYERI.HeaderText = "İşyeri"
        Me.ISYERI.Name = "ISYERI"
        Me.ISYERI.ReadOnly = True
        Me.ISYERI.Width = 150
        Me.AMBAR.HeaderText = "Ambar"
        Me.AMBAR.Name = "AMBAR"
        Me.AMBAR.ReadOnly = True
        Me.AMBAR.Width = 170
        Me.AYETKI.HeaderText = "Yetkili"
        Me.AYETKI.Name = "AYETKI"
        Me.AYETKI.Width = 60
        Me.TLCIKGY.HeaderText = "Çıkış Görür"
        Me.TLCIKGY.Name = "TLCIKGY"
        Me.TLCIKGY.Width = 70
        Me.TLGIRGY.HeaderText = "Giriş Görür"
        Me.TLGIRGY.Name = "TLGIRGY"
        Me.TLGIRGY.Width = 70
        Me.TLCIKOY.HeaderText = "Çıkış Onay"
        Me.TLCIKOY.Name = "TLCIKOY"
        Me.TLCIKOY.Width = 65
        Me.TLGIROY.HeaderText = "Giriş Onay"
        Me.TLGIROY.Name = "TLGIROY"
        Me.TLGIROY.Width = 65
        Me.SimpleButton2.Location = New System.Drawing.Point(12, 462)
        Me.SimpleButton2.Name = "SimpleButton2"
        Me.SimpleButton2.Size = New System.Drawing.Size(95, 34)
        Me.SimpleButton2.TabIndex = 10
        Me.SimpleButton2.Text = "Yeni"
        Me.SimpleButton3.Location = New System.Drawing.Point(117, 462)
        Me.SimpleButton3.Name = "SimpleButton3"
        Me.SimpleButton3.Size = New System.Drawing.Size(95, 34)
        Me.SimpleButton3.TabIndex = 11
        Me.SimpleButton3.Text = "Sil"
        Me.SimpleButton1.Location = New System.Drawing.Point(669, 462)
        Me.SimpleButton1.Name = "SimpleButton1"
        Me.SimpleButton1.Size = New System.Drawing.Size(105, 34)
        Me.SimpleButton1.TabIndex = 12
        Me.SimpleButton1.Text = "Kaydet"
        Me.SimpleButton4.Location = New System.Drawing.Point(780, 462)
        Me.SimpleButton4.Name = "SimpleButton4"
        Me.SimpleButton4.Size = New System.Drawing.Size(105, 34)
        Me.SimpleButton4.TabIndex = 13
        Me.SimpleButton4.Text = "Kapat"
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(897, 508)
        Me.Controls.Add(Me.GridControl1)
        Me.Controls.Add(Me.LabelControl1)
        Me.Controls.Add(Me.kul)
        Me.Controls.Add(Me.LabelControl2)
        Me.Controls.Add(Me.sifre)
        Me.Controls.Add(Me.LabelControl3)
        Me.Controls.Add(Me.cisamb)
        Me.Controls.Add(Me.LabelControl4)
        Me.Controls.Add(Me.gisamb)
        Me.Controls.Add(Me.yetki2)
        Me.Controls.Add(Me.yetki3)
        Me.Controls.Add(Me.yetki4)
        Me.Controls.Add(Me.yetki5)
        Me.Controls.Add(Me.ambarlar)
        Me.Controls.Add(Me.SimpleButton2)
        Me.Controls.Add(Me.SimpleButton3)
        Me.Controls.Add(Me.SimpleButton1)
        Me.Controls.Add(Me.SimpleButton4)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "parametreler"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Kullanıcılar ve Yetkiler"
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.kul.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sifre.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cisamb.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gisamb.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.yetki2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.yetki3.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.yetki4.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.yetki5.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ambarlar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents GridColumn1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents kul As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents sifre As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents cisamb As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents LabelControl4 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents gisamb As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents yetki2 As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents yetki3 As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents yetki4 As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents yetki5 As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents ambarlar As System.Windows.Forms.DataGridView
    Friend WithEvents ISYERI As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AMBAR As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AYETKI As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents TLCIKGY As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents TLGIRGY As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents TLCIKOY As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents TLGIROY As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents SimpleButton1 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SimpleButton2 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SimpleButton3 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SimpleButton4 As DevExpress.XtraEditors.SimpleButton
End Class
