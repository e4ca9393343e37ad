' Stand-in for the Finisar.SQLite ADO.NET provider: the connection, command with parameters and
' reader by column name that the program uses, handed on to Mono.Data.Sqlite, which ships with
' Mono. Paths with backslashes in "Data Source" work.


Namespace Finisar.SQLite
    Public Class SQLiteConnection
        Implements IDisposable
        Friend ReadOnly Baglanti As New Mono.Data.Sqlite.SqliteConnection()
        Public Property ConnectionString As String

        Public Sub Open()
            Dim parcalar As New List(Of String)
            For Each parca In If(ConnectionString, "").Split(";"c)
                Dim esit = parca.IndexOf("="c)
                If esit < 0 Then Continue For
                Dim anahtar = parca.Substring(0, esit).Trim().ToLowerInvariant()
                Dim deger = parca.Substring(esit + 1).Trim()
                ' Only Data Source and Version reach the Mono connection; other keys such as
                ' Compress are dropped, and New counts only as the text New=True anywhere in the
                ' string.
                If anahtar = "data source" Then
                    deger = deger.Replace("\"c, IO.Path.DirectorySeparatorChar)
                    ' New=False: like the original provider, do not create a missing file.
                    If Not IO.File.Exists(deger) AndAlso ConnectionString.IndexOf("New=True", StringComparison.OrdinalIgnoreCase) < 0 Then
                        Throw New SQLiteException("unable to open database file: " & deger)
                    End If
                    parcalar.Add("Data Source=" & deger)
                ElseIf anahtar = "version" Then
                    parcalar.Add("Version=" & deger)
                End If
            Next
            Baglanti.ConnectionString = String.Join(";", parcalar)
            Baglanti.Open()
        End Sub

        Public Sub Close()
            Baglanti.Close()
        End Sub

        Public Function CreateCommand() As SQLiteCommand
            Return New SQLiteCommand(Baglanti.CreateCommand())
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Baglanti.Dispose()
        End Sub
    End Class

    Public Class SQLiteException
        Inherits Exception
        Public Sub New(mesaj As String)
            MyBase.New(mesaj)
        End Sub
    End Class

    ''' <summary>
    ''' Unlike the provider's command, an ADO.NET IDbCommand and so disposable, this wrapper has no
    ''' Dispose and exposes only text, parameters and the two execute methods.
    ''' </summary>
    Public Class SQLiteCommand
        Private ReadOnly Komut As Mono.Data.Sqlite.SqliteCommand
        Friend Sub New(komut As Mono.Data.Sqlite.SqliteCommand)
            Me.Komut = komut
        End Sub

        Public Property CommandText As String
            Get
                Return Komut.CommandText
            End Get
            Set(value As String)
                Komut.CommandText = value
            End Set
        End Property

        Public ReadOnly Property Parameters As SQLiteParameterCollection
            Get
                Return New SQLiteParameterCollection(Komut.Parameters)
            End Get
        End Property

        Public Function ExecuteNonQuery() As Integer
            Return Komut.ExecuteNonQuery()
        End Function

        Public Function ExecuteReader() As SQLiteDataReader
            Return New SQLiteDataReader(Komut.ExecuteReader())
        End Function
    End Class

    Public Class SQLiteParameterCollection
        Private ReadOnly Liste As Mono.Data.Sqlite.SqliteParameterCollection
        Friend Sub New(liste As Mono.Data.Sqlite.SqliteParameterCollection)
            Me.Liste = liste
        End Sub

        Public Sub AddWithValue(name As String, value As Object)
            Liste.AddWithValue(name, value)
        End Sub
    End Class

    Public Class SQLiteDataReader
        Private ReadOnly Okuyucu As Mono.Data.Sqlite.SqliteDataReader
        Friend Sub New(okuyucu As Mono.Data.Sqlite.SqliteDataReader)
            Me.Okuyucu = okuyucu
        End Sub

        Public Function Read() As Boolean
            Return Okuyucu.Read()
        End Function

        Default Public ReadOnly Property Item(name As String) As Object
            Get
                Return Okuyucu(name)
            End Get
        End Property

        Public Sub Close()
            Okuyucu.Close()
        End Sub
    End Class
End Namespace
