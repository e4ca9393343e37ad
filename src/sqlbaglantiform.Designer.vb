<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class sqlbaglantiform
    Inherits DevExpress.XtraEditors.XtraForm

    'Form, bileşen listesini temizlemek için geçersiz kılınan Dispose işlevidir.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows Form Tasarımcısı tarafından gerekli
    Private components As System.ComponentModel.IContainer

    'NOT: Aşağıdaki yordam Windows Form Tasarımcısı için gereklidir.
    'Windows Form Tasarımcısı kullanılarak değiştirilebilir.  
    'Kod düzenleyicisini kullanarak değiştirmeyin.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(sqlbaglantiform))
        Me.SimpleButton1 = New DevExpress.XtraEditors.SimpleButton()
        Me.dnm = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.LabelControl6 = New DevExpress.XtraEditors.LabelControl()
        Me.frm = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.LabelControl5 = New DevExpress.XtraEditors.LabelControl()
        Me.SimpleButton3 = New DevExpress.XtraEditors.SimpleButton()
        Me.rstvrt = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.LabelControl9 = New DevExpress.XtraEditors.LabelControl()
        Me.vrt = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.SimpleButton2 = New DevExpress.XtraEditors.SimpleButton()
        Me.pas = New DevExpress.XtraEditors.TextEdit()
        Me.user = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl4 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        Me.srv = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.SimpleButton4 = New DevExpress.XtraEditors.SimpleButton()
        Me.objip = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl13 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl12 = New DevExpress.XtraEditors.LabelControl()
        Me.objport = New DevExpress.XtraEditors.TextEdit()
        Me.SimpleButton6 = New DevExpress.XtraEditors.SimpleButton()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.objcek = New DevExpress.XtraEditors.CheckEdit()
        CType(Me.dnm.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.frm.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rstvrt.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.vrt.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pas.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.user.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.srv.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.objip.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.objport.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.objcek.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SimpleButton1
        '
        Me.SimpleButton1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SimpleButton1.ImageOptions.Image = CType(resources.GetObject("SimpleButton1.ImageOptions.Image"), System.Drawing.Image)
        Me.SimpleButton1.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleLeft
        Me.SimpleButton1.Location = New System.Drawing.Point(172, 355)
        Me.SimpleButton1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.SimpleButton1.Name = "SimpleButton1"
        Me.SimpleButton1.Size = New System.Drawing.Size(134, 41)
        Me.SimpleButton1.TabIndex = 0
        Me.SimpleButton1.TabStop = False
        Me.SimpleButton1.Text = "Kaydet"
        '
        'dnm
        '
        Me.dnm.Location = New System.Drawing.Point(146, 283)
        Me.dnm.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.dnm.Name = "dnm"
        Me.dnm.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dnm.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.dnm.Size = New System.Drawing.Size(245, 22)
        Me.dnm.TabIndex = 5
        '
        'LabelControl6
        '
        Me.LabelControl6.Location = New System.Drawing.Point(15, 286)
        Me.LabelControl6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.LabelControl6.Name = "LabelControl6"
        Me.LabelControl6.Size = New System.Drawing.Size(40, 16)
        Me.LabelControl6.TabIndex = 24
        Me.LabelControl6.Text = "Dönem"
        '
        'frm
        '
        Me.frm.Location = New System.Drawing.Point(146, 253)
        Me.frm.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.frm.Name = "frm"
        Me.frm.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.frm.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.frm.Size = New System.Drawing.Size(245, 22)
        Me.frm.TabIndex = 4
        '
        'LabelControl5
        '
        Me.LabelControl5.Location = New System.Drawing.Point(15, 256)
        Me.LabelControl5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.LabelControl5.Name = "LabelControl5"
        Me.LabelControl5.Size = New System.Drawing.Size(33, 16)
        Me.LabelControl5.TabIndex = 22
        Me.LabelControl5.Text = "Firma"
        '
        'SimpleButton3
        '
        Me.SimpleButton3.ImageOptions.Image = CType(resources.GetObject("SimpleButton3.ImageOptions.Image"), System.Drawing.Image)
        Me.SimpleButton3.Location = New System.Drawing.Point(146, 211)
        Me.SimpleButton3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.SimpleButton3.Name = "SimpleButton3"
        Me.SimpleButton3.Size = New System.Drawing.Size(245, 34)
        Me.SimpleButton3.TabIndex = 25
        Me.SimpleButton3.TabStop = False
        Me.SimpleButton3.Text = "Firma Dönem Yukle"
        '
        'rstvrt
        '
        Me.rstvrt.Location = New System.Drawing.Point(146, 181)
        Me.rstvrt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.rstvrt.Name = "rstvrt"
        Me.rstvrt.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.rstvrt.Size = New System.Drawing.Size(245, 22)
        Me.rstvrt.TabIndex = 21
        '
        'LabelControl9
        '
        Me.LabelControl9.Location = New System.Drawing.Point(15, 185)
        Me.LabelControl9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.LabelControl9.Name = "LabelControl9"
        Me.LabelControl9.Size = New System.Drawing.Size(90, 16)
        Me.LabelControl9.TabIndex = 22
        Me.LabelControl9.Text = "RST  Veritabanı"
        '
        'vrt
        '
        Me.vrt.Location = New System.Drawing.Point(146, 149)
        Me.vrt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.vrt.Name = "vrt"
        Me.vrt.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.vrt.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.vrt.Size = New System.Drawing.Size(245, 22)
        Me.vrt.TabIndex = 3
        '
        'LabelControl2
        '
        Me.LabelControl2.Location = New System.Drawing.Point(15, 153)
        Me.LabelControl2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(89, 16)
        Me.LabelControl2.TabIndex = 20
        Me.LabelControl2.Text = "Logo Veritabanı"
        '
        'SimpleButton2
        '
        Me.SimpleButton2.ImageOptions.Image = CType(resources.GetObject("SimpleButton2.ImageOptions.Image"), System.Drawing.Image)
        Me.SimpleButton2.Location = New System.Drawing.Point(146, 107)
        Me.SimpleButton2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.SimpleButton2.Name = "SimpleButton2"
        Me.SimpleButton2.Size = New System.Drawing.Size(245, 34)
        Me.SimpleButton2.TabIndex = 18
        Me.SimpleButton2.TabStop = False
        Me.SimpleButton2.Text = "Sql Bağlan / Database Yükle"
        '
        'pas
        '
        Me.pas.Location = New System.Drawing.Point(146, 77)
        Me.pas.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.pas.Name = "pas"
        Me.pas.Size = New System.Drawing.Size(245, 22)
        Me.pas.TabIndex = 2
        '
        'user
        '
        Me.user.Location = New System.Drawing.Point(146, 45)
        Me.user.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.user.Name = "user"
        Me.user.Size = New System.Drawing.Size(245, 22)
        Me.user.TabIndex = 1
        '
        'LabelControl4
        '
        Me.LabelControl4.Location = New System.Drawing.Point(15, 81)
        Me.LabelControl4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.LabelControl4.Name = "LabelControl4"
        Me.LabelControl4.Size = New System.Drawing.Size(27, 16)
        Me.LabelControl4.TabIndex = 15
        Me.LabelControl4.Text = "Şifre"
        '
        'LabelControl3
        '
        Me.LabelControl3.Location = New System.Drawing.Point(15, 48)
        Me.LabelControl3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(68, 16)
        Me.LabelControl3.TabIndex = 14
        Me.LabelControl3.Text = "Kullanıcı Adı"
        '
        'srv
        '
        Me.srv.Location = New System.Drawing.Point(146, 13)
        Me.srv.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.srv.Name = "srv"
        Me.srv.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.srv.Size = New System.Drawing.Size(245, 22)
        Me.srv.TabIndex = 0
        '
        'LabelControl1
        '
        Me.LabelControl1.Location = New System.Drawing.Point(15, 16)
        Me.LabelControl1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(38, 16)
        Me.LabelControl1.TabIndex = 12
        Me.LabelControl1.Text = "Server"
        '
        'SimpleButton4
        '
        Me.SimpleButton4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SimpleButton4.ImageOptions.Image = CType(resources.GetObject("SimpleButton4.ImageOptions.Image"), System.Drawing.Image)
        Me.SimpleButton4.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleLeft
        Me.SimpleButton4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.SimpleButton4.Location = New System.Drawing.Point(313, 355)
        Me.SimpleButton4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.SimpleButton4.Name = "SimpleButton4"
        Me.SimpleButton4.Size = New System.Drawing.Size(104, 41)
        Me.SimpleButton4.TabIndex = 14
        Me.SimpleButton4.TabStop = False
        Me.SimpleButton4.Text = "Kapat"
        '
        'objip
        '
        Me.objip.EditValue = ""
        Me.objip.Location = New System.Drawing.Point(137, 15)
        Me.objip.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.objip.Name = "objip"
        Me.objip.Size = New System.Drawing.Size(227, 22)
        Me.objip.TabIndex = 76
        '
        'LabelControl13
        '
        Me.LabelControl13.Location = New System.Drawing.Point(6, 20)
        Me.LabelControl13.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.LabelControl13.Name = "LabelControl13"
        Me.LabelControl13.Size = New System.Drawing.Size(97, 16)
        Me.LabelControl13.TabIndex = 71
        Me.LabelControl13.Text = "Control Server ip"
        '
        'LabelControl12
        '
        Me.LabelControl12.Location = New System.Drawing.Point(6, 47)
        Me.LabelControl12.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.LabelControl12.Name = "LabelControl12"
        Me.LabelControl12.Size = New System.Drawing.Size(110, 16)
        Me.LabelControl12.TabIndex = 68
        Me.LabelControl12.Text = "Control Server Port"
        '
        'objport
        '
        Me.objport.EditValue = "38001"
        Me.objport.Location = New System.Drawing.Point(137, 44)
        Me.objport.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.objport.Name = "objport"
        Me.objport.Properties.Mask.EditMask = "f0"
        Me.objport.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.objport.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.objport.Properties.MaxLength = 5
        Me.objport.Properties.NullText = "38001"
        Me.objport.Size = New System.Drawing.Size(83, 22)
        Me.objport.TabIndex = 69
        '
        'SimpleButton6
        '
        Me.SimpleButton6.ImageOptions.Image = CType(resources.GetObject("SimpleButton6.ImageOptions.Image"), System.Drawing.Image)
        Me.SimpleButton6.Location = New System.Drawing.Point(137, 74)
        Me.SimpleButton6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.SimpleButton6.Name = "SimpleButton6"
        Me.SimpleButton6.Size = New System.Drawing.Size(227, 34)
        Me.SimpleButton6.TabIndex = 18
        Me.SimpleButton6.TabStop = False
        Me.SimpleButton6.Text = "Control Server Bağlantı Testi"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(429, 348)
        Me.TabControl1.TabIndex = 78
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.SimpleButton3)
        Me.TabPage1.Controls.Add(Me.LabelControl1)
        Me.TabPage1.Controls.Add(Me.rstvrt)
        Me.TabPage1.Controls.Add(Me.srv)
        Me.TabPage1.Controls.Add(Me.LabelControl9)
        Me.TabPage1.Controls.Add(Me.LabelControl3)
        Me.TabPage1.Controls.Add(Me.vrt)
        Me.TabPage1.Controls.Add(Me.LabelControl4)
        Me.TabPage1.Controls.Add(Me.LabelControl2)
        Me.TabPage1.Controls.Add(Me.user)
        Me.TabPage1.Controls.Add(Me.dnm)
        Me.TabPage1.Controls.Add(Me.LabelControl5)
        Me.TabPage1.Controls.Add(Me.LabelControl6)
        Me.TabPage1.Controls.Add(Me.pas)
        Me.TabPage1.Controls.Add(Me.SimpleButton2)
        Me.TabPage1.Controls.Add(Me.frm)
        Me.TabPage1.Location = New System.Drawing.Point(4, 25)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(421, 319)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "SQL Parametreleri"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.objcek)
        Me.TabPage2.Controls.Add(Me.objip)
        Me.TabPage2.Controls.Add(Me.LabelControl13)
        Me.TabPage2.Controls.Add(Me.LabelControl12)
        Me.TabPage2.Controls.Add(Me.objport)
        Me.TabPage2.Controls.Add(Me.SimpleButton6)
        Me.TabPage2.Location = New System.Drawing.Point(4, 25)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(421, 319)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Control Server Bağlantı ayarları"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'objcek
        '
        Me.objcek.Location = New System.Drawing.Point(137, 132)
        Me.objcek.Name = "objcek"
        Me.objcek.Properties.AutoHeight = False
        Me.objcek.Properties.Caption = "Logo Object Kullan"
        Me.objcek.Properties.ValueChecked = "1"
        Me.objcek.Properties.ValueGrayed = "0"
        Me.objcek.Properties.ValueUnchecked = "0"
        Me.objcek.Size = New System.Drawing.Size(175, 28)
        Me.objcek.TabIndex = 77
        '
        'sqlbaglantiform
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(429, 409)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.SimpleButton4)
        Me.Controls.Add(Me.SimpleButton1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "sqlbaglantiform"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Depo Transfer Bağlantı Parametreleri"
        CType(Me.dnm.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.frm.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rstvrt.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.vrt.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pas.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.user.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.srv.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.objip.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.objport.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        CType(Me.objcek.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SimpleButton1 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SimpleButton2 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents pas As DevExpress.XtraEditors.TextEdit
    Friend WithEvents user As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl4 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents srv As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents vrt As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents dnm As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents LabelControl6 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents frm As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents LabelControl5 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents SimpleButton4 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents rstvrt As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents LabelControl9 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents SimpleButton3 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LabelControl13 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl12 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents objport As DevExpress.XtraEditors.TextEdit
    Friend WithEvents SimpleButton6 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents objip As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents objcek As DevExpress.XtraEditors.CheckEdit
End Class
