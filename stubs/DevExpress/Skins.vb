' Stand-in for the commercial WinForms suite's splash screen, skins and look-and-feel
' (namespaces DevExpress.XtraSplashScreen, DevExpress.UserSkins, DevExpress.Skins,
' DevExpress.LookAndFeel), on plain WinForms: a skin is only a remembered name out of a fixed list,
' the splash screen a borderless form that shows its image.
Namespace DevExpress.XtraSplashScreen
    Public Enum ShowMode
        [Default]
        Image
    End Enum

    Public Class SplashScreen
        Inherits XtraEditors.XtraForm
        Public Property ShowMode As ShowMode
        Public Sub New()
            FormBorderStyle = FormBorderStyle.None
            StartPosition = FormStartPosition.CenterScreen
        End Sub
        Public Property SplashImage As Image
            Get
                Return BackgroundImage
            End Get
            Set(value As Image)
                BackgroundImage = value
                BackgroundImageLayout = ImageLayout.Stretch
            End Set
        End Property
    End Class
End Namespace

Namespace DevExpress.UserSkins
    Public NotInheritable Class BonusSkins
        Public Shared Property Registered As Boolean
        ''' <summary>
        ''' Only sets a flag; in DevExpress, Register makes the bonus skins available.
        ''' </summary>
        Public Shared Sub Register()
            Registered = True
        End Sub
    End Class
End Namespace

Namespace DevExpress.Skins
    Public Class SkinContainer
        Public ReadOnly Property SkinName As String
        Friend Sub New(skinName As String)
            Me.SkinName = skinName
        End Sub
    End Class

    Public Class SkinContainerCollection
        Inherits ObjectModel.ReadOnlyCollection(Of SkinContainer)
        Friend Sub New(adlar As IEnumerable(Of String))
            MyBase.New(adlar.Select(Function(ad) New SkinContainer(ad)).ToList())
        End Sub
    End Class

    Public Class SkinManager
        Public Shared ReadOnly Property [Default] As New SkinManager
        Public ReadOnly Property Skins As New SkinContainerCollection({
            "DevExpress Style", "DevExpress Dark Style", "Office 2010 Silver", "Office 2010 Blue",
            "Office 2010 Black", "Office 2013", "Office 2016 Colorful", "Seven Classic", "VS2010",
            "Metropolis", "Metropolis Dark", "Black", "Blue", "Caramel", "Coffee", "Darkroom", "Foggy",
            "Lilian", "Liquid Sky", "Money Twins", "Stardust", "Summer 2008", "The Asphalt World",
            "Valentine", "Xmas 2008 Blue"})
    End Class
End Namespace

Namespace DevExpress.LookAndFeel
    Public Class UserLookAndFeel
        Public Shared ReadOnly Property [Default] As New UserLookAndFeel
        Public Property SkinName As String = "DevExpress Style"
        ''' <summary>
        ''' Only stores the name; DevExpress also applies the skin to every control that follows the
        ''' default look and feel.
        ''' </summary>
        Public Sub SetSkinStyle(skinName As String)
            Me.SkinName = skinName
        End Sub
    End Class
End Namespace
