Imports System.Data.SqlClient

''' <summary>The main window's settings menu: the rights checks, themes and the list font.</summary>
Public Class AyarlarTests
    Implements IClassFixture(Of SqlSunucu)
    ''' <summary>
    ''' xUnit creates a new instance of the class for each test. Each test therefore gets its own
    ''' message collector and runs the constructor's setup again.
    ''' </summary>
    Private ReadOnly mesajlar As New MesajKutulari

    ''' <summary>
    ''' Each test gets a new name, connects, and adds user SATIS with right "_2_" and warehouse
    ''' right "-0_0-". SATIS becomes the logged-in user, so the settings menus check SATIS's rights.
    ''' </summary>
    Public Sub New(sql As SqlSunucu)
        sql.UretimAyarla("RST" & Guid.NewGuid.ToString("N").Substring(0, 8).ToUpperInvariant())
        Call New MesajKutulari().Calistir(Sub() SqlBaglan())
        Dim komut As New SqlCommand("INSERT INTO DEPOUSER (KUL, SIFRE, YETKI, AYETKI, CISAMB, GISAMB, TLCIKGY, TLGIRGY, TLCIKOY, TLGIROY) VALUES ('SATIS', '1', '_2_', '-0_0-', '', '', '', '', '', '')", rcon)
        komut.ExecuteNonQuery()
        girisyapankullanici = "SATIS"
    End Sub

    <Fact>
    Public Sub YetkisizKullaniciKullaniciVeSqlAyarlarinaGiremez()
        Using form As New DepoForm
            form.Show()
            ' Both menu clicks run inside one Calistir, so their refusal messages are collected in
            ' click order.
            mesajlar.Calistir(Sub()
                                  form.user_menu.PerformClick()
                                  form.sql_menu.PerformClick()
                              End Sub)
        End Using
        Assert.Equal({"Kullanıcı Parametre Değiştirme Yetkisi Yok.", "Kullanıcı Bağlantı Ayarlarını Değiştirme Yetkisi Yok."}, mesajlar.Mesajlar)
    End Sub

    <Fact>
    Public Sub SecilenTemaUygulanirVeKaydedilir()
        ' The chosen theme is written to Tema.ini in the startup path. The file is deleted after
        ' the check.
        Dim ini = Path.Combine(Application.StartupPath, "Tema.ini")
        Using form As New temalar
            form.Show()
            ' The theme name is read from the list after index 3 is selected, so the test does not
            ' depend on which theme sits there.
            form.l1.SelectedIndex = 3
            Dim ad = CStr(form.l1.SelectedValue)
            form.SimpleButton1.PerformClick()
            Assert.Equal(ad, DevExpress.LookAndFeel.UserLookAndFeel.Default.SkinName)
            Assert.Equal(ad, ReadINI("Tema", "Tema", ini))
        End Using
        File.Delete(ini)
    End Sub

    <Fact>
    Public Sub ListeYaziTipiAcilistaOkunur()
        Dim klasor = Path.Combine(Application.StartupPath, "Liste")
        Directory.CreateDirectory(klasor)
        ' The font is stored as its FontConverter string under section "DepoTransfer", key
        ' "Value", in Liste\DepoTransfer_Font.ini. A 14-point font must come back as the row font
        ' size.
        WriteINI("DepoTransfer", "Value", New Drawing.FontConverter().ConvertToString(New Drawing.Font("DejaVu Sans", 14)), Path.Combine(klasor, "DepoTransfer_Font.ini"))
        Using form As New DepoForm
            form.Show()
            Assert.Equal(14, form.GridView1.Appearance.Row.Font.Size)
        End Using
        Directory.Delete(klasor, True)
    End Sub
End Class
