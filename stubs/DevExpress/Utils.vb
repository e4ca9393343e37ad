' Stand-in for the commercial WinForms suite's shared helpers (namespaces DevExpress.Utils,
' DevExpress.Utils.Behaviors, DevExpress.Images and DevExpress.Data), on plain WinForms: appearances
' that tell their owner when they change, and image collections where a missing image is blank.
Imports System.ComponentModel

Namespace DevExpress.Utils
    Public Enum DefaultBoolean
        [True]
        [False]
        [Default]
    End Enum

    Public Enum HorzAlignment
        [Default]
        Near
        Center
        Far
    End Enum

    Public Enum FormatType
        None
    End Enum

    Public Enum EditorShowMode
        [Default]
        MouseUp
    End Enum

    Public Class AppearanceOptions
        Public Property UseBackColor As Boolean
        Public Property UseBorderColor As Boolean
        Public Property UseFont As Boolean
        Public Property UseForeColor As Boolean
        Public Property UseTextOptions As Boolean
    End Class

    Public Class TextOptions
        Private ReadOnly Sahip As AppearanceObject
        Private _hAlignment As HorzAlignment
        Friend Sub New(sahip As AppearanceObject)
            Me.Sahip = sahip
        End Sub
        Public Property HAlignment As HorzAlignment
            Get
                Return _hAlignment
            End Get
            Set(value As HorzAlignment)
                _hAlignment = value
                Sahip.Bildir()
            End Set
        End Property
        Friend ReadOnly Property Hizalama As HorizontalAlignment
            Get
                Return If(_hAlignment = HorzAlignment.Far, HorizontalAlignment.Right, If(_hAlignment = HorzAlignment.Center, HorizontalAlignment.Center, HorizontalAlignment.Left))
            End Get
        End Property
    End Class

    Public Class AppearanceObject
        Private _foreColor As Color
        Private _font As Font
        Friend Event Degisti As EventHandler
        Public ReadOnly Property Options As New AppearanceOptions
        Public ReadOnly Property TextOptions As TextOptions
        Public Property GradientMode As Drawing2D.LinearGradientMode
        Public Sub New()
            TextOptions = New TextOptions(Me)
        End Sub
        Friend Sub Bildir()
            RaiseEvent Degisti(Me, EventArgs.Empty)
        End Sub
        ''' <summary>
        ''' BackColor, BackColor2 and BorderColor are plain properties here that never raise
        ''' Degisti, so the owner is not told when they change. In the suite, an appearance raises
        ''' its Changed event when any of its properties is set.
        ''' </summary>
        Public Property BackColor As Color
        Public Property BackColor2 As Color
        Public Property BorderColor As Color
        Public Property ForeColor As Color
            Get
                Return _foreColor
            End Get
            Set(value As Color)
                _foreColor = value
                Bildir()
            End Set
        End Property
        Public Property Font As Font
            Get
                Return _font
            End Get
            Set(value As Font)
                _font = value
                Bildir()
            End Set
        End Property
    End Class

    ''' <summary>Images kept in a resource; the designer files cast a resource object to it.</summary>
    <Serializable>
    Public Class ImageCollectionStreamer
        Public ReadOnly Property Images As New List(Of Image)
    End Class

    Public Class ImageCollectionImages
        Private ReadOnly Liste As New List(Of Image)
        Private ReadOnly Anahtarlar As New List(Of String)
        Friend Property Boyut As New Size(16, 16)
        Public ReadOnly Property Count As Integer
            Get
                Return Liste.Count
            End Get
        End Property
        Default Public ReadOnly Property Item(index As Integer) As Image
            Get
                Doldur(index)
                Return Liste(index)
            End Get
        End Property
        Public Sub SetKeyName(index As Integer, name As String)
            Doldur(index)
            Anahtarlar(index) = name
        End Sub
        Friend Sub Ekle(index As Integer, resim As Image)
            If index > Liste.Count Then Doldur(index - 1)
            Liste.Insert(Math.Min(index, Liste.Count), If(resim, New Bitmap(Boyut.Width, Boyut.Height)))
            Anahtarlar.Insert(Math.Min(index, Anahtarlar.Count), "")
        End Sub
        Private Sub Doldur(index As Integer)
            While Liste.Count <= index
                Ekle(Liste.Count, Nothing)
            End While
        End Sub
    End Class

    Public Class ImageCollection
        Inherits Component
        Implements ISupportInitialize
        Public ReadOnly Property Images As New ImageCollectionImages
        Public Sub New()
        End Sub
        Public Sub New(container As IContainer)
            container?.Add(Me)
        End Sub
        Public WriteOnly Property ImageStream As ImageCollectionStreamer
            Set(value As ImageCollectionStreamer)
                If value Is Nothing Then Return
                For Each resim In value.Images
                    Images.Ekle(Images.Count, resim)
                Next
            End Set
        End Property
        Public Sub InsertGalleryImage(name As String, path As String, image As Image, index As Integer)
            Images.Ekle(index, image)
            Images.SetKeyName(index, name)
        End Sub
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace

Namespace DevExpress.Utils.Behaviors
    ''' <summary>Attaches behaviours to controls; the program's forms attach none.</summary>
    Public Class BehaviorManager
        Inherits Component
        Implements ISupportInitialize
        Public Sub New(container As IContainer)
            container?.Add(Me)
        End Sub
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace

Namespace DevExpress.Images
    ''' <summary>The suite's image library: images are read from files under the program's folder,
    ''' by their library path (images/actions/add_16x16.png), and kept once read.</summary>
    Public Class ImageResourceCache
        Public Shared ReadOnly Property [Default] As New ImageResourceCache
        Private ReadOnly Onbellek As New Dictionary(Of String, Image)
        Public Function GetImage(path As String) As Image
            If Not Onbellek.ContainsKey(path) Then
                Dim dosya = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, Uri.UnescapeDataString(path))
                Onbellek(path) = If(IO.File.Exists(dosya), Image.FromFile(dosya), Nothing)
            End If
            Return Onbellek(path)
        End Function
    End Class
End Namespace

Namespace DevExpress.Data
    Public Enum ColumnSortOrder
        None
        Ascending
        Descending
    End Enum

    Public Enum UnboundColumnType
        Bound
        [String]
    End Enum
End Namespace
