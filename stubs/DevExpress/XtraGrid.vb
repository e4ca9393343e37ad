' Stand-in for the commercial WinForms suite's grid (namespace DevExpress.XtraGrid and below), on
' plain WinForms: a GridControl hosts its main view's DataGridView (virtual mode, painted from the
' view's columns and repository items) and, for master-detail, the detail view's grid under it
' listing the child rows of the expanded master row. Cells are edited by the repository item's
' editor placed over the cell; a view saves its column layout to XML and restores it.
Imports System.ComponentModel
Imports System.Xml.Linq
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid

Namespace DevExpress.XtraGrid
    Public Class EmbeddedNavigator
        Public Property Margin As Padding
    End Class

    Public Class GridLevelNode
        Public ReadOnly Property RelationName As String
        Public Property LevelTemplate As BaseView
        Friend Sub New(relationName As String, levelTemplate As BaseView)
            Me.RelationName = relationName
            Me.LevelTemplate = levelTemplate
        End Sub
    End Class

    Public Class GridLevelNodeCollection
        Inherits ObjectModel.Collection(Of GridLevelNode)
        Private ReadOnly Sahip As GridControl
        Friend Sub New(sahip As GridControl)
            Me.Sahip = sahip
        End Sub
        ''' <summary>Adds the detail level of a relation; adding the same relation again keeps one level.</summary>
        Public Overloads Function Add(relationName As String, template As BaseView) As GridLevelNode
            Dim dugum = Me.FirstOrDefault(Function(d) d.RelationName = relationName)
            If dugum Is Nothing Then
                dugum = New GridLevelNode(relationName, template)
                Add(dugum)
            End If
            dugum.LevelTemplate = template
            template.GridControl = Sahip
            If template.Kap.Parent IsNot Sahip.DetayPanel Then Sahip.DetayPanel.Controls.Add(template.Kap)
            Return dugum
        End Function
    End Class

    Public Class GridLevelTree
        Public ReadOnly Property Nodes As GridLevelNodeCollection
        Friend Sub New(sahip As GridControl)
            Nodes = New GridLevelNodeCollection(sahip)
        End Sub
    End Class

    Public Class GridControl
        Inherits Panel
        Implements ISupportInitialize
        Friend Const InvalidRowHandle As Integer = Integer.MinValue
        Friend Const NewItemRowHandle As Integer = Integer.MinValue + 1
        Private _mainView As BaseView
        Private _dataSource As Object
        Friend ReadOnly DetayPanel As New Panel With {.Dock = DockStyle.Bottom, .Visible = False}
        Private ReadOnly Ayirici As New Splitter With {.Dock = DockStyle.Bottom, .Visible = False}
        Public ReadOnly Property ViewCollection As New List(Of BaseView)
        Public ReadOnly Property RepositoryItems As New List(Of RepositoryItem)
        Public ReadOnly Property EmbeddedNavigator As New EmbeddedNavigator
        Public ReadOnly Property LevelTree As GridLevelTree
        Public Property MenuManager As Object

        Public Sub New()
            LevelTree = New GridLevelTree(Me)
            Controls.Add(Ayirici)
            Controls.Add(DetayPanel)
        End Sub

        Public Property MainView As BaseView
            Get
                Return _mainView
            End Get
            Set(value As BaseView)
                If _mainView IsNot Nothing Then Controls.Remove(_mainView.Kap)
                _mainView = value
                If value Is Nothing Then Return
                value.GridControl = Me
                Controls.Add(value.Kap)
                value.Kap.BringToFront()
                If _dataSource IsNot Nothing Then value.KaynakAta(_dataSource)
            End Set
        End Property

        Public Property DataSource As Object
            Get
                Return _dataSource
            End Get
            Set(value As Object)
                _dataSource = value
                DetayGoster(False)
                _mainView?.KaynakAta(value)
            End Set
        End Property

        Friend Sub DetayGoster(goster As Boolean)
            If goster AndAlso Not DetayPanel.Visible Then DetayPanel.Height = Height * 2 \ 5
            DetayPanel.Visible = goster
            Ayirici.Visible = goster
        End Sub

        ''' <summary>
        ''' BeginInit and EndInit have empty bodies in this stub, so nothing is deferred at the
        ''' control level; the library's GridControl defers its initialization between the two
        ''' calls. In this stub only GridView's own pair holds back column building.
        ''' </summary>
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraGrid.Columns
    Public Class OptionsColumn
        Public Property AllowEdit As Boolean = True
        Public Property ShowInCustomizationForm As Boolean = True
        Public Property ShowInExpressionEditor As Boolean = True
    End Class

    Public Class GridColumn
        Friend View As GridView
        ''' <summary>The editor of a column without ColumnEdit, chosen by the field's type.</summary>
        Friend Varsayilan As RepositoryItem
        Private _fieldName As String = ""
        Private _caption As String = ""
        Private _width As Integer = 75
        Private _visibleIndex As Integer = -1
        Private _columnEdit As RepositoryItem
        Public Property Name As String = ""
        ''' <summary>
        ''' MaxWidth and UnboundType are only stored. KolonlariKur never reads them, so no width
        ''' limit is applied and no unbound column is computed, unlike the library.
        ''' </summary>
        Public Property MaxWidth As Integer
        Public Property UnboundType As DevExpress.Data.UnboundColumnType
        Public ReadOnly Property OptionsColumn As New OptionsColumn
        Public ReadOnly Property AppearanceCell As New AppearanceObject
        Public ReadOnly Property AppearanceHeader As New AppearanceObject

        Private Sub Degisti()
            View?.KolonlariKur()
        End Sub
        Public Property FieldName As String
            Get
                Return _fieldName
            End Get
            Set(value As String)
                _fieldName = value
                Varsayilan = Nothing
                Degisti()
            End Set
        End Property
        Public Property Caption As String
            Get
                Return _caption
            End Get
            Set(value As String)
                _caption = value
                Degisti()
            End Set
        End Property
        Public Property Width As Integer
            Get
                Return _width
            End Get
            Set(value As Integer)
                _width = value
                Degisti()
            End Set
        End Property
        Friend Sub GenislikAl(genislik As Integer)
            _width = genislik
        End Sub
        Public Property VisibleIndex As Integer
            Get
                Return _visibleIndex
            End Get
            Set(value As Integer)
                _visibleIndex = value
                Degisti()
            End Set
        End Property
        Friend Sub SiraAl(sira As Integer)
            _visibleIndex = sira
        End Sub
        ''' <summary>A shown column has a place; showing one without a place puts it last.</summary>
        Public Property Visible As Boolean
            Get
                Return _visibleIndex >= 0
            End Get
            Set(value As Boolean)
                If value = Visible Then Return
                VisibleIndex = If(value, If(View Is Nothing, 0, View.Columns.Max(Function(c) c.VisibleIndex) + 1), -1)
            End Set
        End Property
        Public Property ColumnEdit As RepositoryItem
            Get
                Return _columnEdit
            End Get
            Set(value As RepositoryItem)
                _columnEdit = value
                View?.Izgara.Invalidate()
            End Set
        End Property
    End Class

    Public Class GridColumnCollection
        Inherits ObjectModel.Collection(Of GridColumn)
        Private ReadOnly Sahip As GridView
        Friend Sub New(sahip As GridView)
            Me.Sahip = sahip
        End Sub
        Default Public Overloads ReadOnly Property Item(fieldName As String) As GridColumn
            Get
                Return Me.FirstOrDefault(Function(c) c.FieldName = fieldName)
            End Get
        End Property
        Public Sub AddRange(columns As GridColumn())
            For Each c In columns
                Add(c)
            Next
        End Sub
        Protected Overrides Sub InsertItem(index As Integer, item As GridColumn)
            item.View = Sahip
            MyBase.InsertItem(index, item)
            Sahip.KolonlariKur()
        End Sub
    End Class

    Public Class GridColumnSortInfo
        Public ReadOnly Property Column As GridColumn
        Public ReadOnly Property SortOrder As DevExpress.Data.ColumnSortOrder
        Public Sub New(column As GridColumn, sortOrder As DevExpress.Data.ColumnSortOrder)
            Me.Column = column
            Me.SortOrder = sortOrder
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraGrid.Views.Base
    Public Class BaseView
        Inherits Component
        Implements ISupportInitialize
        ''' <summary>What the grid control shows for this view.</summary>
        Friend ReadOnly Kap As New Panel With {.Dock = DockStyle.Fill}
        Public Property Name As String = ""
        Public Property GridControl As GridControl
        Friend Overridable Sub KaynakAta(kaynak As Object)
        End Sub
        Public Overridable Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Overridable Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>
    ''' These args carry only the new handle. The library's FocusedRowChangedEventArgs also has
    ''' PrevFocusedRowHandle.
    ''' </summary>
    Public Class FocusedRowChangedEventArgs
        Inherits EventArgs
        Public ReadOnly Property FocusedRowHandle As Integer
        Public Sub New(focusedRowHandle As Integer)
            Me.FocusedRowHandle = focusedRowHandle
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraGrid.Views.Grid
    Public Enum NewItemRowPosition
        None
        Bottom
    End Enum

    Public Enum DrawFocusRectStyle
        CellFocus
        RowFullFocus
    End Enum

    ''' <summary>
    ''' EditorShowMode and AutoExpandAllGroups are stored but never read by this stub's GridView.
    ''' Here the editor opens only on F2, Enter or a left click on a cell of the focused row.
    ''' </summary>
    Public Class GridOptionsBehavior
        Public Property Editable As Boolean = True
        Public Property EditorShowMode As EditorShowMode
        Public Property AutoExpandAllGroups As Boolean
    End Class

    ''' <summary>
    ''' Of these flags the stub reads only AllowColumnMoving, AllowColumnResizing and AllowSort.
    ''' AllowFilter, AllowGroup and AllowQuickHideColumns change nothing, because this stub has no
    ''' filtering, grouping or column hiding.
    ''' </summary>
    Public Class GridOptionsCustomization
        Public Property AllowColumnMoving As Boolean = True
        Public Property AllowColumnResizing As Boolean = True
        Public Property AllowFilter As Boolean = True
        Public Property AllowGroup As Boolean = True
        Public Property AllowQuickHideColumns As Boolean = True
        Public Property AllowSort As Boolean = True
    End Class

    ''' <summary>
    ''' This stub builds no find panel and no column, footer or group panel menus. Every flag of
    ''' this class, GridOptionsMenu and GridOptionsSelection is therefore stored without effect.
    ''' </summary>
    Public Class GridOptionsFind
        Public Property AllowFindPanel As Boolean = True
        Public Property ClearFindOnClose As Boolean = True
        Public Property HighlightFindResults As Boolean = True
        Public Property ShowClearButton As Boolean = True
        Public Property ShowCloseButton As Boolean = True
        Public Property ShowFindButton As Boolean = True
    End Class

    Public Class GridOptionsMenu
        Public Property EnableColumnMenu As Boolean = True
        Public Property EnableFooterMenu As Boolean = True
        Public Property EnableGroupPanelMenu As Boolean = True
        Public Property ShowAutoFilterRowItem As Boolean = True
        Public Property ShowDateTimeGroupIntervalItems As Boolean = True
        Public Property ShowGroupSortSummaryItems As Boolean = True
        Public Property ShowSplitItem As Boolean = True
    End Class

    Public Class GridOptionsSelection
        Public Property EnableAppearanceHideSelection As Boolean = True
    End Class

    ''' <summary>
    ''' ShowDetailButtons, ShowGroupExpandCollapseButtons, ShowGroupPanel and WaitAnimationOptions
    ''' are never read, so no group panel or detail button is drawn whatever they hold.
    ''' </summary>
    Public Class GridOptionsView
        Public Property ColumnAutoWidth As Boolean = True
        Public Property EnableAppearanceEvenRow As Boolean
        Public Property NewItemRowPosition As NewItemRowPosition
        Public Property ShowDetailButtons As Boolean = True
        Public Property ShowGroupExpandCollapseButtons As Boolean = True
        Public Property ShowGroupPanel As Boolean = True
        Public Property ShowIndicator As Boolean = True
        Public Property ShowViewCaption As Boolean
        Public Property WaitAnimationOptions As WaitAnimationOptions
    End Class

    ''' <summary>
    ''' Only FocusedRow, EvenRow, Row and HeaderPanel are used by this stub's painting and setup.
    ''' The other appearances are kept but not applied.
    ''' </summary>
    Public Class GridViewAppearances
        Public ReadOnly Property ColumnFilterButton As New AppearanceObject
        Public ReadOnly Property ColumnFilterButtonActive As New AppearanceObject
        Public ReadOnly Property EvenRow As New AppearanceObject
        Public ReadOnly Property FilterCloseButton As New AppearanceObject
        Public ReadOnly Property FilterPanel As New AppearanceObject
        Public ReadOnly Property FixedLine As New AppearanceObject
        Public ReadOnly Property FocusedCell As New AppearanceObject
        Public ReadOnly Property FocusedRow As New AppearanceObject
        Public ReadOnly Property FooterPanel As New AppearanceObject
        Public ReadOnly Property GroupButton As New AppearanceObject
        Public ReadOnly Property GroupFooter As New AppearanceObject
        Public ReadOnly Property GroupPanel As New AppearanceObject
        Public ReadOnly Property GroupRow As New AppearanceObject
        Public ReadOnly Property HeaderPanel As New AppearanceObject
        Public ReadOnly Property HideSelectionRow As New AppearanceObject
        Public ReadOnly Property HorzLine As New AppearanceObject
        Public ReadOnly Property OddRow As New AppearanceObject
        Public ReadOnly Property Preview As New AppearanceObject
        Public ReadOnly Property Row As New AppearanceObject
        Public ReadOnly Property RowSeparator As New AppearanceObject
        Public ReadOnly Property SelectedRow As New AppearanceObject
        Public ReadOnly Property VertLine As New AppearanceObject
    End Class

    Public Class GridHitInfo
        Public ReadOnly Property InRow As Boolean
        Friend Sub New(inRow As Boolean)
            Me.InRow = inRow
        End Sub
    End Class

    Public Class PopupMenuShowingEventArgs
        Inherits EventArgs
        Public ReadOnly Property HitInfo As GridHitInfo
        Public ReadOnly Property Point As Point
        Friend Sub New(hitInfo As GridHitInfo, point As Point)
            Me.HitInfo = hitInfo
            Me.Point = point
        End Sub
    End Class

    Public Class RowClickEventArgs
        Inherits MouseEventArgs
        Public ReadOnly Property RowHandle As Integer
        Friend Sub New(e As MouseEventArgs, rowHandle As Integer)
            MyBase.New(e.Button, e.Clicks, e.X, e.Y, e.Delta)
            Me.RowHandle = rowHandle
        End Sub
    End Class

    Public Class RowCellStyleEventArgs
        Inherits EventArgs
        Public ReadOnly Property RowHandle As Integer
        Public ReadOnly Property Appearance As AppearanceObject
        Friend Sub New(rowHandle As Integer, appearance As AppearanceObject)
            Me.RowHandle = rowHandle
            Me.Appearance = appearance
        End Sub
    End Class

    Public Class IndicatorObjectInfoArgs
        Public Property ImageIndex As Integer
        Public Property IsRowIndicator As Boolean = True
        Public Property DisplayText As String = ""
    End Class

    Public Class RowIndicatorCustomDrawEventArgs
        Inherits EventArgs
        Public ReadOnly Property RowHandle As Integer
        Public ReadOnly Property Info As New IndicatorObjectInfoArgs
        Public ReadOnly Property Graphics As Graphics
        Public ReadOnly Property Appearance As New AppearanceObject
        Friend Sub New(rowHandle As Integer, graphics As Graphics, font As Font)
            Me.RowHandle = rowHandle
            Me.Graphics = graphics
            Appearance.Font = font
        End Sub
    End Class

    Public Class CustomRowCellEditEventArgs
        Inherits EventArgs
        Public ReadOnly Property RowHandle As Integer
        Public ReadOnly Property Column As GridColumn
        Public Property RepositoryItem As RepositoryItem
        Friend Sub New(rowHandle As Integer, column As GridColumn, repositoryItem As RepositoryItem)
            Me.RowHandle = rowHandle
            Me.Column = column
            Me.RepositoryItem = repositoryItem
        End Sub
    End Class

    Public Class InitNewRowEventArgs
        Inherits EventArgs
        Public ReadOnly Property RowHandle As Integer
        Friend Sub New(rowHandle As Integer)
            Me.RowHandle = rowHandle
        End Sub
    End Class

    ''' <summary>Orders cell values of any type; empty values come first.</summary>
    Friend Class DegerKarsilastirici
        Implements IComparer(Of Object)
        Public Function Compare(x As Object, y As Object) As Integer Implements IComparer(Of Object).Compare
            Dim xBos = x Is Nothing OrElse IsDBNull(x), yBos = y Is Nothing OrElse IsDBNull(y)
            If xBos OrElse yBos Then Return If(xBos, 0, 1) - If(yBos, 0, 1)
            If x.GetType() Is y.GetType() AndAlso TypeOf x Is IComparable Then Return DirectCast(x, IComparable).CompareTo(y)
            Return String.Compare(x.ToString(), y.ToString(), StringComparison.CurrentCulture)
        End Function
    End Class

    Public Class GridView
        Inherits BaseView
        Private Const Gecersiz As Integer = XtraGrid.GridControl.InvalidRowHandle
        Private Const YeniSatir As Integer = XtraGrid.GridControl.NewItemRowHandle
        Friend ReadOnly Izgara As New DataGridView With {.Dock = DockStyle.Fill, .VirtualMode = True, .ReadOnly = True,
            .AllowUserToAddRows = False, .AllowUserToDeleteRows = False, .AllowUserToResizeRows = False,
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect, .MultiSelect = False,
            .BackgroundColor = SystemColors.Window, .RowHeadersWidth = 30}
        Private ReadOnly Baslik As New Label With {.Dock = DockStyle.Top, .Visible = False, .Height = 22, .TextAlign = ContentAlignment.MiddleCenter}
        Private Liste As IList
        Private Ozellikler As PropertyDescriptorCollection
        Private Satirlar As New List(Of Object)
        Private _odak As Integer = Gecersiz
        Private _odakKolon As GridColumn
        Private baslatiliyor, kuruluyor As Boolean
        Private acikSatir As Integer = Gecersiz
        Private aktif As BaseEdit
        Private aktifSatir As Integer
        Private aktifKolon As GridColumn
        Private aktifOge As RepositoryItem
        Private yeniOge As Object
        Private _viewCaption As String = ""

        Public ReadOnly Property Columns As GridColumnCollection
        ''' <summary>
        ''' SortInfo is a plain list here. VeriYenile sorts by its first entry only, and editing the
        ''' list does not re-sort until columns are rebuilt or the data is refreshed. The library's
        ''' collection sorts by all its columns and applies changes at once.
        ''' </summary>
        Public ReadOnly Property SortInfo As New List(Of GridColumnSortInfo)
        Public ReadOnly Property Appearance As New GridViewAppearances
        Public ReadOnly Property OptionsBehavior As New GridOptionsBehavior
        Public ReadOnly Property OptionsCustomization As New GridOptionsCustomization
        Public ReadOnly Property OptionsFind As New GridOptionsFind
        Public ReadOnly Property OptionsMenu As New GridOptionsMenu
        Public ReadOnly Property OptionsSelection As New GridOptionsSelection
        Public ReadOnly Property OptionsView As New GridOptionsView
        ''' <summary>
        ''' FocusRectStyle and GroupCount are only stored. Setting GroupCount does not group any
        ''' rows in this stub.
        ''' </summary>
        Public Property FocusRectStyle As DrawFocusRectStyle
        Public Property GroupCount As Integer

        Public Event RowClick(sender As Object, e As RowClickEventArgs)
        Public Event DoubleClick As EventHandler
        Public Event FocusedRowChanged(sender As Object, e As FocusedRowChangedEventArgs)
        Public Event PopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs)
        Public Event RowCellStyle(sender As Object, e As RowCellStyleEventArgs)
        Public Event CustomDrawRowIndicator(sender As Object, e As RowIndicatorCustomDrawEventArgs)
        Public Event CustomRowCellEdit(sender As Object, e As CustomRowCellEditEventArgs)
        Public Event InitNewRow(sender As Object, e As InitNewRowEventArgs)
        Public Event ShownEditor As EventHandler
        Public Event HiddenEditor As EventHandler

        Public Sub New()
            Columns = New GridColumnCollection(Me)
            Kap.Controls.Add(Izgara)
            Kap.Controls.Add(Baslik)
            AddHandler Izgara.CellPainting, AddressOf HucreCiz
            AddHandler Izgara.CurrentCellChanged, AddressOf HucreDegisti
            AddHandler Izgara.CellMouseClick, AddressOf HucreTiklandi
            AddHandler Izgara.MouseUp, AddressOf FareBirakildi
            AddHandler Izgara.DoubleClick, Sub(s, e) RaiseEvent DoubleClick(Me, e)
            AddHandler Izgara.KeyDown, AddressOf TusBasildi
            AddHandler Izgara.Scroll, Sub(s, e) CloseEditor()
            AddHandler Izgara.ColumnHeaderMouseClick, AddressOf BaslikTiklandi
            AddHandler Izgara.ColumnWidthChanged, AddressOf KolonGenisligiDegisti
            AddHandler Izgara.ColumnDisplayIndexChanged, AddressOf KolonSirasiDegisti
            AddHandler Appearance.Row.Degisti, Sub(s, e)
                                                   If Appearance.Row.Font Is Nothing Then Return
                                                   Izgara.DefaultCellStyle.Font = Appearance.Row.Font
                                                   Izgara.RowTemplate.Height = Appearance.Row.Font.Height + 8
                                                   Izgara.RowCount = 0
                                                   VeriYenile()
                                               End Sub
        End Sub

        Public Overrides Sub BeginInit()
            baslatiliyor = True
        End Sub
        Public Overrides Sub EndInit()
            baslatiliyor = False
            KolonlariKur()
        End Sub

        Public Property ViewCaption As String
            Get
                Return _viewCaption
            End Get
            Set(value As String)
                _viewCaption = value
                Baslik.Text = value
            End Set
        End Property
        ''' <summary>
        ''' These getters return the DataGridView's actual header height and row-header width. Small
        ''' values, including the library's -1 for automatic size, are ignored by the setters
        ''' instead of restoring the default.
        ''' </summary>
        Public Property ColumnPanelRowHeight As Integer
            Get
                Return Izgara.ColumnHeadersHeight
            End Get
            Set(value As Integer)
                If value > 4 Then Izgara.ColumnHeadersHeight = value
            End Set
        End Property
        Public Property IndicatorWidth As Integer
            Get
                Return Izgara.RowHeadersWidth
            End Get
            Set(value As Integer)
                If value >= 4 AndAlso value <> Izgara.RowHeadersWidth Then Izgara.RowHeadersWidth = value
            End Set
        End Property

#Region "Data"
        Friend Overrides Sub KaynakAta(kaynak As Object)
            EditorKapat(False)
            If TypeOf Liste Is IBindingList Then RemoveHandler DirectCast(Liste, IBindingList).ListChanged, AddressOf ListeDegisti
            Liste = TryCast(If(TypeOf kaynak Is IListSource, DirectCast(kaynak, IListSource).GetList(), kaynak), IList)
            Ozellikler = If(Liste Is Nothing, Nothing, ListBindingHelper.GetListItemProperties(Liste))
            If TypeOf Liste Is IBindingList Then AddHandler DirectCast(Liste, IBindingList).ListChanged, AddressOf ListeDegisti
            acikSatir = Gecersiz
            If Columns.Count = 0 AndAlso Ozellikler IsNot Nothing Then
                For Each pd As PropertyDescriptor In Ozellikler
                    Columns.Add(New GridColumn With {.FieldName = pd.Name, .Caption = pd.Name, .Visible = True})
                Next
            End If
            VeriYenile()
        End Sub

        Private Sub ListeDegisti(sender As Object, e As ListChangedEventArgs)
            If e.ListChangedType >= ListChangedType.PropertyDescriptorAdded Then Ozellikler = ListBindingHelper.GetListItemProperties(Liste)
            VeriYenile()
        End Sub

        ''' <summary>Reads the rows again (sorted by SortInfo) and keeps the focus on the same row.</summary>
        Private Sub VeriYenile()
            Dim odakOge = GetRow(_odak)
            Satirlar = If(Liste Is Nothing, New List(Of Object), Liste.Cast(Of Object).ToList())
            Dim sirala = SortInfo.FirstOrDefault()
            Dim pd = If(sirala Is Nothing, Nothing, Ozellik(sirala.Column.FieldName))
            If pd IsNot Nothing Then
                Satirlar = Satirlar.OrderBy(Function(o) pd.GetValue(o), New DegerKarsilastirici).ToList()
                If sirala.SortOrder = DevExpress.Data.ColumnSortOrder.Descending Then Satirlar.Reverse()
            End If
            If Izgara.ColumnCount > 0 AndAlso Izgara.RowCount <> RowCount Then Izgara.RowCount = RowCount
            Izgara.Invalidate()
            Dim yeni = If(odakOge IsNot Nothing AndAlso Satirlar.Contains(odakOge), Satirlar.IndexOf(odakOge), Math.Min(Math.Max(_odak, 0), Satirlar.Count - 1))
            If Satirlar.Count = 0 Then yeni = If(YeniSatirVar, YeniSatir, Gecersiz)
            If _odak = YeniSatir AndAlso YeniSatirVar Then yeni = _odak
            OdakAta(yeni)
        End Sub

        Private ReadOnly Property YeniSatirVar As Boolean
            Get
                Dim bl = TryCast(Liste, IBindingList)
                Return OptionsView.NewItemRowPosition <> NewItemRowPosition.None AndAlso OptionsBehavior.Editable AndAlso bl IsNot Nothing AndAlso bl.AllowNew
            End Get
        End Property

        Private Function Ozellik(alan As String) As PropertyDescriptor
            Return If(Ozellikler Is Nothing OrElse String.IsNullOrEmpty(alan), Nothing, Ozellikler.Find(alan, True))
        End Function

        Private Function TutamacBul(satir As Integer) As Integer
            Return If(satir < Satirlar.Count, satir, YeniSatir)
        End Function

        Private Function SatirNo(tutamac As Integer) As Integer
            Return If(tutamac = YeniSatir, Satirlar.Count, tutamac)
        End Function

        Public ReadOnly Property RowCount As Integer
            Get
                Return Satirlar.Count + If(YeniSatirVar, 1, 0)
            End Get
        End Property

        Public ReadOnly Property DataRowCount As Integer
            Get
                Return Satirlar.Count
            End Get
        End Property

        Public Function GetRow(rowHandle As Integer) As Object
            Return If(rowHandle >= 0 AndAlso rowHandle < Satirlar.Count, Satirlar(rowHandle), Nothing)
        End Function

        Public Function GetFocusedRow() As Object
            Return GetRow(_odak)
        End Function

        Public Function GetRowCellValue(rowHandle As Integer, fieldName As String) As Object
            Dim oge = GetRow(rowHandle)
            Dim pd = Ozellik(fieldName)
            Return If(oge Is Nothing OrElse pd Is Nothing, Nothing, pd.GetValue(oge))
        End Function

        Public Function GetFocusedRowCellValue(fieldName As String) As Object
            Return GetRowCellValue(_odak, fieldName)
        End Function

        Public Sub SetRowCellValue(rowHandle As Integer, fieldName As String, value As Object)
            Dim oge = GetRow(rowHandle)
            Dim pd = Ozellik(fieldName)
            If oge Is Nothing OrElse pd Is Nothing Then Return
            Dim deger = Cevir(value, pd.PropertyType)
            If TypeOf oge Is DataRowView Then
                DirectCast(oge, DataRowView).Row(pd.Name) = If(deger, DBNull.Value)
            Else
                pd.SetValue(oge, deger)
            End If
            Izgara.Invalidate()
        End Sub

        Public Sub SetFocusedRowCellValue(fieldName As String, value As Object)
            SetRowCellValue(_odak, fieldName, value)
        End Sub

        Private Shared Function Cevir(deger As Object, tip As Type) As Object
            If deger Is Nothing OrElse IsDBNull(deger) Then Return Nothing
            Dim hedef = If(Nullable.GetUnderlyingType(tip), tip)
            If hedef Is GetType(Object) OrElse hedef.IsInstanceOfType(deger) Then Return deger
            If TypeOf deger Is String AndAlso CStr(deger) = "" AndAlso hedef IsNot GetType(String) Then Return Nothing
            If hedef.IsEnum Then Return [Enum].ToObject(hedef, Convert.ChangeType(deger, [Enum].GetUnderlyingType(hedef)))
            Return Convert.ChangeType(deger, hedef, Globalization.CultureInfo.CurrentCulture)
        End Function

        Public Sub DeleteRow(rowHandle As Integer)
            Dim oge = GetRow(rowHandle)
            If oge Is Nothing Then Return
            EditorKapat(False)
            If TypeOf oge Is DataRowView Then DirectCast(oge, DataRowView).Delete() Else Liste.Remove(oge)
            If Not TypeOf Liste Is IBindingList Then VeriYenile()
        End Sub

        ''' <summary>
        ''' This deletes only the focused row, while the library removes every selected row. The two
        ''' agree only while a single row is selected.
        ''' </summary>
        Public Sub DeleteSelectedRows()
            DeleteRow(_odak)
        End Sub

        ''' <summary>Groups are not built here, so there is nothing to expand.</summary>
        Public Sub ExpandAllGroups()
        End Sub

        ''' <summary>Shows the detail level's view under the grid with the child rows of this row.</summary>
        Public Sub SetMasterRowExpanded(rowHandle As Integer, expand As Boolean)
            ' The stub uses the first level node whatever its relation, and only for the main view
            ' with DataRowView rows. It keeps one expanded row and shows its details in a panel
            ' below the grid. The library draws detail views inline beneath each expanded master
            ' row.
            Dim dugum = GridControl?.LevelTree.Nodes.FirstOrDefault()
            If dugum Is Nothing OrElse GridControl.MainView IsNot Me Then Return
            Dim satir = TryCast(GetRow(rowHandle), DataRowView)
            If expand AndAlso satir IsNot Nothing Then
                dugum.LevelTemplate.KaynakAta(satir.CreateChildView(dugum.RelationName))
                acikSatir = rowHandle
                GridControl.DetayGoster(True)
            ElseIf Not expand AndAlso rowHandle = acikSatir Then
                acikSatir = Gecersiz
                GridControl.DetayGoster(False)
            End If
        End Sub
#End Region

#Region "Focus"
        Public Property FocusedRowHandle As Integer
            Get
                Return _odak
            End Get
            Set(value As Integer)
                OdakAta(value)
            End Set
        End Property

        Public Property FocusedColumn As GridColumn
            Get
                Return If(_odakKolon, Columns.Where(Function(c) c.Visible).OrderBy(Function(c) c.VisibleIndex).FirstOrDefault())
            End Get
            Set(value As GridColumn)
                _odakKolon = value
                OdakGoster()
            End Set
        End Property

        Private Sub OdakAta(tutamac As Integer)
            If tutamac <> _odak Then EditorKapat(True)
            Dim eski = _odak
            _odak = tutamac
            OdakGoster()
            If eski <> _odak Then RaiseEvent FocusedRowChanged(Me, New FocusedRowChangedEventArgs(_odak))
        End Sub

        Private Function KolonNo(kolon As GridColumn) As Integer
            For Each c As DataGridViewColumn In Izgara.Columns
                If c.Tag Is kolon Then Return c.Index
            Next
            Return -1
        End Function

        ''' <summary>Moves the DataGridView's current cell to the focused row and column.</summary>
        Private Sub OdakGoster()
            Dim satir = SatirNo(_odak)
            Dim kolon = If(KolonNo(FocusedColumn) >= 0, KolonNo(FocusedColumn), If(Izgara.ColumnCount > 0, 0, -1))
            If satir < 0 OrElse satir >= Izgara.RowCount OrElse kolon < 0 Then Return
            If Izgara.CurrentCell IsNot Nothing AndAlso Izgara.CurrentCell.RowIndex = satir AndAlso Izgara.CurrentCell.ColumnIndex = kolon Then Return
            kuruluyor = True
            Try
                Izgara.CurrentCell = Izgara(kolon, satir)
            Catch ex As InvalidOperationException
            Finally
                kuruluyor = False
            End Try
        End Sub

        Private Sub HucreDegisti(sender As Object, e As EventArgs)
            If kuruluyor OrElse Izgara.CurrentCell Is Nothing Then Return
            Dim kolon = DirectCast(Izgara.Columns(Izgara.CurrentCell.ColumnIndex).Tag, GridColumn)
            If kolon IsNot _odakKolon Then EditorKapat(True)
            _odakKolon = kolon
            OdakAta(TutamacBul(Izgara.CurrentCell.RowIndex))
        End Sub
#End Region

#Region "Columns and layout"
        ''' <summary>Builds the DataGridView's columns from the shown GridColumns, in VisibleIndex order.</summary>
        Friend Sub KolonlariKur()
            If baslatiliyor OrElse kuruluyor Then Return
            EditorKapat(False)
            kuruluyor = True
            Izgara.Columns.Clear()
            Izgara.AutoSizeColumnsMode = If(OptionsView.ColumnAutoWidth, DataGridViewAutoSizeColumnsMode.Fill, DataGridViewAutoSizeColumnsMode.None)
            For Each k In Columns.Where(Function(c) c.Visible).OrderBy(Function(c) c.VisibleIndex).ToList()
                Dim dc As New DataGridViewTextBoxColumn With {.HeaderText = If(k.Caption <> "", k.Caption, k.FieldName), .Tag = k,
                    .FillWeight = Math.Max(k.Width, 1), .SortMode = If(OptionsCustomization.AllowSort, DataGridViewColumnSortMode.Programmatic, DataGridViewColumnSortMode.NotSortable)}
                dc.Width = Math.Max(k.Width, dc.MinimumWidth)
                dc.HeaderCell.Style.Alignment = If(k.AppearanceHeader.TextOptions.HAlignment = HorzAlignment.Center, DataGridViewContentAlignment.MiddleCenter, If(k.AppearanceHeader.TextOptions.HAlignment = HorzAlignment.Far, DataGridViewContentAlignment.MiddleRight, DataGridViewContentAlignment.MiddleLeft))
                Izgara.Columns.Add(dc)
                If SortInfo.Count > 0 AndAlso SortInfo(0).Column Is k Then dc.HeaderCell.SortGlyphDirection = If(SortInfo(0).SortOrder = DevExpress.Data.ColumnSortOrder.Descending, SortOrder.Descending, SortOrder.Ascending)
            Next
            Izgara.AllowUserToOrderColumns = OptionsCustomization.AllowColumnMoving
            Izgara.AllowUserToResizeColumns = OptionsCustomization.AllowColumnResizing
            Izgara.RowHeadersVisible = OptionsView.ShowIndicator
            If Appearance.HeaderPanel.Font IsNot Nothing Then Izgara.ColumnHeadersDefaultCellStyle.Font = Appearance.HeaderPanel.Font
            Baslik.Visible = OptionsView.ShowViewCaption
            kuruluyor = False
            VeriYenile()
        End Sub

        Private Sub KolonGenisligiDegisti(sender As Object, e As DataGridViewColumnEventArgs)
            ' Filling columns change widths by themselves; only a width the user drags is kept.
            If kuruluyor OrElse (OptionsView.ColumnAutoWidth AndAlso Control.MouseButtons = MouseButtons.None) Then Return
            CloseEditor()
            DirectCast(e.Column.Tag, GridColumn).GenislikAl(e.Column.Width)
        End Sub

        Private Sub KolonSirasiDegisti(sender As Object, e As DataGridViewColumnEventArgs)
            If kuruluyor Then Return
            CloseEditor()
            For Each c As DataGridViewColumn In Izgara.Columns
                DirectCast(c.Tag, GridColumn).SiraAl(c.DisplayIndex)
            Next
        End Sub

        Private Sub BaslikTiklandi(sender As Object, e As DataGridViewCellMouseEventArgs)
            If e.Button <> MouseButtons.Left OrElse Not OptionsCustomization.AllowSort Then Return
            Dim kolon = DirectCast(Izgara.Columns(e.ColumnIndex).Tag, GridColumn)
            Dim artan = SortInfo.Count = 0 OrElse SortInfo(0).Column IsNot kolon OrElse SortInfo(0).SortOrder = DevExpress.Data.ColumnSortOrder.Descending
            SortInfo.Clear()
            SortInfo.Add(New GridColumnSortInfo(kolon, If(artan, DevExpress.Data.ColumnSortOrder.Ascending, DevExpress.Data.ColumnSortOrder.Descending)))
            KolonlariKur()
        End Sub

        ''' <summary>
        ''' Only each column's FieldName, Width, Visible and VisibleIndex are written, in an XML
        ''' shape of this stub's own. Sorting and the other settings the library stores in its
        ''' layout are not saved, and the format is not the library's.
        ''' </summary>
        Public Sub SaveLayoutToXml(dosya As String)
            Dim xml As New XElement("Layout", Columns.Select(Function(c) New XElement("Column",
                New XAttribute("FieldName", c.FieldName), New XAttribute("Width", c.Width),
                New XAttribute("Visible", c.Visible), New XAttribute("VisibleIndex", c.VisibleIndex))))
            xml.Save(dosya.Replace("\"c, IO.Path.DirectorySeparatorChar))
        End Sub

        Public Sub RestoreLayoutFromXml(dosya As String)
            Dim xml = XElement.Load(dosya.Replace("\"c, IO.Path.DirectorySeparatorChar))
            baslatiliyor = True
            For Each sutun In xml.Elements("Column")
                Dim c = Columns(CStr(sutun.Attribute("FieldName")))
                If c Is Nothing Then Continue For
                c.Width = CInt(sutun.Attribute("Width"))
                c.Visible = CBool(sutun.Attribute("Visible"))
                c.VisibleIndex = CInt(sutun.Attribute("VisibleIndex"))
            Next
            baslatiliyor = False
            KolonlariKur()
        End Sub
#End Region

#Region "Painting"
        Private Function EditorBul(tutamac As Integer, kolon As GridColumn) As RepositoryItem
            If kolon.Varsayilan Is Nothing Then kolon.Varsayilan = If(Ozellik(kolon.FieldName)?.PropertyType Is GetType(Boolean), New RepositoryItemCheckEdit, New RepositoryItemTextEdit)
            Dim oge = If(kolon.ColumnEdit, kolon.Varsayilan)
            Dim e As New CustomRowCellEditEventArgs(tutamac, kolon, oge)
            RaiseEvent CustomRowCellEdit(Me, e)
            Return If(e.RepositoryItem, oge)
        End Function

        Private Function Renk(gorunum As AppearanceObject, varsayilan As Color, Optional arka As Boolean = False) As Color
            Dim r = If(arka, gorunum.BackColor, gorunum.ForeColor)
            Return If(r.IsEmpty, varsayilan, r)
        End Function

        Private Sub HucreCiz(sender As Object, e As DataGridViewCellPaintingEventArgs)
            If e.RowIndex < 0 Then Return
            Dim tutamac = TutamacBul(e.RowIndex)
            If e.ColumnIndex < 0 Then
                GostergeCiz(e, tutamac)
                Return
            End If
            Dim kolon = DirectCast(Izgara.Columns(e.ColumnIndex).Tag, GridColumn)
            Dim secili = (e.State And DataGridViewElementStates.Selected) <> 0
            Dim gorunum As New AppearanceObject With {.Font = If(Appearance.Row.Font, Izgara.Font)}
            If secili Then
                gorunum.BackColor = Renk(Appearance.FocusedRow, SystemColors.Highlight, True)
                gorunum.ForeColor = Renk(Appearance.FocusedRow, SystemColors.HighlightText)
            Else
                gorunum.BackColor = If(OptionsView.EnableAppearanceEvenRow AndAlso e.RowIndex Mod 2 = 1, Renk(Appearance.EvenRow, SystemColors.Window, True), SystemColors.Window)
                gorunum.ForeColor = Renk(Appearance.Row, SystemColors.WindowText)
            End If
            If tutamac >= 0 Then RaiseEvent RowCellStyle(Me, New RowCellStyleEventArgs(tutamac, gorunum))
            Using firca As New SolidBrush(gorunum.BackColor)
                e.Graphics.FillRectangle(firca, e.CellBounds)
            End Using
            e.Paint(e.ClipBounds, DataGridViewPaintParts.Border)
            e.Handled = True
            If tutamac < 0 Then Return
            Dim oge = EditorBul(tutamac, kolon)
            Dim deger = GetRowCellValue(tutamac, kolon.FieldName)
            Dim alan = Rectangle.Inflate(e.CellBounds, -3, -1)
            If TypeOf oge Is RepositoryItemCheckEdit Then
                Dim durum = DirectCast(oge, RepositoryItemCheckEdit).Durum(deger)
                ControlPaint.DrawCheckBox(e.Graphics, New Rectangle(alan.Left + (alan.Width - 13) \ 2, alan.Top + (alan.Height - 13) \ 2, 13, 13), If(durum = CheckState.Checked, ButtonState.Checked, ButtonState.Normal) Or ButtonState.Flat)
            ElseIf oge.GetType() Is GetType(RepositoryItemButtonEdit) AndAlso DirectCast(oge, RepositoryItemButtonEdit).TextEditStyle = XtraEditors.Controls.TextEditStyles.HideTextEditor Then
                DugmeleriCiz(e.Graphics, alan, DirectCast(oge, RepositoryItemButtonEdit), gorunum.Font)
            Else
                Dim yatay = kolon.AppearanceCell.TextOptions.HAlignment
                Dim bicim = TextFormatFlags.VerticalCenter Or TextFormatFlags.SingleLine Or TextFormatFlags.EndEllipsis Or
                    If(yatay = HorzAlignment.Far OrElse (yatay = HorzAlignment.Default AndAlso (TypeOf deger Is Double OrElse TypeOf deger Is Decimal OrElse TypeOf deger Is Integer)), TextFormatFlags.Right, If(yatay = HorzAlignment.Center, TextFormatFlags.HorizontalCenter, TextFormatFlags.Left))
                TextRenderer.DrawText(e.Graphics, oge.GorunenMetin(deger), gorunum.Font, alan, gorunum.ForeColor, bicim)
            End If
        End Sub

        Private Shared Sub DugmeleriCiz(g As Graphics, alan As Rectangle, oge As RepositoryItemButtonEdit, yazi As Font)
            Dim sag = alan.Right
            For Each b In oge.Buttons.Where(Function(x) x.Visible).Reverse()
                Dim metin = If(b.Caption, "...")
                Dim r As New Rectangle(sag - Math.Max(22, TextRenderer.MeasureText(metin, yazi).Width + 8), alan.Top, 0, alan.Height)
                r.Width = sag - r.Left
                ControlPaint.DrawButton(g, r, ButtonState.Normal)
                TextRenderer.DrawText(g, metin, yazi, r, SystemColors.ControlText, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
                sag = r.Left
            Next
        End Sub

        Private Sub GostergeCiz(e As DataGridViewCellPaintingEventArgs, tutamac As Integer)
            e.Paint(e.ClipBounds, DataGridViewPaintParts.Background Or DataGridViewPaintParts.Border)
            Dim olay As New RowIndicatorCustomDrawEventArgs(tutamac, e.Graphics, If(Appearance.HeaderPanel.Font, Izgara.Font))
            olay.Info.ImageIndex = If(tutamac = _odak, 0, -1)
            If tutamac = YeniSatir Then olay.Info.DisplayText = "*"
            RaiseEvent CustomDrawRowIndicator(Me, olay)
            Dim metin = If(olay.Info.ImageIndex >= 0, "▶ ", "") & olay.Info.DisplayText
            TextRenderer.DrawText(e.Graphics, metin, olay.Appearance.Font, e.CellBounds, SystemColors.ControlText, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
            e.Handled = True
        End Sub
#End Region

#Region "Mouse and keys"
        Private Sub HucreTiklandi(sender As Object, e As DataGridViewCellMouseEventArgs)
            If e.Button <> MouseButtons.Left OrElse e.RowIndex < 0 Then Return
            Dim tutamac = TutamacBul(e.RowIndex)
            If tutamac >= 0 Then RaiseEvent RowClick(Me, New RowClickEventArgs(e, tutamac))
            If e.ColumnIndex < 0 OrElse tutamac <> _odak Then Return
            ShowEditor()
            Dim dugmeli = TryCast(aktif, ButtonEdit)
            Dim hucre = Izgara.GetCellDisplayRectangle(e.ColumnIndex, e.RowIndex, False)
            If dugmeli IsNot Nothing Then dugmeli.NoktadakiniTikla(dugmeli.PointToClient(Izgara.PointToScreen(New Point(hucre.X + e.X, hucre.Y + e.Y))))
        End Sub

        Private Sub FareBirakildi(sender As Object, e As MouseEventArgs)
            If e.Button <> MouseButtons.Right Then Return
            Dim hedef = Izgara.HitTest(e.X, e.Y)
            Dim tutamac = If(hedef.RowIndex >= 0, TutamacBul(hedef.RowIndex), Gecersiz)
            If hedef.RowIndex >= 0 Then OdakAta(tutamac)
            Dim nokta = If(GridControl Is Nothing, e.Location, GridControl.PointToClient(Izgara.PointToScreen(e.Location)))
            RaiseEvent PopupMenuShowing(Me, New PopupMenuShowingEventArgs(New GridHitInfo(tutamac >= 0), nokta))
        End Sub

        Private Sub TusBasildi(sender As Object, e As KeyEventArgs)
            If e.KeyCode = Keys.F2 OrElse e.KeyCode = Keys.Enter Then
                ShowEditor()
                e.Handled = True
            End If
        End Sub
#End Region

#Region "Editing"
        Public ReadOnly Property ActiveEditor As BaseEdit
            Get
                Return aktif
            End Get
        End Property

        ''' <summary>Opens the focused cell's editor over the cell; on the new-item row it first adds
        ''' a row and raises InitNewRow.</summary>
        Public Sub ShowEditor()
            Dim kolon = FocusedColumn
            If aktif IsNot Nothing OrElse kolon Is Nothing OrElse Not OptionsBehavior.Editable OrElse Not kolon.OptionsColumn.AllowEdit OrElse KolonNo(kolon) < 0 Then Return
            yeniOge = Nothing
            If _odak = YeniSatir AndAlso YeniSatirVar Then
                yeniOge = DirectCast(Liste, IBindingList).AddNew()
                OdakAta(Satirlar.IndexOf(yeniOge))
                RaiseEvent InitNewRow(Me, New InitNewRowEventArgs(_odak))
            End If
            If _odak < 0 Then Return
            Dim oge = EditorBul(_odak, kolon)
            If oge.ReadOnly Then
                YeniBitir(False)
                Return
            End If
            Dim ed = oge.EditorOlustur()
            ed.Bounds = Izgara.GetCellDisplayRectangle(KolonNo(kolon), SatirNo(_odak), False)
            ' Mono's grid may move its current cell while the editor is added: the edited row stays focused.
            aktifSatir = _odak
            kuruluyor = True
            Izgara.Controls.Add(ed)
            kuruluyor = False
            OdakGoster()
            ed.EditValue = GetRowCellValue(_odak, kolon.FieldName)
            ed.Degistirildi = False
            aktif = ed
            aktifKolon = kolon
            aktifOge = oge
            AddHandler ed.KeyDown, AddressOf EditorTusu
            AddHandler ed.Leave, Sub(s, e) Izgara.BeginInvoke(New MethodInvoker(Sub() If aktif Is ed AndAlso Not ed.ContainsFocus AndAlso Not ed.AcilirAcik Then CloseEditor()))
            ed.Ic.Focus()
            RaiseEvent ShownEditor(Me, EventArgs.Empty)
        End Sub

        Public Sub CloseEditor()
            EditorKapat(True)
        End Sub

        Private Sub EditorTusu(sender As Object, e As KeyEventArgs)
            If e.KeyCode <> Keys.Enter AndAlso e.KeyCode <> Keys.Escape Then Return
            e.Handled = True
            e.SuppressKeyPress = True
            Izgara.BeginInvoke(New MethodInvoker(Sub()
                                                     EditorKapat(e.KeyCode = Keys.Enter)
                                                     Izgara.Focus()
                                                 End Sub))
        End Sub

        ''' <summary>Posts the editor's value to the row when asked and changed, then removes it.</summary>
        Private Sub EditorKapat(kaydet As Boolean)
            Dim ed = aktif
            If ed Is Nothing Then Return
            aktif = Nothing
            Dim yazildi = kaydet AndAlso ed.Degistirildi
            If yazildi Then
                Try
                    SetRowCellValue(aktifSatir, aktifKolon.FieldName, ed.EditValue)
                Catch ex As Exception When TypeOf ex Is FormatException OrElse TypeOf ex Is InvalidCastException OrElse TypeOf ex Is OverflowException OrElse TypeOf ex Is ArgumentException
                    yazildi = False
                End Try
            End If
            YeniBitir(yazildi)
            If aktifOge.Sahip Is ed Then aktifOge.Sahip = Nothing
            Dim odakta = ed.ContainsFocus
            Izgara.Controls.Remove(ed)
            ed.Dispose()
            If odakta Then Izgara.Focus()
            RaiseEvent HiddenEditor(Me, EventArgs.Empty)
        End Sub

        ''' <summary>Keeps a row added on the new-item row when a value was entered, else drops it.</summary>
        Private Sub YeniBitir(tut As Boolean)
            Dim oge = yeniOge
            yeniOge = Nothing
            If oge Is Nothing Then Return
            If TypeOf oge Is IEditableObject Then
                If tut Then DirectCast(oge, IEditableObject).EndEdit() Else DirectCast(oge, IEditableObject).CancelEdit()
            ElseIf TypeOf Liste Is ICancelAddNew Then
                If tut Then DirectCast(Liste, ICancelAddNew).EndNew(Liste.IndexOf(oge)) Else DirectCast(Liste, ICancelAddNew).CancelNew(Liste.IndexOf(oge))
            End If
        End Sub
#End Region
    End Class
End Namespace
