Imports AngelORM

''' <summary>
''' Offers one select starting point per PROSESKALITEFORM-related table, all on the production
''' connection string.
''' </summary>
Public Class Engine
    Inherits AngelORM.Engine

    ''' <summary>
    ''' Each getter calls [Select] on every access; callers such as KaynakOlustur chain Where and
    ''' ToList onto the result.
    ''' </summary>
    Public ReadOnly Property ProsesKaliteForm As SelectOperation(Of PROSESKALITEFORM)
        Get
            Return [Select](Of PROSESKALITEFORM)()
        End Get
    End Property

    Public ReadOnly Property ProsesKaliteFormAlan As SelectOperation(Of PROSESKALITEFORMALAN)
        Get
            Return [Select](Of PROSESKALITEFORMALAN)()
        End Get
    End Property

    Public ReadOnly Property ProsesKaliteFormAlanSecenek As SelectOperation(Of PROSESKALITEFORMALANSECENEK)
        Get
            Return [Select](Of PROSESKALITEFORMALANSECENEK)()
        End Get
    End Property

    Public ReadOnly Property ProsesKaliteFormDeger As SelectOperation(Of PROSESKALITEFORMDEGER)
        Get
            Return [Select](Of PROSESKALITEFORMDEGER)()
        End Get
    End Property

    Public ReadOnly Property ProsesKaliteFormForograf As SelectOperation(Of PROSESKALITEFORMFOTOGRAF)
        Get
            Return [Select](Of PROSESKALITEFORMFOTOGRAF)()
        End Get
    End Property

    Public ReadOnly Property ProsesKaliteFormKaydi As SelectOperation(Of PROSESKALITEFORMKAYDI)
        Get
            Return [Select](Of PROSESKALITEFORMKAYDI)()
        End Get
    End Property

    ''' <summary>
    ''' Passes Veritabani.UretimConnectionString to the AngelORM base constructor, so queries built
    ''' here target that connection.
    ''' </summary>
    Public Sub New()
        MyBase.New(Veritabani.UretimConnectionString)
    End Sub

End Class
