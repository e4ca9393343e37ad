' Edits the program's connection settings. SQL Server values come from the `server` table of the
' local SQLite file data.dbs, and control-server values come from DepoSetting.ini. Users browse
' databases, firms (L_CAPIFIRM) and periods (L_CAPIPERIOD) in a chain: server connect, database
' list, catalog connect, firm list, period list. Every step reuses the same form-level connection,
' command and reader, so each one relies on the step before it leaving the connection open and the
' reader closed. A successful save sets sqlayardegistir to 1; closing the form without it ends the
' application.
Imports System.Data.SqlClient
Imports DevExpress.XtraEditors

Public Class sqlbaglantiform
    ''' <summary>
    ''' These three objects are shared by every browse method. SqlConnection allows one open reader
    ''' at a time unless the connection string enables MARS, so each listing closes sqlrs before the
    ''' next one runs.
    ''' </summary>
    Dim sqlcon As New SqlConnection
    Dim sqlcmd As New SqlCommand
    Dim sqlrs As SqlDataReader
    ''' <summary>
    ''' WithEvents lets rc raise ConnectionOpen and ConnectionClose, which the handlers at the end
    ''' of the class catch.
    ''' </summary>
    Private WithEvents rc As New RstConServisControl.ControlClass
    Private Sub sqlbaglantiform_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        sqlcon.Close()
        ' sqlayardegistir stays 0 unless SimpleButton1 saved successfully, so closing by Escape,
        ' SimpleButton4 or the window button shuts the whole application down.
        If sqlayardegistir = 0 Then
            Application.ExitThread()
            Application.Exit()
            programkapat()
        End If
        ' Reset so a later opening of this form starts in the unsaved state again.
        sqlayardegistir = 0
    End Sub

    Private Sub sqlbaglantiform_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub
    Private Sub sqlbaglantiform_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' When uretimdencalistir is 1 the first tab is hidden, and SimpleButton1 refuses to save
        ' (it exits at its first line).
        If uretimdencalistir = 1 Then
            TabControl1.TabPages(0).Visible = False
        Else
            TabControl1.TabPages(0).Visible = True
        End If

        oku()
    End Sub
    ''' <summary>
    ''' Fills the fields from the `server` table. Every row overwrites the controls, so with several
    ''' rows the last one wins. On any error the fields keep their current text and the SQLite
    ''' connection is closed so a later Open does not fail.
    ''' </summary>
    Sub oku()
        Try
            sqlservermodul.SQLliteconnect.ConnectionString = "Data Source=" + Application.StartupPath + "\data.dbs;Version=3;New=False;Compress=True;"
            sqlservermodul.SQLliteconnect.Open()
            sqlservermodul.SQLlitecommand = sqlservermodul.SQLliteconnect.CreateCommand
            sqlservermodul.SQLlitecommand.CommandText = "select * from server"
            sqlservermodul.SQLlitereader = sqlservermodul.SQLlitecommand.ExecuteReader
            While sqlservermodul.SQLlitereader.Read
                srv.Text = sqlservermodul.SQLlitereader("server")
                vrt.Text = sqlservermodul.SQLlitereader("database")
                rstvrt.Text = sqlservermodul.SQLlitereader("rstdatabase")
                user.Text = sqlservermodul.SQLlitereader("user")
                pas.Text = sqlservermodul.SQLlitereader("pasword")
                frm.Text = sqlservermodul.SQLlitereader("firma")
                dnm.Text = sqlservermodul.SQLlitereader("donem")
            End While
            sqlservermodul.SQLliteconnect.Close()
        Catch ex As Exception
            sqlservermodul.SQLliteconnect.Close()
        End Try
        objip.Text = ReadINI("controlserver", "ip", Application.StartupPath + "\DepoSetting.ini")
        objport.Text = ReadINI("controlserver", "port", Application.StartupPath + "\DepoSetting.ini")
        Try
            ' The INI text is converted to a CheckState. If it doesn't convert, the exception is
            ' swallowed and the box keeps its designer state.
            objcek.CheckState = ReadINI("controlserver", "objcek", Application.StartupPath + "\DepoSetting.ini")
        Catch
        End Try

    End Sub
    Private Sub SimpleButton1_Click(sender As Object, e As EventArgs) Handles SimpleButton1.Click

        If uretimdencalistir = 1 Then Exit Sub
        Try
            sqlservermodul.SQLliteconnect.Close()
            sqlservermodul.SQLliteconnect.ConnectionString = "Data Source=" + Application.StartupPath + "\data.dbs;Version=3;New=False;Compress=True;"
            sqlservermodul.SQLliteconnect.Open()
            sqlservermodul.SQLlitecommand = sqlservermodul.SQLliteconnect.CreateCommand
            ' There is no WHERE clause, so every row of `server` receives these values, matching
            ' oku, which treats the table as holding one setting.
            sqlservermodul.SQLlitecommand.CommandText = "Update server set donem=@donem,firma=@firma,server=@server,database=@database,rstdatabase=@rstdatabase,user=@user,pasword=@pasword"
            sqlservermodul.SQLlitecommand.Parameters.AddWithValue("@donem", dnm.Text)
            sqlservermodul.SQLlitecommand.Parameters.AddWithValue("@firma", frm.Text)
            sqlservermodul.SQLlitecommand.Parameters.AddWithValue("@server", srv.Text)
            sqlservermodul.SQLlitecommand.Parameters.AddWithValue("@database", vrt.Text)
            sqlservermodul.SQLlitecommand.Parameters.AddWithValue("@rstdatabase", rstvrt.Text)
            sqlservermodul.SQLlitecommand.Parameters.AddWithValue("@user", user.Text)
            sqlservermodul.SQLlitecommand.Parameters.AddWithValue("@pasword", pas.Text)
            sqlservermodul.SQLlitecommand.ExecuteNonQuery()
            sqlservermodul.SQLliteconnect.Close()
        Catch ex As Exception
            ' On failure the form stays open, sqlayardegistir stays 0 and the INI file is left
            ' untouched.
            MsgBox(Err.Description)
            Exit Sub
        End Try
        ' Reached only when the SQLite update above succeeded, so closing counts as a save.
        sqlayardegistir = 1
        WriteINI("controlserver", "ip", objip.Text, Application.StartupPath + "\DepoSetting.ini")
        WriteINI("controlserver", "port", objport.Text, Application.StartupPath + "\DepoSetting.ini")
        ' CheckState is stored as its integer (0 unchecked, 1 checked, 2 indeterminate), the form
        ' that oku reads back.
        WriteINI("controlserver", "objcek", CInt(objcek.CheckState), Application.StartupPath + "\DepoSetting.ini")
        ' These module fields are set before SqlBaglan is called, so anything it reads from them
        ' sees the new ip and port.
        sqlservermodul.kontrolserverip = objip.Text
        sqlservermodul.kontrolserverport = objport.Text
        sqlservermodul.SqlBaglan()

        Me.Close()
    End Sub

    Private Sub SimpleButton4_Click(sender As Object, e As EventArgs) Handles SimpleButton4.Click
        Me.Close()
    End Sub

    Private Sub SimpleButton2_Click(sender As Object, e As EventArgs) Handles SimpleButton2.Click
        sqlserverconnect()
    End Sub
    Sub sqlserverconnect()
        ' A connection left open by an earlier browse step is closed, because ConnectionString
        ' cannot be changed while it is open.
        If sqlcon.State = ConnectionState.Open Then sqlcon.Close()
        Try
            sqlcmd.Connection = sqlcon
            ' No Initial Catalog is given, so the login's default database is used;
            ' databaselistele reads master..sysdatabases through the three-part name.
            sqlcon.ConnectionString = "Data Source=" & srv.Text & ";User ID=" & user.Text & ";Password=" & pas.Text
            sqlcon.Open()
            ' Open throws when it fails, so most failures reach the catch and its "Error->"
            ' message rather than this branch.
            If sqlcon.State = ConnectionState.Open Then
                databaselistele()
            Else
                XtraMessageBox.Show("Sql Server Bağlantısı Yapılamadı...", "Dikkat", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        Catch
            XtraMessageBox.Show("Error-> Sql Server Bağlantısı Yapılamadı...", "Dikkat", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub
    Sub databaselistele()
        vrt.Properties.Items.Clear()
        rstvrt.Properties.Items.Clear()
        Try
            sqlcmd.Connection = sqlcon
            ' The four system databases are excluded, and each remaining name is added to both the
            ' vrt and rstvrt lists.
            sqlcmd.CommandText = "SELECT * FROM master..sysdatabases WHERE name NOT IN ('master', 'tempdb', 'model', 'msdb')"
            sqlrs = sqlcmd.ExecuteReader
            While sqlrs.Read
                vrt.Properties.Items.Add(sqlrs("name"))
                rstvrt.Properties.Items.Add(sqlrs("name"))
            End While
            sqlrs.Close()
        Catch ex As SqlException
            MessageBox.Show(ex.ErrorCode & " - " & ex.Message)
        End Try
    End Sub
    Private Sub SimpleButton3_Click(sender As Object, e As EventArgs) Handles SimpleButton3.Click
        veritabanıbaglantisiyap()
    End Sub
    Sub veritabanıbaglantisiyap()
        ' SelectedIndex is -1 when nothing has been picked from the list, e.g. before
        ' SimpleButton2 filled it.
        If vrt.SelectedIndex = -1 Then
            XtraMessageBox.Show("Logo Veritabanı Seçiniz.", "Dikkat", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        sqlcon.Close()
        Try
            sqlcmd.Connection = sqlcon
            ' The connection reopens with vrt as the catalog, so L_CAPIFIRM in firmayukle resolves
            ' inside the chosen database.
            sqlcon.ConnectionString = "Data Source=" & srv.Text & ";Initial Catalog=" & vrt.Text & ";User ID=" & user.Text & ";Password=" & pas.Text
            sqlcon.Open()
            If sqlcon.State = ConnectionState.Open Then
                firmayukle()
            Else
                XtraMessageBox.Show("Veritabanı Bağlantısı Yapılamadı...", "Dikkat", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                vrt.ShowPopup()
            End If
        Catch ex As SqlException
            MessageBox.Show(ex.ErrorCode & " - " & ex.Message)
            Exit Sub
        End Try
    End Sub
    Sub firmayukle()
        frm.Properties.Items.Clear()
        Try
            sqlcmd.Connection = sqlcon
            sqlcmd.CommandText = "SELECT * FROM L_CAPIFIRM"
            sqlrs = sqlcmd.ExecuteReader
            While sqlrs.Read
                ' Items read "NR- name", e.g. "5- Merkez"; donemyukle splits on "-" and takes "5"
                ' as the firm number.
                frm.Properties.Items.Add(sqlrs("NR") & "- " & sqlrs("name"))
            End While
            sqlrs.Close()
        Catch ex As SqlException
            MessageBox.Show(ex.ErrorCode & " - " & ex.Message)
            Exit Sub
        End Try
        ' At this point frm.Text still holds the earlier firm, e.g. the one oku loaded, so its
        ' periods are listed until the user picks another.
        donemyukle()
    End Sub

    ''' <summary>
    ''' Runs whenever the firm popup closes while the connection is open, so the periods follow
    ''' the chosen firm.
    ''' </summary>
    Private Sub frm_Closed(sender As Object, e As DevExpress.XtraEditors.Controls.ClosedEventArgs) Handles frm.Closed
        If sqlcon.State = ConnectionState.Open Then donemyukle()
    End Sub
    Sub donemyukle()
        dnm.Properties.Items.Clear()
        Try
            sqlcmd.Connection = sqlcon
            sqlcmd.CommandText = "SELECT * FROM L_CAPIPERIOD WHERE FIRMNR=@firmnr"
            ' sqlcmd is shared and reused on every call, so without clearing, a second call would
            ' add a duplicate @firmnr.
            sqlcmd.Parameters.Clear()
            sqlcmd.Parameters.AddWithValue("@firmnr", Split(frm.Text, "-")(0))
            sqlrs = sqlcmd.ExecuteReader
            While sqlrs.Read
                ' Each item has the form "NR- (BEGDATE - ENDDATE)", using the reader's default
                ' text for the two dates.
                dnm.Properties.Items.Add(sqlrs("NR") & "- (" & sqlrs("BEGDATE") & " - " & sqlrs("ENDDATE") & ")")
            End While
            sqlrs.Close()
        Catch ex As SqlException
            MessageBox.Show(ex.ErrorCode & " - " & ex.Message)
            Exit Sub
        End Try
    End Sub

    Private Sub SimpleButton6_Click(sender As Object, e As EventArgs) Handles SimpleButton6.Click

        ' The test uses the typed ip and port, not the saved ones; the outcome is reported through
        ' the rc events below.
        rc.Connection(objip.Text, objport.Text)

    End Sub

    ''' <summary>
    ''' Shown when rc raises ConnectionOpen after the test in SimpleButton6.
    ''' </summary>
    Private Sub rc_ConnectionOpen() Handles rc.ConnectionOpen
        MessageBox.Show("Konrol Server Bağlandı")
    End Sub

    ''' <summary>
    ''' Shown when rc raises ConnectionClose.
    ''' </summary>
    Private Sub rc_ConnectionClose() Handles rc.ConnectionClose
        MessageBox.Show("Konrol Server Bağlandı Yok.")
    End Sub
End Class
