Imports System.Data.SqlClient

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>The SQL Server stand-in, started for the tests on a free port and a temporary folder.</summary>
Public Class SqlSunucu
    Implements IDisposable
    Public Const Kullanici As String = "sa"
    Public Const Sifre As String = "Depo.1234"
    ''' <summary>
    ''' Each fixture gets its own temporary data folder.
    ''' </summary>
    Public ReadOnly Klasor As String = Path.Combine(Path.GetTempPath(), "sql" & Guid.NewGuid.ToString("N"))
    Public ReadOnly Sunucu As SqlServerStandIn.Server

    Public Sub New()
        Directory.CreateDirectory(Klasor)
        ' Port 0 lets the server pick a free port. Adres then reads the port actually used.
        Sunucu = SqlServerStandIn.Server.Start(0, Klasor, Kullanici, Sifre)
    End Sub

    Public ReadOnly Property Adres As String
        Get
            ' SqlClient takes the port after a comma, as "host,port".
            Return "127.0.0.1," & Sunucu.Port
        End Get
    End Property

    ''' <summary>Sets the globals as the production program's command line does.</summary>
    Public Sub UretimAyarla(rstdatabase As String, Optional sifre As String = Sifre)
        uretimdencalistir = 1
        Sqlserver = Adres
        Sqldatabase = "LOGODB"
        rstSqldatabase = rstdatabase
        SqlKullanıcı = Kullanici
        SqlSifre = sifre
        firmasec = 1
        donemsec = 1
        Rstfirma = "1"
        sorgufirmalı = "LG_001"
        sorgufirmalıdonemlı = "LG_001_01"
        sorgufirmalıdonemlıwiev = "LV_001_01"
    End Sub

    Public Function Oku(database As String, sql As String) As DataTable
        ' Each call opens its own connection with the fixed credentials, independent of the
        ' program's rcon. The table is loaded fully before Using closes the connection.
        Using baglanti As New SqlConnection("Server=" & Adres & ";Database=" & database & ";User ID=" & Kullanici & ";Password=" & Sifre)
            baglanti.Open()
            Dim tablo As New DataTable
            tablo.Load(New SqlCommand(sql, baglanti).ExecuteReader())
            Return tablo
        End Using
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Pooled connections are cleared before the server stops, so none stays open against it.
        SqlConnection.ClearAllPools()
        Sunucu.Stop()
    End Sub
End Class
