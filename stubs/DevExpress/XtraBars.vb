' Stand-in for the commercial WinForms suite's bars, tab form, ribbon, gallery, docking and tab
' control (namespaces DevExpress.XtraBars and below, DevExpress.XtraTab), on plain WinForms: a bar
' is a ToolStrip or StatusStrip in its dock control, a popup menu a ContextMenuStrip, the ribbon a
' MenuStrip, each link of a bar item a ToolStripItem that follows the item's caption, image and state.
Imports System.Collections.ObjectModel
Imports System.ComponentModel

Namespace DevExpress.XtraBars
    Public Class Liste(Of T)
        Inherits Collection(Of T)
        Friend Eklendi As Action(Of T)
        Friend Degisti As Action
        Public Sub AddRange(ogeler As IEnumerable(Of T))
            For Each oge In ogeler
                Add(oge)
            Next
        End Sub
        Protected Overrides Sub InsertItem(index As Integer, item As T)
            MyBase.InsertItem(index, item)
            Eklendi?.Invoke(item)
            Degisti?.Invoke()
        End Sub
        Protected Overrides Sub SetItem(index As Integer, item As T)
            MyBase.SetItem(index, item)
            Eklendi?.Invoke(item)
            Degisti?.Invoke()
        End Sub
        Protected Overrides Sub RemoveItem(index As Integer)
            MyBase.RemoveItem(index)
            Degisti?.Invoke()
        End Sub
        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            Degisti?.Invoke()
        End Sub
    End Class

    Public Enum BarDockStyle
        None
        Left
        Top
        Right
        Bottom
        Standalone
    End Enum

    Public Enum BarItemPaintStyle
        Standard
        Caption
        CaptionInMenu
        CaptionGlyph
    End Enum

    <Flags>
    Public Enum BarLinkUserDefines
        None = 0
        PaintStyle = 1
    End Enum

    Public Class ItemClickEventArgs
        Inherits EventArgs
        Public ReadOnly Property Item As BarItem
        Public Sub New(item As BarItem)
            Me.Item = item
        End Sub
    End Class

    Public Delegate Sub ItemClickEventHandler(sender As Object, e As ItemClickEventArgs)

    Public Class BarItemImageOptions
        Private ReadOnly Sahip As BarItem
        Private _image, _largeImage As Image
        Friend Sub New(sahip As BarItem)
            Me.Sahip = sahip
        End Sub
        Public Property Image As Image
            Get
                Return _image
            End Get
            Set(value As Image)
                _image = value
                Sahip.Yenile()
            End Set
        End Property
        Public Property LargeImage As Image
            Get
                Return _largeImage
            End Get
            Set(value As Image)
                _largeImage = value
                Sahip.Yenile()
            End Set
        End Property
    End Class

    Public Class LinkPersistInfo
        Public ReadOnly Property Item As BarItem
        Public ReadOnly Property UserDefines As BarLinkUserDefines
        ''' <summary>
        ''' UserDefines and PaintStyle are stored, but BarItem.Doldur reads only Item, so every link
        ''' shows the item's caption and image together. In the suite, a link whose UserDefines
        ''' include PaintStyle draws with this paint style instead of the item's own.
        ''' </summary>
        Public ReadOnly Property PaintStyle As BarItemPaintStyle
        Public Sub New(item As BarItem)
            Me.Item = item
        End Sub
        Public Sub New(userDefines As BarLinkUserDefines, item As BarItem, paintStyle As BarItemPaintStyle)
            Me.Item = item
            Me.UserDefines = userDefines
            Me.PaintStyle = paintStyle
        End Sub
    End Class

    Public MustInherit Class BarItem
        Inherits Component
        Protected ReadOnly Baglantilar As New List(Of ToolStripItem)
        Private _caption As String = ""
        Private _enabled As Boolean = True
        Public Event ItemClick As ItemClickEventHandler
        Public ReadOnly Property ImageOptions As BarItemImageOptions
        Public Property Id As Integer
        Public Property Name As String
        Public Property Manager As BarManager
        Public Sub New()
            ImageOptions = New BarItemImageOptions(Me)
        End Sub
        Public Property Caption As String
            Get
                Return _caption
            End Get
            Set(value As String)
                _caption = value
                Yenile()
            End Set
        End Property
        Public Property Enabled As Boolean
            Get
                Return _enabled
            End Get
            Set(value As Boolean)
                _enabled = value
                Yenile()
            End Set
        End Property
        Public Sub PerformClick()
            If Enabled Then RaiseEvent ItemClick(Me, New ItemClickEventArgs(Me))
        End Sub
        Protected MustOverride Function YeniOge(menude As Boolean) As ToolStripItem
        Protected Overridable Sub Guncelle(oge As ToolStripItem)
            oge.Text = Caption
            oge.Enabled = Enabled
            oge.Image = ImageOptions.Image
        End Sub
        Friend Sub Yenile()
            For Each oge In Baglantilar
                Guncelle(oge)
            Next
        End Sub
        Friend Function Baglanti(menude As Boolean) As ToolStripItem
            Dim oge = YeniOge(menude)
            Baglantilar.Add(oge)
            AddHandler oge.Disposed, Sub() Baglantilar.Remove(oge)
            AddHandler oge.Click, Sub() PerformClick()
            Guncelle(oge)
            Return oge
        End Function
        Friend Shared Sub Doldur(hedef As ToolStripItemCollection, linkler As IEnumerable(Of LinkPersistInfo), menude As Boolean)
            Dim eskiler = hedef.Cast(Of ToolStripItem).ToList()
            hedef.Clear()
            eskiler.ForEach(Sub(o) o.Dispose())
            For Each link In linkler
                hedef.Add(link.Item.Baglanti(menude))
            Next
        End Sub
    End Class

    Public Class BarButtonItem
        Inherits BarItem
        Protected Overrides Function YeniOge(menude As Boolean) As ToolStripItem
            If menude Then Return New ToolStripMenuItem
            Return New ToolStripButton
        End Function
    End Class

    Public Class BarLargeButtonItem
        Inherits BarButtonItem
        Public Property Size As Size
        Protected Overrides Sub Guncelle(oge As ToolStripItem)
            MyBase.Guncelle(oge)
            If TypeOf oge Is ToolStripButton Then
                oge.TextImageRelation = TextImageRelation.ImageAboveText
                If ImageOptions.LargeImage IsNot Nothing Then oge.Image = ImageOptions.LargeImage
            End If
        End Sub
    End Class

    Public Class BarStaticItem
        Inherits BarItem
        Protected Overrides Function YeniOge(menude As Boolean) As ToolStripItem
            Return New ToolStripStatusLabel
        End Function
    End Class

    Public Class BarSubItem
        Inherits BarItem
        Public ReadOnly Property LinksPersistInfo As New Liste(Of LinkPersistInfo)
        Public Sub New()
            LinksPersistInfo.Degisti = Sub() Baglantilar.ForEach(AddressOf AltlariDoldur)
        End Sub
        Protected Overrides Function YeniOge(menude As Boolean) As ToolStripItem
            Dim oge As ToolStripDropDownItem = If(menude, New ToolStripMenuItem, DirectCast(New ToolStripDropDownButton, ToolStripDropDownItem))
            AltlariDoldur(oge)
            Return oge
        End Function
        Private Sub AltlariDoldur(oge As ToolStripItem)
            Doldur(DirectCast(oge, ToolStripDropDownItem).DropDownItems, LinksPersistInfo, True)
        End Sub
    End Class

    ''' <summary>
    ''' Bar never reads these options. The grip is always hidden, and each strip docks along its
    ''' whole edge as if UseWholeRow were set. In the suite, these options control the quick
    ''' customization button, the drag border and whether the bar fills its row.
    ''' </summary>
    Public Class BarOptions
        Public Property AllowQuickCustomization As Boolean = True
        Public Property DrawDragBorder As Boolean = True
        Public Property UseWholeRow As Boolean
    End Class

    Public Class Bar
        Inherits Component
        Private Serit As ToolStrip
        Public Property BarName As String
        ''' <summary>
        ''' DockCol and DockRow are stored but never read, so bars stack in the order Yerlestir
        ''' places them. In the suite, they give the bar's row and its position within that row of
        ''' the dock site.
        ''' </summary>
        Public Property DockCol As Integer
        Public Property DockRow As Integer
        Public Property DockStyle As BarDockStyle = BarDockStyle.Top
        Public Property Text As String
        Public ReadOnly Property OptionsBar As New BarOptions
        Public ReadOnly Property LinksPersistInfo As New Liste(Of LinkPersistInfo)
        Public Property Manager As BarManager
        Public Sub New()
            LinksPersistInfo.Degisti = Sub() If Serit IsNot Nothing Then BarItem.Doldur(Serit.Items, LinksPersistInfo, False)
        End Sub
        Friend Sub Yerlestir()
            If Serit IsNot Nothing OrElse Manager?.Form Is Nothing Then Return
            If Manager.StatusBar Is Me OrElse DockStyle = BarDockStyle.Bottom Then
                Serit = New StatusStrip
            Else
                Serit = New ToolStrip With {.GripStyle = ToolStripGripStyle.Hidden}
            End If
            Serit.Text = Text
            ' Top, Bottom and Standalone leave the strip's default dock (Top for a ToolStrip,
            ' Bottom for a StatusStrip), so a Standalone bar ends up in the top dock control. In
            ' the suite, such a bar is shown in its own standalone dock control instead.
            If DockStyle = BarDockStyle.Left Then Serit.Dock = System.Windows.Forms.DockStyle.Left
            If DockStyle = BarDockStyle.Right Then Serit.Dock = System.Windows.Forms.DockStyle.Right
            BarItem.Doldur(Serit.Items, LinksPersistInfo, False)
            Dim yer = Manager.DockControls.FirstOrDefault(Function(d) d.Dock = Serit.Dock)
            If yer Is Nothing Then
                Manager.Form.Controls.Add(Serit)
            Else
                yer.Ekle(Serit)
            End If
        End Sub
    End Class

    Public Class BarDockControl
        Inherits Panel
        Public Property Manager As BarManager
        Friend Sub Ekle(serit As ToolStrip)
            Controls.Add(serit)
            serit.BringToFront()
            AddHandler serit.SizeChanged, Sub() Boyutla()
            Boyutla()
        End Sub
        Friend Sub Boyutla()
            Dim seritler = Controls.Cast(Of Control)()
            If Dock = DockStyle.Top OrElse Dock = DockStyle.Bottom Then Height = seritler.Sum(Function(c) c.Height)
            If Dock = DockStyle.Left OrElse Dock = DockStyle.Right Then Width = seritler.Sum(Function(c) c.Width)
        End Sub
    End Class

    Public Class BarManager
        Inherits Component
        Implements ISupportInitialize
        Private Baslatiliyor As Boolean
        Public ReadOnly Property Bars As New Liste(Of Bar)
        Public ReadOnly Property Items As New Liste(Of BarItem)
        Public ReadOnly Property DockControls As New Liste(Of BarDockControl)
        Public Property Form As Control
        Public Property MaxItemId As Integer
        Public Property StatusBar As Bar
        Public Sub New()
            Bars.Eklendi = Sub(b) b.Manager = Me
            Bars.Degisti = Sub() If Not Baslatiliyor Then Yerlestir()
            Items.Eklendi = Sub(i) i.Manager = Me
        End Sub
        Public Sub New(container As IContainer)
            Me.New()
            container.Add(Me)
        End Sub
        Private Sub Yerlestir()
            For Each b In Bars
                b.Yerlestir()
            Next
            For Each d In DockControls
                d.Boyutla()
            Next
        End Sub
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            Baslatiliyor = True
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
            Baslatiliyor = False
            Yerlestir()
        End Sub
    End Class

    Public Class PopupMenu
        Inherits Component
        Implements ISupportInitialize
        Private Menu As ContextMenuStrip
        Public Property Manager As BarManager
        Public Property Name As String
        Public ReadOnly Property LinksPersistInfo As New Liste(Of LinkPersistInfo)
        Public Sub New()
            LinksPersistInfo.Degisti = Sub() If Menu IsNot Nothing Then BarItem.Doldur(Menu.Items, LinksPersistInfo, True)
        End Sub
        Public Sub New(container As IContainer)
            Me.New()
            container.Add(Me)
        End Sub
        Public Sub ShowPopup(p As Point)
            If Menu Is Nothing Then
                Menu = New ContextMenuStrip
                BarItem.Doldur(Menu.Items, LinksPersistInfo, True)
            End If
            Menu.Show(p)
        End Sub
        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then Menu?.Dispose()
            MyBase.Dispose(disposing)
        End Sub
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class TabForm
        Inherits DevExpress.XtraEditors.XtraForm
        Public Property TabFormControl As TabFormControl
    End Class

    Public Class TabFormContentContainer
        Inherits Panel
    End Class

    Public Class TabFormPage
        Inherits Component
        Private _text As String = ""
        Private _container As TabFormContentContainer
        Friend Sahip As TabFormControl
        Friend Dugme As ToolStripButton
        Public Property Name As String
        Public Property Text As String
            Get
                Return _text
            End Get
            Set(value As String)
                _text = value
                If Dugme IsNot Nothing Then Dugme.Text = value
            End Set
        End Property
        Public Property ContentContainer As TabFormContentContainer
            Get
                Return _container
            End Get
            Set(value As TabFormContentContainer)
                _container = value
                Sahip?.Goster()
            End Set
        End Property
    End Class

    Public Class TabFormSelectedPageChangedEventArgs
        Inherits EventArgs
        Public ReadOnly Property PrevPage As TabFormPage
        Public ReadOnly Property Page As TabFormPage
        Public Sub New(prevPage As TabFormPage, page As TabFormPage)
            Me.PrevPage = prevPage
            Me.Page = page
        End Sub
    End Class

    Public Delegate Sub TabFormSelectedPageChangedEventHandler(sender As Object, e As TabFormSelectedPageChangedEventArgs)

    Public Class TabFormControl
        Inherits ToolStrip
        Private _secili As TabFormPage
        Public Event SelectedPageChanged As TabFormSelectedPageChangedEventHandler
        Public ReadOnly Property Pages As New Liste(Of TabFormPage)
        Public ReadOnly Property TitleItemLinks As New Liste(Of BarItem)
        Public Property Manager As BarManager
        Public Property TabForm As TabForm
        Public Sub New()
            MyBase.New()
            GripStyle = ToolStripGripStyle.Hidden
            Pages.Eklendi = Sub(p) p.Sahip = Me
            Pages.Degisti = AddressOf Kur
            TitleItemLinks.Degisti = AddressOf Kur
        End Sub
        Public Property SelectedPage As TabFormPage
            Get
                Return _secili
            End Get
            Set(value As TabFormPage)
                If value Is _secili Then Return
                Dim eski = _secili
                _secili = value
                Goster()
                RaiseEvent SelectedPageChanged(Me, New TabFormSelectedPageChangedEventArgs(eski, value))
            End Set
        End Property
        Private Sub Kur()
            Dim eskiler = Items.Cast(Of ToolStripItem).ToList()
            Items.Clear()
            eskiler.ForEach(Sub(o) o.Dispose())
            For Each p In Pages
                Dim sayfa = p
                sayfa.Dugme = New ToolStripButton(sayfa.Text)
                AddHandler sayfa.Dugme.Click, Sub() SelectedPage = sayfa
                Items.Add(sayfa.Dugme)
            Next
            For Each i In TitleItemLinks.Reverse()
                Dim oge = i.Baglanti(False)
                oge.Alignment = ToolStripItemAlignment.Right
                Items.Add(oge)
            Next
            Goster()
        End Sub
        Friend Sub Goster()
            If Not Pages.Contains(_secili) Then _secili = Pages.FirstOrDefault()
            For Each p In Pages
                If p.Dugme IsNot Nothing Then p.Dugme.Checked = p Is _secili
                If p.ContentContainer IsNot Nothing Then p.ContentContainer.Visible = p Is _secili
            Next
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraBars.Ribbon.Gallery
    Public Enum ItemCheckMode
        None
        SingleCheck
    End Enum
End Namespace

Namespace DevExpress.XtraBars.Ribbon
    Public Class GalleryItem
        Private _visible As Boolean = True
        Private _checked As Boolean
        Friend Grup As GalleryItemGroup
        Friend Kutu As Label
        Public Property Caption As String = ""
        Public Property Description As String = ""
        Public Property Image As Image
        Public Property Value As Object
        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value
                If Not value Then Checked = False
                If Kutu IsNot Nothing Then Kutu.Visible = value
            End Set
        End Property
        Public Property Checked As Boolean
            Get
                Return _checked
            End Get
            Set(value As Boolean)
                _checked = value
                If Kutu IsNot Nothing Then Kutu.BackColor = If(value, SystemColors.Highlight, Color.Transparent)
            End Set
        End Property
    End Class

    Public Class GalleryItemGroup
        Friend Galeri As GalleryControlGallery
        Public Property Caption As String = ""
        Public ReadOnly Property Items As New Liste(Of GalleryItem)
        Public Sub New()
            Items.Eklendi = Sub(i) i.Grup = Me
            Items.Degisti = Sub() Galeri?.Sahip.Ciz()
        End Sub
        Public Function GetCheckedItems() As List(Of GalleryItem)
            Return Items.Where(Function(i) i.Checked).ToList()
        End Function
    End Class

    Public Class GalleryItemClickEventArgs
        Inherits EventArgs
        Public ReadOnly Property Item As GalleryItem
        Public Sub New(item As GalleryItem)
            Me.Item = item
        End Sub
    End Class

    Public Delegate Sub GalleryItemClickEventHandler(sender As Object, e As GalleryItemClickEventArgs)

    Public Class GalleryControlGallery
        Private _showItemText As Boolean
        Friend ReadOnly Sahip As GalleryControl
        Public Event ItemDoubleClick As GalleryItemClickEventHandler
        Public Property ItemCheckMode As Global.DevExpress.XtraBars.Ribbon.Gallery.ItemCheckMode
        Public ReadOnly Property Groups As New Liste(Of GalleryItemGroup)
        Friend Sub New(sahip As GalleryControl)
            Me.Sahip = sahip
            Groups.Eklendi = Sub(g) g.Galeri = Me
            Groups.Degisti = AddressOf sahip.Ciz
        End Sub
        Public Property ShowItemText As Boolean
            Get
                Return _showItemText
            End Get
            Set(value As Boolean)
                _showItemText = value
                Sahip.Ciz()
            End Set
        End Property
        Friend Sub Tiklandi(item As GalleryItem)
            If ItemCheckMode = Global.DevExpress.XtraBars.Ribbon.Gallery.ItemCheckMode.None Then Return
            Dim yeni = Not item.Checked
            For Each g In Groups
                For Each i In g.Items
                    i.Checked = False
                Next
            Next
            item.Checked = yeni
        End Sub
        Friend Sub CiftTiklandi(item As GalleryItem)
            RaiseEvent ItemDoubleClick(Sahip, New GalleryItemClickEventArgs(item))
        End Sub
    End Class

    Public Class GalleryControl
        Inherits FlowLayoutPanel
        Public ReadOnly Property Gallery As GalleryControlGallery
        Public Sub New()
            AutoScroll = True
            BorderStyle = BorderStyle.FixedSingle
            Gallery = New GalleryControlGallery(Me)
        End Sub
        Friend Sub Ciz()
            Dim eskiler = Controls.Cast(Of Control).ToList()
            Controls.Clear()
            eskiler.ForEach(Sub(c) c.Dispose())
            For Each g In Gallery.Groups
                If g.Caption <> "" Then
                    Dim baslik As New Label With {.Text = g.Caption, .AutoSize = True, .Font = New Font(Font, FontStyle.Bold)}
                    Controls.Add(baslik)
                    SetFlowBreak(baslik, True)
                End If
                For Each i In g.Items
                    Dim item = i
                    item.Kutu = New Label With {.Image = item.Image, .AutoSize = False, .Visible = item.Visible,
                        .Size = If(Gallery.ShowItemText, New Size(80, 64), New Size(40, 40)),
                        .ImageAlign = If(Gallery.ShowItemText, ContentAlignment.TopCenter, ContentAlignment.MiddleCenter),
                        .TextAlign = ContentAlignment.BottomCenter,
                        .Text = If(Gallery.ShowItemText, (item.Caption & " " & item.Description).Trim(), "")}
                    item.Checked = item.Checked
                    AddHandler item.Kutu.Click, Sub() Gallery.Tiklandi(item)
                    AddHandler item.Kutu.DoubleClick, Sub() Gallery.CiftTiklandi(item)
                    Controls.Add(item.Kutu)
                Next
            Next
        End Sub
    End Class

    Public Class RibbonPageGroup
        Inherits Component
        Private _text As String = ""
        Friend Sayfa As RibbonPage
        Public Property Name As String
        Public ReadOnly Property ItemLinks As New Liste(Of BarItem)
        Public Sub New()
            ItemLinks.Degisti = Sub() Sayfa?.Sahip?.Kur()
        End Sub
        Public Property Text As String
            Get
                Return _text
            End Get
            Set(value As String)
                _text = value
                Sayfa?.Sahip?.Kur()
            End Set
        End Property
    End Class

    Public Class RibbonPage
        Inherits Component
        Private _text As String = ""
        Friend Sahip As RibbonControl
        Public Property Name As String
        Public ReadOnly Property Groups As New Liste(Of RibbonPageGroup)
        Public Sub New()
            Groups.Eklendi = Sub(g) g.Sayfa = Me
            Groups.Degisti = Sub() Sahip?.Kur()
        End Sub
        Public Property Text As String
            Get
                Return _text
            End Get
            Set(value As String)
                _text = value
                Sahip?.Kur()
            End Set
        End Property
    End Class

    Public Class RibbonControl
        Inherits MenuStrip
        Public ReadOnly Property Pages As New Liste(Of RibbonPage)
        Public Shadows ReadOnly Property Items As New Liste(Of BarItem)
        Public Property StatusBar As RibbonStatusBar
        Public Sub New()
            Pages.Eklendi = Sub(p) p.Sahip = Me
            Pages.Degisti = AddressOf Kur
        End Sub
        Friend Sub Kur()
            Dim menuler = MyBase.Items.Cast(Of ToolStripItem).ToList()
            MyBase.Items.Clear()
            menuler.ForEach(Sub(o) o.Dispose())
            For Each p In Pages
                Dim menu As New ToolStripMenuItem(p.Text)
                For Each g In p.Groups
                    If menu.DropDownItems.Count > 0 Then menu.DropDownItems.Add(New ToolStripSeparator)
                    For Each i In g.ItemLinks
                        menu.DropDownItems.Add(i.Baglanti(True))
                    Next
                Next
                MyBase.Items.Add(menu)
            Next
        End Sub
    End Class

    Public Class RibbonStatusBar
        Inherits StatusStrip
        Public Property Ribbon As RibbonControl
        Public ReadOnly Property ItemLinks As New Liste(Of BarItem)
        Public Sub New()
            ItemLinks.Degisti = Sub() BarItem.Doldur(Items, ItemLinks.Select(Function(i) New LinkPersistInfo(i)).ToList(), False)
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraBars.Docking
    Public Enum DockingStyle
        Float
        Top
        Bottom
        Left
        Right
        Fill
    End Enum

    Public Class ControlContainer
        Inherits Panel
        Public Sub New()
            Dock = DockStyle.Fill
        End Sub
    End Class

    Public Class DockPanel
        Inherits Panel
        Private _dock As DockingStyle = DockingStyle.Float
        Public Sub New()
            Padding = New Padding(0, 20, 0, 0)
        End Sub
        Public Shadows Property Dock As DockingStyle
            Get
                Return _dock
            End Get
            Set(value As DockingStyle)
                _dock = value
                MyBase.Dock = If(value = DockingStyle.Float, DockStyle.None, DirectCast([Enum].Parse(GetType(DockStyle), value.ToString()), DockStyle))
            End Set
        End Property
        Public ReadOnly Property ControlContainer As ControlContainer
            Get
                Return Controls.OfType(Of ControlContainer).FirstOrDefault()
            End Get
        End Property
        ''' <summary>
        ''' Only the caption strip is painted, and the panel stays where its Dock puts it. In the
        ''' suite, a dock panel's caption also carries buttons such as close and auto hide, and the
        ''' panel can be dragged to float or redock.
        ''' </summary>
        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            e.Graphics.FillRectangle(SystemBrushes.ActiveCaption, 0, 0, Width, Padding.Top)
            TextRenderer.DrawText(e.Graphics, Text, Font, New Rectangle(4, 0, Width - 4, Padding.Top), SystemColors.ActiveCaptionText, TextFormatFlags.VerticalCenter)
        End Sub
        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            Invalidate()
        End Sub
    End Class

    Public Class DockManager
        Inherits Component
        Implements ISupportInitialize
        Public Property Form As Control
        Public ReadOnly Property RootPanels As New DevExpress.XtraBars.Liste(Of DockPanel)
        Public Sub New()
        End Sub
        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub
        Public Function AddPanel(dock As DockingStyle) As DockPanel
            Dim panel As New DockPanel With {.Dock = dock}
            panel.Controls.Add(New ControlContainer)
            RootPanels.Add(panel)
            Form?.Controls.Add(panel)
            Return panel
        End Function
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
            For Each p In RootPanels.Where(Function(r) r.Parent Is Nothing AndAlso Form IsNot Nothing)
                Form.Controls.Add(p)
            Next
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraBars.Docking2010
    Public Class DocumentManager
        Inherits Component
        Public Property ClientControl As Control
        Public ReadOnly Property View As Views.BaseView
        Public Sub New()
            View = New Views.BaseView(Me)
        End Sub
        Public Sub New(container As IContainer)
            Me.New()
            container.Add(Me)
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraBars.Docking2010.Views
    Public Class DocumentProperties
        ''' <summary>
        ''' AllowClose is never read, and the plain TabControl that BaseView builds has no close
        ''' buttons. In the suite, this setting decides whether the document's tab can be closed.
        ''' </summary>
        Public Property AllowClose As DevExpress.Utils.DefaultBoolean
    End Class

    Public Class BaseDocument
        Public Property Caption As String
        Public Property Control As Control
        Public ReadOnly Property Properties As New DocumentProperties
    End Class

    Public Class BaseView
        Private ReadOnly Yonetici As DocumentManager
        Private Sekmeler As TabControl
        Public ReadOnly Property Documents As New List(Of BaseDocument)
        Public Property ActiveDocument As BaseDocument
        Friend Sub New(yonetici As DocumentManager)
            Me.Yonetici = yonetici
        End Sub
        Public Function AddDocument(control As Control) As BaseDocument
            Dim belge As New BaseDocument With {.Control = control, .Caption = control.Text}
            Documents.Add(belge)
            If Yonetici.ClientControl IsNot Nothing Then
                If Sekmeler Is Nothing Then
                    Sekmeler = New TabControl With {.Dock = DockStyle.Fill}
                    Yonetici.ClientControl.Controls.Add(Sekmeler)
                End If
                Dim sayfa As New TabPage(belge.Caption)
                control.Dock = DockStyle.Fill
                sayfa.Controls.Add(control)
                Sekmeler.TabPages.Add(sayfa)
                Sekmeler.SelectedTab = sayfa
            End If
            ActiveDocument = belge
            Return belge
        End Function
    End Class
End Namespace

Namespace DevExpress.XtraTab
    Public Class XtraTabPage
        Inherits TabPage
    End Class

    Public Class XtraTabControl
        Inherits TabControl
        Implements ISupportInitialize
        Private Bekleyen As XtraTabPage
        Public Property SelectedTabPage As XtraTabPage
            Get
                Return TryCast(SelectedTab, XtraTabPage)
            End Get
            Set(value As XtraTabPage)
                If TabPages.Contains(value) Then SelectedTab = value Else Bekleyen = value
            End Set
        End Property
        Protected Overrides Sub OnControlAdded(e As ControlEventArgs)
            MyBase.OnControlAdded(e)
            If e.Control Is Bekleyen Then SelectedTab = Bekleyen
        End Sub
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace
