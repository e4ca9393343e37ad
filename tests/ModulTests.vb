Imports System.Text

''' <summary>The helpers of Module1, Extensions and BakodLibraryClass that the program rests on.</summary>
Public Class ModulTests
    <Fact>
    Public Sub IniYazilirOkunur()
        ' Each run works in a fresh folder under the temp path, so no earlier DepoSetting.ini can
        ' supply values.
        Dim klasor = Path.Combine(Path.GetTempPath(), "ini" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(klasor)
        Dim dosya = klasor & "\DepoSetting.ini"
        ' A key that is missing from a file that does not exist yet reads back as an empty string.
        Assert.Equal("", ReadINI("controlserver", "ip", dosya))
        WriteINI("controlserver", "ip", "127.0.0.1", dosya)
        WriteINI("controlserver", "port", "38001", dosya)
        WriteINI("sesref", "value", "abc", dosya)
        WriteINI("CONTROLSERVER", "IP", "127.0.0.2", dosya)
        Assert.Equal("127.0.0.2", ReadINI("ControlServer", "Ip", dosya))
        Assert.Equal("38001", ReadINI("controlserver", "port", dosya))
        Assert.Equal("abc", ReadINI("sesref", "value", dosya))
        Assert.Equal("", ReadINI("controlserver", "yok", dosya))
        Assert.Equal(3, File.ReadAllLines(Path.Combine(klasor, "DepoSetting.ini")).Count(Function(s) s.Contains("=")))
        ' A 2000-character value is written but only 1023 characters come back, so ReadINI caps
        ' what it returns.
        WriteINI("uzun", "deger", New String("x"c, 2000), dosya)
        Assert.Equal(1023, ReadINI("uzun", "deger", dosya).Length)
    End Sub

    <Fact>
    Public Sub SifrelemeGidipGelir()
        ' The command mixes the <|> separator with Turkish letters, so the round trip must keep
        ' non-ASCII characters intact.
        Dim komut = "norrilin<|>1<|>1<|>1<|>127.0.0.1<|>LOGODB<|>RSTDEPO<|>sa<|>Şifre.ğü<|>127.0.0.1<|>38001"
        Dim sifreli = sifrele(komut)
        Assert.NotEqual(komut, sifreli)
        Assert.Equal(komut, sifrecoz(sifreli))
        Assert.Equal("", sifrele(""))
        ' Text that does not decrypt gives an empty string rather than an exception, and so does a
        ' ciphertext whose last eight characters were replaced.
        Assert.Equal("", sifrecoz("bozuk metin"))
        Assert.Equal("", sifrecoz(sifreli.Substring(0, sifreli.Length - 8) & "AAAAAAA="))

        ' With String arguments cryptkey returns uppercase hexadecimal, and decrypkey with a
        ' different key does not return the plain text.
        Dim hex = cryptkey("depo", "anahtar")
        Assert.Matches("^[0-9A-F]+$", hex)
        Assert.Equal("depo", decrypkey(hex, "anahtar"))
        Assert.NotEqual("depo", decrypkey(hex, "baska"))

        ' Typing both values as Object selects another cryptkey overload; its output differs from
        ' the hex form and is read back with decryptkey.
        Dim nesne As Object = "depo"
        Dim anahtar As Object = "anahtar"
        Dim b64 = cryptkey(nesne, anahtar)
        Assert.Equal("depo", decryptkey(b64, anahtar))
        Assert.NotEqual("depo", decryptkey(b64, CObj("baska")))
        Assert.NotEqual(hex, b64)
    End Sub

    <Fact>
    Public Sub SayiTarihSaatPaketlenir()
        ' rakamvn drops the dot used as a thousands separator and turns the comma into a point,
        ' and text that is not a number gives "0". rakamvn1 also rounds to two decimals, so
        ' 1234,567 becomes 1234.57.
        Assert.Equal("1234.56", rakamvn("1.234,56"))
        Assert.Equal("0", rakamvn("abc"))
        Assert.Equal("1234.57", rakamvn1("1234,567"))
        Assert.Equal("0", rakamvn1("x"))
        Assert.Equal("132645647", Tarihtonumeric(New Date(2024, 3, 15)))
        Assert.Equal("236848384", saathesaplama(New Date(2024, 3, 15, 14, 30, 5)))
        Assert.Equal("0", saathesaplama("saat değil"))
        Assert.Equal(16909056, New TimeSpan(1, 2, 3).ToLOGOInt32())
        ' ParseDoubleNoCulture reads a comma as the decimal mark but returns 0 for text that also
        ' holds a dot.
        Assert.Equal(1.5, "1,5".ParseDoubleNoCulture())
        Assert.Equal(0, "1.234,5".ParseDoubleNoCulture())
    End Sub

    <Fact>
    Public Sub TutarYaziyaCevrilir()
        ' The exact spacing is part of the expected output: a leading space before a thousands
        ' amount, a trailing space after TL when there are no kuruş, and nothing at all for zero.
        Assert.Equal(" BİNİKİYÜZELLİ TL YETMİŞBEŞ Kuruş", yaziyaCevir(1250.75D))
        Assert.Equal("YÜZBİRBİNYÜZ TL ", yaziyaCevir(101100D))
        Assert.Equal("BEŞ Kuruş", yaziyaCevir(0.05D))
        Assert.Equal("", yaziyaCevir(0D))
    End Sub

    <Fact>
    Public Sub BarkodKontrolHanesi()
        ' EAN-13 weighs the digits 1,3,1,3 from the left. Here 4+0+3+1+3+9=20, plus
        ' 3×(0+6+8+3+3+3)=69, gives 89, so the check digit is 10−9=1. For EAN-8, 0000001 weighs
        ' its last digit by 3, which gives the check digit 7.
        Assert.Equal(1, ChecksumEAN("400638133393"))
        Assert.Equal(0, ChecksumEAN("000000000000"))
        Assert.Equal("4006381333931", barkodhesapla("400638133393", BarTip.Ean13))
        Assert.Equal("00000017", barkodhesapla("0000001", BarTip.Ean8))
        Assert.Equal("", barkodhesapla("barkod", BarTip.Ean13))
    End Sub

    <Fact>
    Public Sub YetkiAranir()
        ' girisyapankullaniciyetkisi is shared program state, so it is saved here and restored in
        ' Finally for the tests that follow.
        Dim onceki = girisyapankullaniciyetkisi
        Try
            ' The value "tam" grants whatever right is asked for.
            girisyapankullaniciyetkisi = "tam"
            Assert.Equal(1, yetkibul(yetkiliste.SqlBağlantıAyarları))
            girisyapankullaniciyetkisi = "-1-12-"
            Assert.Equal(1, yetkibul(yetkiliste.İndirimGirebilir))
            Assert.Equal(1, yetkibul(yetkiliste.SqlBağlantıAyarları))
            Assert.Equal(0, yetkibul(yetkiliste.KullanıcıHesapları))
            ' Loading twice still leaves one entry per enum member, so yetkilisteyukle does not
            ' append duplicates; the list is indexed by enum value minus one.
            yetkilisteyukle()
            yetkilisteyukle()
            Assert.Equal([Enum].GetValues(GetType(yetkiliste)).Length, yetkilistelist.Count)
            Assert.Equal("İndirim", yetkilistelist(yetkiliste.İndirimGirebilir - 1))
        Finally
            girisyapankullaniciyetkisi = onceki
        End Try
    End Sub

    ''' <summary>
    ''' Target type for ConvertTo; MIKTAR is nullable so a DBNull cell can map to Nothing.
    ''' </summary>
    Public Class Satir
        Public Property REF As Integer
        Public Property AD As String
        Public Property MIKTAR As Double?
    End Class

    <Fact>
    Public Sub TabloSinifaCevrilir()
        Dim tablo As New DataTable
        tablo.AddColumn(Of Integer)("REF")
        tablo.AddColumn(Of String)("AD", "Ad", "yok")
        tablo.AddColumn(Of Double)("MIKTAR")
        tablo.AddColumn(Of Short)("FAZLA")
        tablo.AddRow(1, "Vida", 2.5, 7S)
        ' The second row gives three values for four columns, and its DBNull cells convert to
        ' Nothing; FAZLA has no property on Satir, yet the conversion still succeeds.
        tablo.AddRow(2, DBNull.Value, DBNull.Value)
        ' A blank column name throws ArgumentNullException.
        Assert.Throws(Of ArgumentNullException)(Sub() tablo.AddColumn(Of Integer)(" "))
        Dim liste = tablo.ConvertTo(Of Satir)()
        Assert.Equal(2, liste.Count)
        Assert.Equal("Vida", liste(0).AD)
        Assert.Equal(2.5, liste(0).MIKTAR)
        Assert.Equal(2, liste(1).REF)
        Assert.Null(liste(1).AD)
        Assert.Null(liste(1).MIKTAR)
    End Sub

    <Fact>
    Public Sub SureVeSecenekYazilir()
        ' Zero parts are left out, so 1 day, 0 hours and 5 minutes prints only days and minutes. A
        ' negative span gets a "- " prefix and zero prints "0". ToStringTRHours folds days into
        ' hours, so 1 day 2 hours gives 26 Saat.
        Assert.Equal("1 Gün 5 Dakika", New TimeSpan(1, 0, 5, 0).ToStringTR())
        Assert.Equal("- 2 Saniye", TimeSpan.FromSeconds(-2).ToStringTR())
        Assert.Equal("0", TimeSpan.Zero.ToStringTR())
        Assert.Equal("26 Saat 30 Dakika", New TimeSpan(1, 2, 30, 0).ToStringTRHours())
        Assert.True(ayartipi.oku.IsValid())
        ' A number outside the enum's members is reported as invalid.
        Assert.False(CType(7, ayartipi).IsValid())
        Assert.Equal("kaydet", ayartipi.kaydet.ToDisplayString())
    End Sub
End Class
