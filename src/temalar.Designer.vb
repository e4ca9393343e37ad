<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class temalar
    Inherits DevExpress.XtraEditors.XtraForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(temalar))
        Me.SimpleButton4 = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButton1 = New DevExpress.XtraEditors.SimpleButton()
        Me.l1 = New DevExpress.XtraEditors.ImageListBoxControl()
        Me.ımageCollection1 = New DevExpress.Utils.ImageCollection(Me.components)
        CType(Me.l1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ımageCollection1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SimpleButton4
        '
        Me.SimpleButton4.ImageOptions.Image = CType(resources.GetObject("SimpleButton4.ImageOptions.Image"), System.Drawing.Image)
        Me.SimpleButton4.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.SimpleButton4.Location = New System.Drawing.Point(197, 366)
        Me.SimpleButton4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.SimpleButton4.Name = "SimpleButton4"
        Me.SimpleButton4.Size = New System.Drawing.Size(104, 41)
        Me.SimpleButton4.TabIndex = 38
        Me.SimpleButton4.TabStop = False
        Me.SimpleButton4.Text = "Kapat"
        '
        'SimpleButton1
        '
        Me.SimpleButton1.ImageOptions.Image = CType(resources.GetObject("SimpleButton1.ImageOptions.Image"), System.Drawing.Image)
        Me.SimpleButton1.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.SimpleButton1.Location = New System.Drawing.Point(56, 366)
        Me.SimpleButton1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.SimpleButton1.Name = "SimpleButton1"
        Me.SimpleButton1.Size = New System.Drawing.Size(134, 41)
        Me.SimpleButton1.TabIndex = 37
        Me.SimpleButton1.TabStop = False
        Me.SimpleButton1.Text = "Uygula"
        '
        'l1
        '
        Me.l1.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.l1.Appearance.Options.UseFont = True
        Me.l1.Dock = System.Windows.Forms.DockStyle.Top
        Me.l1.ImageList = Me.ımageCollection1
        Me.l1.Location = New System.Drawing.Point(0, 0)
        Me.l1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.l1.Name = "l1"
        Me.l1.Size = New System.Drawing.Size(315, 358)
        Me.l1.TabIndex = 39
        '
        'ımageCollection1
        '
        Me.ımageCollection1.ImageStream = CType(resources.GetObject("ımageCollection1.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.ımageCollection1.Images.SetKeyName(0, "Mark_16x16.png")
        Me.ımageCollection1.Images.SetKeyName(1, "gnome_mime_application_x_theme16.png")
        '
        'temalar
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(315, 421)
        Me.Controls.Add(Me.l1)
        Me.Controls.Add(Me.SimpleButton4)
        Me.Controls.Add(Me.SimpleButton1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "temalar"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Program Temaları"
        CType(Me.l1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ımageCollection1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents SimpleButton4 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SimpleButton1 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents l1 As DevExpress.XtraEditors.ImageListBoxControl
    Friend WithEvents ımageCollection1 As DevExpress.Utils.ImageCollection
End Class
