Imports System.Data.SqlClient

''' <summary>
''' Holds connection settings and single shared ADO.NET objects for the whole program; SqlBaglan
''' reads the settings, opens con and prepares the second database through rcon, and callers sharing
''' one of these objects must not use it at the same time.
''' </summary>
Module sqlservermodul
    'Ana Sql Connection ve Datareader
    Public mainrs As SqlDataReader
    ''' <summary>
    ''' rs is the reader rstveritabanibul opens on cmd; it is closed before that function returns,
    ''' freeing con for the next command.
    ''' </summary>
    Public rs As SqlDataReader
    ''' <summary>
    ''' con and cmd carry the company database connection that SqlBaglan opens; cmd is reused by
    ''' rstveritabanibul and for the date format command.
    ''' </summary>
    Public maincon As New SqlConnection
    Public maincmd As New SqlCommand
    Public con As New SqlConnection
    Public cmd As New SqlCommand
    Public Lfiscon As New SqlConnection
    Public cmd1 As New SqlCommand
    'izmaralar Sql Connection ve Datareader
    Public rs1 As SqlDataReader
    Public rrs As SqlDataReader
    Public rrs1 As SqlDataReader
    Public rrs2 As SqlDataReader
    Public rrs3 As SqlDataReader


    Public sqlAdp As SqlDataAdapter
    Public fiyatsiralama As String = ""

    Public fiyatoncelik As String = ""
    Public yerlikodu As String = ""
    Public kontrolserverip As String = ""
    Public kontrolserverport As String = ""



    ''' <summary>
    ''' firma and donem hold the raw text read from the local settings table; firmadonemayarla keeps
    ''' only the part before the first "-" of each.
    ''' </summary>
    Public firma As String
    Public donem As String
    Public Rstfirma As String
    Public Rstdonem As String
    ''' <summary>
    ''' Filled by firmadonemayarla: with firma "5-X" and donem "1-Y" these become LG_005, LG_005_01
    ''' and LV_005_01.
    ''' </summary>
    Public sorgufirmalı As String
    Public sorgufirmalıdonemlı As String
    Public sorgufirmalıdonemlıwiev As String
    ''' <summary>
    ''' Numeric company and period taken from firma and donem, used for the zero-padded prefixes
    ''' above.
    ''' </summary>
    Public firmasec As Integer
    Public donemsec As Integer
    Public doviztablosecimi As String = "0"
    ''' <summary>
    ''' SQLite connection to data.dbs in the startup folder, opened and closed again by each run of
    ''' oku.
    ''' </summary>
    Public SQLliteconnect As New Finisar.SQLite.SQLiteConnection()
    Public SQLlitecommand As Finisar.SQLite.SQLiteCommand
    Public SQLlitereader As Finisar.SQLite.SQLiteDataReader

    'Sqlserver Bağlantı Nesneleri
    Public Sqlserver, Sqldatabase, SqlKullanıcı, SqlSifre As String

    'Sqlserver Rst Bağlantı Nesneleri
    Public rstSqldatabase As String

    ''' <summary>
    ''' rcon and its commands target the database named by rstSqldatabase; rstveritabaniolustur
    ''' briefly points rcon at the server with no database so it can create that database.
    ''' </summary>
    Public rcon As New SqlConnection
    Public rcmd As New SqlCommand
    Public rcmd1 As New SqlCommand
    Public rcmd2 As New SqlCommand
    Public rcmd3 As New SqlCommand

    ''' <summary>
    ''' Does nothing when uretimdencalistir is 1, leaving the current settings in place; otherwise
    ''' every row of the server table is read in turn, each overwriting the previous values, so the
    ''' last row wins.
    ''' </summary>
    Sub oku()
        If uretimdencalistir = 1 Then
            Exit Sub
        Else
            ' Closed first so the connection string can be set again on repeat calls.
            SQLliteconnect.Close()
            ' New=False opens the existing data.dbs rather than creating a new file.
            SQLliteconnect.ConnectionString = "Data Source=" & Application.StartupPath & "\data.dbs;Version=3;New=False;Compress=True;"
            SQLliteconnect.Open()
            SQLlitecommand = SQLliteconnect.CreateCommand
            SQLlitecommand.CommandText = "select * from server"
            SQLlitereader = SQLlitecommand.ExecuteReader()
            Do While SQLlitereader.Read
                Sqlserver = SQLlitereader("server")
                Sqldatabase = SQLlitereader("database")
                rstSqldatabase = SQLlitereader("rstdatabase")
                SqlKullanıcı = SQLlitereader("user")
                SqlSifre = SQLlitereader("pasword")
                firma = SQLlitereader("firma")
                donem = SQLlitereader("donem")
                ' The prefixes are recomputed for each row read, so they end up matching the last
                ' row.
                firmadonemayarla()

            Loop
            SQLliteconnect.Close()
        End If
    End Sub
    ''' <summary>
    ''' Reloads settings through oku, reopens con on the company database, makes sure the second
    ''' database exists and is prepared, then sets the session date format; any failure returns
    ''' False, with a warning shown except when the server or database name is empty.
    ''' </summary>
    Public Function SqlBaglan() As Boolean

        oku()
        ' An open con is closed and its pool cleared so the new settings are used on a new
        ' physical connection.
        If con.State = ConnectionState.Open Then
            con.Close()
            SqlConnection.ClearPool(con)
        End If
        Try
            con.ConnectionString = "Server=" & Sqlserver & ";Database=" & Sqldatabase & ";User ID=" & SqlKullanıcı & ";Password=" & SqlSifre
            ' Before opening, con.Database gives the Database value of the string just set, so an
            ' empty name fails here without trying to connect.
            If con.Database = "" Then
                Return False
            End If
            If Sqlserver = "" Then
                Return False
            End If
            con.Open()

            If con.State = ConnectionState.Open Then
                ' rstveritabanibul is set to True at its end whichever branch ran, so RSTSqlBaglan
                ' runs on every successful connect, and its failure makes the whole connect return
                ' False.
                If rstveritabanibul() = True Then
                    If Not RSTSqlBaglan() Then
                        DevExpress.XtraEditors.XtraMessageBox.Show("Rst Depo Transfer Veritabanı Bağlantısında Hata Oluştu", "Dikkat", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning)
                        Return False
                    End If
                End If

                cmd.Connection = con
                ' Makes this session read date strings as day-month-year; it applies to con only,
                ' and rcon gets its own in RSTSqlBaglan.
                cmd.CommandText = "Set DateFormat dmy"
                cmd.ExecuteNonQuery()
                firmadonemayarla()
                Return True
            Else
                DevExpress.XtraEditors.XtraMessageBox.Show("Firma Veritabanı Bağlantısı Yapılamadı...", "Dikkat", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning)
                Return False
            End If
        Catch
            ' Err.Description holds the message of the exception that ended the Try block.
            DevExpress.XtraEditors.XtraMessageBox.Show("Firma Veritabanı Bağlantısı Yapılamadı..." & vbNewLine & Err.Description, "Dikkat", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Opens rcon to rstSqldatabase on the same server with the same credentials, sets the dmy date
    ''' format and runs DatabaseGuncelle; on any failure it returns False without a message, leaving
    ''' the warning to SqlBaglan.
    ''' </summary>
    Function RSTSqlBaglan() As Boolean
        If rcon.State = ConnectionState.Open Then
            rcon.Close()
            SqlConnection.ClearPool(rcon)
        End If
        Try
            ' MultipleActiveResultSets=True lets more than one reader be open on rcon at a time,
            ' which the string for con does not enable.
            rcon.ConnectionString = "Server=" & Sqlserver & ";Database=" & rstSqldatabase & ";User ID=" & SqlKullanıcı & ";Password=" & SqlSifre & ";MultipleActiveResultSets=True"
            If rcon.Database = "" Then
                Return False
            End If
            If Sqlserver = "" Then
                Return False
            End If

            rcon.Open()
            If rcon.State = ConnectionState.Open Then
                rcmd.Connection = rcon
                rcmd.CommandText = "Set DateFormat dmy"
                rcmd.ExecuteNonQuery()
                DatabaseGuncelle()
                Return True
            Else
                Return False
            End If
        Catch
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Each resource script and each ALTER TABLE runs in its own Try with an empty Catch, so a
    ''' failing step, such as adding a column that already exists, is skipped and the remaining
    ''' steps still run. The resource scripts for DEPOTRANSFIS, DEPOSERILOT and KMKTRANS run before
    ''' the ALTERs on those tables.
    ''' </summary>
    Public Sub DatabaseGuncelle()
        Try
            rcmd.Connection = rcon
            rcmd.CommandText = My.Resources.Resources.DEPOUSER
            rcmd.ExecuteNonQuery()
        Catch

        End Try
        Try
            rcmd.Connection = rcon
            rcmd.CommandText = My.Resources.Resources.DEPOTRANSFIS
            rcmd.ExecuteNonQuery()
        Catch

        End Try

        Try
            rcmd.Connection = rcon
            rcmd.CommandText = My.Resources.Resources.DEPOTRANS
            rcmd.ExecuteNonQuery()
        Catch

        End Try
        Try
            rcmd.Connection = rcon
            rcmd.CommandText = My.Resources.Resources.DEPOSERILOT
            rcmd.ExecuteNonQuery()
        Catch

        End Try
        Try
            rcmd.Connection = rcon
            ' WITH VALUES writes the default 0 into existing rows instead of leaving the new
            ' column NULL.
            rcmd.CommandText = "ALTER TABLE DEPOTRANSFIS ADD LFREF smallint NULL DEFAULT '0' WITH VALUES"
            rcmd.ExecuteNonQuery()
        Catch

        End Try
        Try
            rcmd.Connection = rcon
            rcmd.CommandText = "ALTER TABLE DEPOSERILOT ADD PLACE smallint NULL DEFAULT '0' WITH VALUES"
            rcmd.ExecuteNonQuery()
        Catch

        End Try
        Try
            rcmd.Connection = rcon
            rcmd.CommandText = My.Resources.Resources.KMKFIS
            rcmd.ExecuteNonQuery()
        Catch

        End Try
        Try
            rcmd.Connection = rcon
            rcmd.CommandText = My.Resources.Resources.KMKTRANS
            rcmd.ExecuteNonQuery()
        Catch

        End Try
        Try
            rcmd.Connection = rcon
            ' This ALTER gives no default, so existing rows get NULL for EXPDATE.
            rcmd.CommandText = "ALTER TABLE DEPOSERILOT ADD EXPDATE datetime NULL"
            rcmd.ExecuteNonQuery()
        Catch

        End Try
        Try
            rcmd.Connection = rcon
            rcmd.CommandText = "ALTER TABLE DEPOSERILOT ADD NEW smallint NULL DEFAULT '0' WITH VALUES"
            rcmd.ExecuteNonQuery()
        Catch

        End Try
        Try
            rcmd.Connection = rcon
            rcmd.CommandText = My.Resources.Resources.REPORTDESIGN
            rcmd.ExecuteNonQuery()
        Catch

        End Try
        Try
            rcmd.Connection = rcon
            ' WITH VALUES gives existing rows an empty string for ACK.
            rcmd.CommandText = "ALTER TABLE KMKTRANS ADD ACK varchar(100) NULL DEFAULT '' WITH VALUES"
            rcmd.ExecuteNonQuery()
        Catch

        End Try
        Try
            rcmd.Connection = rcon
            ' The scripts named after the tables that the form classes and Engine query run here,
            ' after the depot and report scripts.
            rcmd.CommandText = My.Resources.Resources.PROSESKALITEFORM
            rcmd.ExecuteNonQuery()
        Catch

        End Try
        Try
            rcmd.Connection = rcon
            rcmd.CommandText = My.Resources.Resources.PROSESKALITEFORMALAN
            rcmd.ExecuteNonQuery()
        Catch

        End Try
        Try
            rcmd.Connection = rcon
            rcmd.CommandText = My.Resources.Resources.PROSESKALITEFORMALANSECENEK
            rcmd.ExecuteNonQuery()
        Catch

        End Try
        Try
            rcmd.Connection = rcon
            rcmd.CommandText = My.Resources.Resources.PROSESKALITEFORMDEGER
            rcmd.ExecuteNonQuery()
        Catch

        End Try
        Try
            rcmd.Connection = rcon
            rcmd.CommandText = My.Resources.Resources.PROSESKALITEFORMFOTOGRAF
            rcmd.ExecuteNonQuery()
        Catch

        End Try
        Try
            rcmd.Connection = rcon
            rcmd.CommandText = My.Resources.Resources.PROSESKALITEFORMKAYDI
            rcmd.ExecuteNonQuery()
        Catch

        End Try
        Try
            rcmd.Connection = rcon
            rcmd.CommandText = My.Resources.Resources.URETIM
            rcmd.ExecuteNonQuery()
        Catch

        End Try
    End Sub
    ''' <summary>
    ''' Scans master..sysdatabases on con for a name equal to rstSqldatabase and, if none matches,
    ''' warns and calls rstveritabaniolustur; con must already be open, as SqlBaglan ensures before
    ''' calling.
    ''' </summary>
    Public Function rstveritabanibul() As Boolean
        rstveritabanibul = False
        cmd.Connection = con
        cmd.CommandText = "SELECT * FROM master..sysdatabases"
        rs = cmd.ExecuteReader()
        While rs.Read
            ' All rows are read without stopping at a match, so the reader is fully consumed
            ' before Close.
            If rs.Item("name") = rstSqldatabase Then rstveritabanibul = True
        End While
        rs.Close()
        If rstveritabanibul = False Then
            DevExpress.XtraEditors.XtraMessageBox.Show("Rst Depo Transfer Veritabanı Bulunamadı. Şimdi Oluşturulacaktır...", "Dikkat", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning)
            rstveritabaniolustur()
        End If
        ' The result is set to True at this point whichever branch ran above.
        rstveritabanibul = True
    End Function
    ''' <summary>
    ''' Points rcon at the server with no database name so CREATE DATABASE can run; RSTSqlBaglan
    ''' later sets the string again, this time with the new database.
    ''' </summary>
    Public Sub rstveritabaniolustur()
        If rcon.State = ConnectionState.Open Then
            rcon.Close()
            SqlConnection.ClearPool(rcon)

        End If
        Try
            rcon.ConnectionString = "Server=" & Sqlserver & ";User ID=" & SqlKullanıcı & ";Password=" & SqlSifre
            rcon.Open()
            If rcon.State = ConnectionState.Open Then
                rcmd.Connection = rcon
                ' Closing brackets in the name are doubled so it stays one bracketed identifier,
                ' so a]b becomes [a]]b]; the new database always gets Turkish_CI_AS collation.
                rcmd.CommandText = "CREATE DATABASE [" & rstSqldatabase.Replace("]", "]]") & "] COLLATE Turkish_CI_AS"
                rcmd.ExecuteNonQuery()


            Else
                Exit Sub
            End If
        Catch
            ' Failure only shows a warning, and the caller goes on without being told.
            DevExpress.XtraEditors.XtraMessageBox.Show("Rst Database Oluşturulamadı...", "Dikkat", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning)
        End Try
    End Sub
    ''' <summary>
    ''' Does nothing when uretimdencalistir is 1; otherwise it converts the text before the first
    ''' "-" of firma and donem to numbers and builds the prefixes, and when a conversion fails it
    ''' shows a warning and stops, leaving the later values as they were.
    ''' </summary>
    Public Sub firmadonemayarla()
        If uretimdencalistir = 1 Then
            Exit Sub
        Else
            Try
                ' Assigning the text to an Integer uses implicit conversion, which throws for
                ' non-numeric text and lands in the Catch; "12-Name" gives 12.
                firmasec = Split(firma, "-")(0)
                ' Rstfirma keeps the text form, so "012-X" gives firmasec 12 but Rstfirma "012".
                Rstfirma = Split(firma, "-")(0)
            Catch
                DevExpress.XtraEditors.XtraMessageBox.Show("Sql Bağlantı Ayarlarından Firma Seçiniz...", "Dikkat", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning)
                Exit Sub
            End Try
            Try
                donemsec = Split(donem, "-")(0)
                Rstdonem = Split(donem, "-")(0)
            Catch
                DevExpress.XtraEditors.XtraMessageBox.Show("Dönem Seçiniz...", "Dikkat", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning)
                Exit Sub
            End Try
            Try
                ' "000" pads to at least three digits, so 7 gives LG_007, while 1000 or more
                ' prints all its digits.
                sorgufirmalı = "LG" & "_" & firmasec.ToString("000")
            Catch
                Exit Sub
            End Try
            Try
                ' The period is padded to two digits, so donemsec 3 gives LG_007_03 together with
                ' LV_007_03.
                sorgufirmalıdonemlı = "LG" & "_" & firmasec.ToString("000") & "_" & donemsec.ToString("00")
                sorgufirmalıdonemlıwiev = "LV" & "_" & firmasec.ToString("000") & "_" & donemsec.ToString("00")
            Catch

            End Try
        End If

    End Sub

End Module
