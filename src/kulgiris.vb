Imports System.Data.SqlClient

Public Class kulgiris
    Dim girisyapildi As Boolean = False

    Private Sub kulgiris_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' rcon must already be open, since ExecuteReader needs an open connection; the first user
        ' is preselected when any exist.
        kul.Properties.Items.Clear()
        rcmd.Connection = rcon
        rcmd.Parameters.Clear()
        rcmd.CommandText = "SELECT KUL FROM DEPOUSER ORDER BY KUL"
        rrs = rcmd.ExecuteReader
        While rrs.Read
            kul.Properties.Items.Add(rrs("KUL").ToString)
        End While
        rrs.Close()
        If kul.Properties.Items.Count > 0 Then kul.SelectedIndex = 0
    End Sub

    Private Sub SimpleButton1_Click(sender As Object, e As EventArgs) Handles SimpleButton1.Click
        Dim bulundu As Boolean = False
        rcmd.Connection = rcon
        rcmd.Parameters.Clear()
        ' Parameterized exact match of the name and the stored SIFRE against the typed text; only
        ' the first matching row is read.
        rcmd.CommandText = "SELECT * FROM DEPOUSER WHERE KUL=@kul AND SIFRE=@sifre"
        rcmd.Parameters.AddWithValue("@kul", kul.Text)
        rcmd.Parameters.AddWithValue("@sifre", sifre.Text)
        rrs = rcmd.ExecuteReader
        If rrs.Read Then
            bulundu = True
            ' These four shared fields are the logged-in user's identity and rights as read by
            ' later forms.
            girisyapankullanici = rrs("KUL").ToString
            girisyapankullaniciref = rrs("LOGICALREF").ToString
            girisyapankullaniciparola = rrs("SIFRE").ToString
            girisyapankullaniciyetkisi = rrs("YETKI").ToString
        End If
        ' The reader is closed before the shared rcmd is used again, since an open reader blocks
        ' further commands on rcon.
        rrs.Close()
        rcmd.Parameters.Clear()
        If Not bulundu Then
            DevExpress.XtraEditors.XtraMessageBox.Show("Kullanıcı Adı veya Şifre Hatalı...", "Dikkat", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            sifre.Text = ""
            sifre.Focus()
            Exit Sub
        End If
        ' Set before hiding so that FormClosed, when it fires later, does not end the program.
        girisyapildi = True
        Me.Hide()
        DepoForm.Show()
    End Sub

    Private Sub SimpleButton2_Click(sender As Object, e As EventArgs) Handles SimpleButton2.Click
        Me.Close()
    End Sub

    Private Sub kulgiris_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub kulgiris_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        ' Closing the login without a successful login ends the whole application.
        If Not girisyapildi Then
            Application.ExitThread()
            Application.Exit()
            programkapat()
        End If
    End Sub
End Class
