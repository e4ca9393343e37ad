<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class tasarimlisteform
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
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.clmID = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.clmREPNAME = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.clmTUR = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.yenietiket = New DevExpress.XtraEditors.SimpleButton()
        Me.yenikontrol = New DevExpress.XtraEditors.SimpleButton()
        Me.duzenlebuton = New DevExpress.XtraEditors.SimpleButton()
        Me.silbuton = New DevExpress.XtraEditors.SimpleButton()
        Me.onizlebuton = New DevExpress.XtraEditors.SimpleButton()
        Me.yazdirbuton = New DevExpress.XtraEditors.SimpleButton()
        Me.kapatbuton = New DevExpress.XtraEditors.SimpleButton()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GridControl1
        '
        Me.GridControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridControl1.Location = New System.Drawing.Point(12, 12)
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.Size = New System.Drawing.Size(576, 370)
        Me.GridControl1.TabIndex = 0
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'GridView1
        '
        Me.GridView1.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.clmID, Me.clmREPNAME, Me.clmTUR})
        Me.GridView1.GridControl = Me.GridControl1
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsBehavior.Editable = False
        Me.GridView1.OptionsView.ShowGroupPanel = False
        '
        'clmID
        '
        Me.clmID.Caption = "No"
        Me.clmID.FieldName = "ID"
        Me.clmID.Name = "clmID"
        Me.clmID.Visible = True
        Me.clmID.VisibleIndex = 0
        Me.clmID.Width = 60
        '
        'clmREPNAME
        '
        Me.clmREPNAME.Caption = "Tasarım Adı"
        Me.clmREPNAME.FieldName = "REPNAME"
        Me.clmREPNAME.Name = "clmREPNAME"
        Me.clmREPNAME.Visible = True
        Me.clmREPNAME.VisibleIndex = 1
        Me.clmREPNAME.Width = 330
        '
        'clmTUR
        '
        Me.clmTUR.Caption = "Tür"
        Me.clmTUR.FieldName = "TUR"
        Me.clmTUR.Name = "clmTUR"
        Me.clmTUR.Visible = True
        Me.clmTUR.VisibleIndex = 2
        Me.clmTUR.Width = 150
        '
        'yenietiket
        '
        Me.yenietiket.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.yenietiket.Location = New System.Drawing.Point(12, 394)
        Me.yenietiket.Name = "yenietiket"
        Me.yenietiket.Size = New System.Drawing.Size(110, 34)
        Me.yenietiket.TabIndex = 1
        Me.yenietiket.Text = "Yeni Etiket"
        '
        'yenikontrol
        '
        Me.yenikontrol.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.yenikontrol.Location = New System.Drawing.Point(127, 394)
        Me.yenikontrol.Name = "yenikontrol"
        Me.yenikontrol.Size = New System.Drawing.Size(110, 34)
        Me.yenikontrol.TabIndex = 2
        Me.yenikontrol.Text = "Yeni Kontrol Formu"
        '
        'duzenlebuton
        '
        Me.duzenlebuton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.duzenlebuton.Location = New System.Drawing.Point(242, 394)
        Me.duzenlebuton.Name = "duzenlebuton"
        Me.duzenlebuton.Size = New System.Drawing.Size(110, 34)
        Me.duzenlebuton.TabIndex = 3
        Me.duzenlebuton.Text = "Düzenle"
        '
        'silbuton
        '
        Me.silbuton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.silbuton.Location = New System.Drawing.Point(357, 394)
        Me.silbuton.Name = "silbuton"
        Me.silbuton.Size = New System.Drawing.Size(110, 34)
        Me.silbuton.TabIndex = 4
        Me.silbuton.Text = "Sil"
        '
        'onizlebuton
        '
        Me.onizlebuton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.onizlebuton.Location = New System.Drawing.Point(12, 394)
        Me.onizlebuton.Name = "onizlebuton"
        Me.onizlebuton.Size = New System.Drawing.Size(110, 34)
        Me.onizlebuton.TabIndex = 5
        Me.onizlebuton.Text = "Önizle"
        '
        'yazdirbuton
        '
        Me.yazdirbuton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.yazdirbuton.Location = New System.Drawing.Point(127, 394)
        Me.yazdirbuton.Name = "yazdirbuton"
        Me.yazdirbuton.Size = New System.Drawing.Size(110, 34)
        Me.yazdirbuton.TabIndex = 6
        Me.yazdirbuton.Text = "Yazdır"
        '
        'kapatbuton
        '
        Me.kapatbuton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.kapatbuton.Location = New System.Drawing.Point(478, 394)
        Me.kapatbuton.Name = "kapatbuton"
        Me.kapatbuton.Size = New System.Drawing.Size(110, 34)
        Me.kapatbuton.TabIndex = 7
        Me.kapatbuton.Text = "Kapat"
        '
        'tasarimlisteform
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(600, 440)
        Me.Controls.Add(Me.GridControl1)
        Me.Controls.Add(Me.yenietiket)
        Me.Controls.Add(Me.yenikontrol)
        Me.Controls.Add(Me.duzenlebuton)
        Me.Controls.Add(Me.silbuton)
        Me.Controls.Add(Me.onizlebuton)
        Me.Controls.Add(Me.yazdirbuton)
        Me.Controls.Add(Me.kapatbuton)
        Me.MinimizeBox = False
        Me.Name = "tasarimlisteform"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Yazdırma Tasarımları"
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents clmID As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents clmREPNAME As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents clmTUR As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents yenietiket As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents yenikontrol As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents duzenlebuton As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents silbuton As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents onizlebuton As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents yazdirbuton As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents kapatbuton As DevExpress.XtraEditors.SimpleButton
End Class
