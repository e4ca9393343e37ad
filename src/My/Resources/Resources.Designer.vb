Option Strict On
Option Explicit On


Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "15.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("LogoDepoYonetim.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property AMBARFIS() As String
            Get
                Return ResourceManager.GetString("AMBARFIS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AMBARLINE() As String
            Get
                Return ResourceManager.GetString("AMBARLINE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DEPOSERILOT() As String
            Get
                Return ResourceManager.GetString("DEPOSERILOT", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DEPOTRANS() As String
            Get
                Return ResourceManager.GetString("DEPOTRANS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DEPOTRANSFIS() As String
            Get
                Return ResourceManager.GetString("DEPOTRANSFIS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DEPOUSER() As String
            Get
                Return ResourceManager.GetString("DEPOUSER", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property etiketBosdata() As String
            Get
                Return ResourceManager.GetString("etiketBosdata", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized System.Drawing.Bitmap similar to (Bitmap).
        '''</summary>
        Friend ReadOnly Property gnome_network_offline__1_() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("gnome_network_offline__1_", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized System.Drawing.Bitmap similar to (Bitmap).
        '''</summary>
        Friend ReadOnly Property gnome_network_receive__1_() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("gnome_network_receive__1_", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property KMKFIS() As String
            Get
                Return ResourceManager.GetString("KMKFIS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property KMKTRANS() As String
            Get
                Return ResourceManager.GetString("KMKTRANS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property malkabulbosdata() As String
            Get
                Return ResourceManager.GetString("malkabulbosdata", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property malzemebarkod() As String
            Get
                Return ResourceManager.GetString("malzemebarkod", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized System.Drawing.Bitmap similar to (Bitmap).
        '''</summary>
        Friend ReadOnly Property network_offline() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("network_offline", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized System.Drawing.Bitmap similar to (Bitmap).
        '''</summary>
        Friend ReadOnly Property network_offline16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("network_offline16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized System.Drawing.Bitmap similar to (Bitmap).
        '''</summary>
        Friend ReadOnly Property network_transmit() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("network_transmit", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized System.Drawing.Bitmap similar to (Bitmap).
        '''</summary>
        Friend ReadOnly Property networkonline16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("networkonline16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized System.Drawing.Bitmap similar to (Bitmap).
        '''</summary>
        Friend ReadOnly Property networkonline16_2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("networkonline16_2", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized System.Drawing.Bitmap similar to (Bitmap).
        '''</summary>
        Friend ReadOnly Property networkonline32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("networkonline32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property PROSESKALITEFORM() As String
            Get
                Return ResourceManager.GetString("PROSESKALITEFORM", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PROSESKALITEFORMALAN() As String
            Get
                Return ResourceManager.GetString("PROSESKALITEFORMALAN", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PROSESKALITEFORMALANSECENEK() As String
            Get
                Return ResourceManager.GetString("PROSESKALITEFORMALANSECENEK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PROSESKALITEFORMDEGER() As String
            Get
                Return ResourceManager.GetString("PROSESKALITEFORMDEGER", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PROSESKALITEFORMFOTOGRAF() As String
            Get
                Return ResourceManager.GetString("PROSESKALITEFORMFOTOGRAF", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PROSESKALITEFORMKAYDI() As String
            Get
                Return ResourceManager.GetString("PROSESKALITEFORMKAYDI", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized System.Drawing.Bitmap similar to (Bitmap).
        '''</summary>
        Friend ReadOnly Property remote_connexion16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("remote_connexion16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized System.Drawing.Bitmap similar to (Bitmap).
        '''</summary>
        Friend ReadOnly Property remote_connexiongreen16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("remote_connexiongreen16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized System.Drawing.Bitmap similar to (Bitmap).
        '''</summary>
        Friend ReadOnly Property remote_connexionRed16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("remote_connexionRed16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property REPORTDESIGN() As String
            Get
                Return ResourceManager.GetString("REPORTDESIGN", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SLTRANS() As String
            Get
                Return ResourceManager.GetString("SLTRANS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property tirnak() As String
            Get
                Return ResourceManager.GetString("tirnak", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property URETIM() As String
            Get
                Return ResourceManager.GetString("URETIM", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
