<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class kulgiris
    Inherits DevExpress.XtraEditors.XtraForm

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.kul = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.sifre = New DevExpress.XtraEditors.TextEdit()
        Me.SimpleButton1 = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButton2 = New DevExpress.XtraEditors.SimpleButton()
        CType(Me.kul.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sifre.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        Me.LabelControl1.Location = New System.Drawing.Point(15, 19)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(68, 16)
        Me.LabelControl1.Text = "Kullanıcı Adı"
        Me.kul.Location = New System.Drawing.Point(110, 15)
        Me.kul.Name = "kul"
        Me.kul.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.kul.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.kul.Size = New System.Drawing.Size(220, 22)
        Me.kul.TabIndex = 0
        Me.LabelControl2.Location = New System.Drawing.Point(15, 53)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(27, 16)
        Me.LabelControl2.Text = "Şifre"
        Me.sifre.Location = New System.Drawing.Point(110, 49)
        Me.sifre.Name = "sifre"
        Me.sifre.PasswordChar = "*"c
        Me.sifre.Size = New System.Drawing.Size(220, 22)
        Me.sifre.TabIndex = 1
        Me.SimpleButton1.Location = New System.Drawing.Point(110, 88)
        Me.SimpleButton1.Name = "SimpleButton1"
        Me.SimpleButton1.Size = New System.Drawing.Size(105, 34)
        Me.SimpleButton1.TabIndex = 2
        Me.SimpleButton1.Text = "Giriş"
        Me.SimpleButton2.Location = New System.Drawing.Point(225, 88)
        Me.SimpleButton2.Name = "SimpleButton2"
        Me.SimpleButton2.Size = New System.Drawing.Size(105, 34)
        Me.SimpleButton2.TabIndex = 3
        Me.SimpleButton2.Text = "Kapat"
        Me.AcceptButton = Me.SimpleButton1
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(350, 138)
        Me.Controls.Add(Me.LabelControl1)
        Me.Controls.Add(Me.kul)
        Me.Controls.Add(Me.LabelControl2)
        Me.Controls.Add(Me.sifre)
        Me.Controls.Add(Me.SimpleButton1)
        Me.Controls.Add(Me.SimpleButton2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "kulgiris"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Kullanıcı Girişi"
        CType(Me.kul.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sifre.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents kul As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents sifre As DevExpress.XtraEditors.TextEdit
    Friend WithEvents SimpleButton1 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SimpleButton2 As DevExpress.XtraEditors.SimpleButton
End Class
