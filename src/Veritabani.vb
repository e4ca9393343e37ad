Imports System.Data.SqlClient

''' <summary>
''' The database of the process-quality records: the program's own database, reached with the
''' server, user and password that rcon uses.
''' </summary>
Public Module Veritabani
    Private _uretimEngine As Engine
    Private _engineBaglantisi As String

    Public ReadOnly Property UretimConnectionString As String
        Get
            Return "Server=" & Sqlserver & ";Database=" & rstSqldatabase & ";User ID=" & SqlKullanıcı & ";Password=" & SqlSifre
        End Get
    End Property

    Public Function ExecuteDataTableUretim(sql As String) As DataTable
        Dim dt As New DataTable
        Using adp As New SqlDataAdapter(sql, UretimConnectionString)
            adp.Fill(dt)
        End Using
        Return dt
    End Function

    Public ReadOnly Property UretimEngine As Engine
        Get
            If _uretimEngine Is Nothing OrElse _engineBaglantisi <> UretimConnectionString Then
                _engineBaglantisi = UretimConnectionString
                _uretimEngine = New Engine()
            End If
            Return _uretimEngine
        End Get
    End Property
End Module
