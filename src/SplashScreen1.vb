Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports DevExpress.XtraSplashScreen

''' <summary>
''' Splash form that prepares the application and then decides how it starts. On load it makes sure
''' DepoSetting.ini holds a session reference, creating a GUID when the value is empty. It then
''' launches an external service executable and enables Timer1, so the rest of startup runs only
''' after loading finishes. On the first tick, start reads the decoded command line. If the line
''' carries the marker, it fills shared user, company, period and SQL globals and connects directly;
''' otherwise lisanscalistir runs and its LisansStartStop callback later exits or continues. Each
''' successful path hides the splash, moves it off-screen and shows kulgiris or sqlbaglantiform.
''' </summary>
Public Class SplashScreen1

    Public Sub New()
        MyBase.New()
        ' Skins are registered and selected before InitializeComponent so the controls it creates
        ' use the chosen skin.
        InitSkins()
        InitializeComponent()
    End Sub

    Public Sub InitSkins()
        DevExpress.UserSkins.BonusSkins.Register()
        DevExpress.LookAndFeel.UserLookAndFeel.Default.SetSkinStyle("Office 2010 Silver")

    End Sub
    ''' <summary>
    ''' Runs the service executable with argument i, then with start. Shell does not wait, so the
    ''' two launches can overlap. The empty Catch blocks let startup continue if the executable is
    ''' missing.
    ''' </summary>
    Sub ServisKontrol()
        Try
            Call Shell(Application.StartupPath & "\RstConServis\RstConServis.exe i", AppWinStyle.MinimizedFocus)


        Catch ex As Exception

        End Try

        Try
            Call Shell(Application.StartupPath & "\RstConServis\RstConServis.exe start", AppWinStyle.MinimizedFocus)

        Catch ex As Exception

        End Try

    End Sub
    Private Sub SplashScreen1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim _sesref As String = ReadINI("sesref", "value", Application.StartupPath & "\DepoSetting.ini")
        ' An empty value is treated as absent. The new GUID is written back so later runs reuse
        ' the same reference.
        If _sesref = "" Then
            _sesref = System.Guid.NewGuid.ToString()
            Call WriteINI("sesref", "value", _sesref, Application.StartupPath & "\DepoSetting.ini")
        End If
        sesref = _sesref
        ServisKontrol()

        ' Deferring start to the timer lets Load return and the splash appear before the slower
        ' work begins.
        Timer1.Enabled = True


    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' The timer is disabled first so start runs only once.
        Timer1.Enabled = False

        start()
    End Sub
    Sub start()
        Dim Komutsatiri As String
        Dim _sifre As String = ""
        Komutsatiri = Command()
        If Komutsatiri <> "" Then
            _sifre = sifrecoz(Komutsatiri)
            ' After splitting on the delimiter, index 1 is the user, 2 the company and 3 the
            ' period. Indexes 4 to 10 hold the server, two database names, SQL user, password,
            ' control IP and port.
            If InStr(_sifre, "norrilin<|>") > 0 Then
                uretimdencalistir = 1
                kullaniciref = Split(_sifre, "<|>")(1)
                sqlservermodul.Rstfirma = Split(_sifre, "<|>")(2)
                sqlservermodul.Rstdonem = Split(_sifre, "<|>")(3)
                firmasec = Split(_sifre, "<|>")(2)
                donemsec = Split(_sifre, "<|>")(3)

                Try
                    ' For numeric values, company 1 and period 3 give LG_001, LG_001_03 and
                    ' LV_001_03. If formatting throws, start returns without showing any form.
                    sorgufirmalı = "LG_" + firmasec.ToString("000")

                Catch
                    Exit Sub
                End Try

                Try
                    sorgufirmalıdonemlı = "LG_" + firmasec.ToString("000") + "_" + donemsec.ToString("00")
                    sorgufirmalıdonemlıwiev = "LV_" + firmasec.ToString("000") + "_" + donemsec.ToString("00")
                Catch
                    Exit Sub
                End Try

                Sqlserver = Split(_sifre, "<|>")(4)
                Sqldatabase = Split(_sifre, "<|>")(5)
                rstSqldatabase = Split(_sifre, "<|>")(6)
                SqlKullanıcı = Split(_sifre, "<|>")(7)
                sqlSifre = Split(_sifre, "<|>")(8)
                kontrolserverip = Split(_sifre, "<|>")(9)
                kontrolserverport = Split(_sifre, "<|>")(10)

            Else
                uretimdencalistir = 0
            End If
        Else
            uretimdencalistir = 0

        End If

        If uretimdencalistir = 0 Then
            lisanscalistir()
        ElseIf uretimdencalistir = 1 Then
            If SqlBaglan() Then
                Me.Hide()
                ' Setting Top to -1000 keeps the hidden splash out of view.
                Me.Top = -1000
                kulgiris.Show()
            Else
                DevExpress.XtraEditors.XtraMessageBox.Show("Üretim Sql Bağlantısı Yapılamadı...", "Dikkat", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
                Application.Exit()
                Exit Sub
            End If
        End If

    End Sub
    Public Function PrevInstance() As Boolean
        ' UBound above zero means at least two processes share this name, so another instance is
        ' running.
        If UBound(Process.GetProcessesByName(Process.GetCurrentProcess.ProcessName)) > 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    Sub mesajlar(ByVal Value As String)

    End Sub
    ''' <summary>
    ''' False shuts the program down; True follows the same connect-or-configure path as a
    ''' production launch.
    ''' </summary>
    Sub LisansStartStop(ByVal Value As Boolean)

        If Value = False Then
            programkapat()
            Application.ExitThread()
            Application.Exit()
        End If
        If Value = True Then
            If SqlBaglan() Then
                Me.Hide()
                Me.Top = -1000
                kulgiris.Show()
            Else
                Me.Hide()
                Me.Top = -1000
                sqlbaglantiform.Show()
            End If

        End If

    End Sub
    Sub lisanscalistir()
        ' Handlers are attached before LisansStart so events it raises reach this form. Each call
        ' adds another handler.
        AddHandler Module1.lsn.MsgString, AddressOf mesajlar
        AddHandler Module1.lsn.LisansStartStop, AddressOf LisansStartStop

        Module1.lsn.ProgramKodu = "045"
        Module1.lsn.ProgramAciklama = "RstDepoYönetimSistemi"
        Module1.lsn.ProgramVersiyon = programversiyonu
        Module1.lsn.ProgramServerGuncellemeKlasoru = "LOGODEPOTRANSFER"
        Module1.lsn.ProgramSerinoKey = "045.LOGODEPOTRANSFER"
        Module1.lsn.ProgramManualSerino = ""
        Module1.lsn.DllKey = "YOUR_DLL_KEY"

        Module1.lsn.ProgressFormVisible = True
        ' A file named local in the startup folder selects a single local address instead of the
        ' two remote ones.
        If IO.File.Exists(Application.StartupPath + "\local") Then
            Module1.lsn.LisansUrl1 = "192.168.1.99:55"
            Module1.lsn.LisansUrl2 = ""
            Module1.lsn.LisansUrl3 = ""
        Else
            Module1.lsn.LisansUrl2 = "203.0.113.20:55"
            Module1.lsn.LisansUrl1 = "203.0.113.10:55"
            Module1.lsn.LisansUrl3 = ""
        End If

        Dim _giris As String = Module1.lsn.LisansStart()
        ' A non-empty result is shown to the user and ends this method.
        If _giris <> "" Then
            MsgBox(_giris)
            Exit Sub
        End If
    End Sub
    Private Sub PictureBox1_Click(sender As Object, e As EventArgs)

    End Sub
End Class
