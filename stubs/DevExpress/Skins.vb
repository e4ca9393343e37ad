' Stand-in for the commercial WinForms suite's splash screen, skins and look-and-feel
' (namespaces DevExpress.XtraSplashScreen, DevExpress.UserSkins, DevExpress.LookAndFeel), on
' plain WinForms: a skin is only a remembered name, the splash screen a borderless form that
' shows its image.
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
        Public Shared Sub Register()
            Registered = True
        End Sub
    End Class
End Namespace

Namespace DevExpress.LookAndFeel
    Public Class UserLookAndFeel
        Public Shared ReadOnly Property [Default] As New UserLookAndFeel
        Public Property SkinName As String = "DevExpress Style"
        Public Sub SetSkinStyle(skinName As String)
            Me.SkinName = skinName
        End Sub
    End Class
End Namespace
