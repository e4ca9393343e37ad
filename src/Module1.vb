' Module-level shared state and helper routines: the public fields carry the current user,
' customer, sale, payment, serial/lot and parameter values between forms, and the functions
' convert number and time formats, check permissions, encrypt text, read currency rates, access
' INI files and persist grid layouts. Permission checks pair the yetkiliste enum with the text
' list built by yetkilisteyukle, which is filled in the same order as the enum values. Every
' encryption helper reconfigures the shared sifreleme object (algorithm, encoding, key) before
' each use. The global onoff decides which connection and table dovizkurual reads.
Imports System.Text
Imports DevExpress.XtraGrid.Views.Grid
Imports System.IO
Module Module1

    Public lg As UnityObjects.UnityApplication
    Public arabulsql As String
    Public arabulsql2 As String
    Public arabulsqltip As String
    Public programversiyonu As String = "2.18.28"
    ''' <summary>
    ''' Tells gridayar whether to restore a grid layout from XML (oku) or save it (kaydet).
    ''' </summary>
    Public Enum ayartipi
        oku = 1
        kaydet = 2
    End Enum
    Public Enum logofisharaket
        fisisle = 1
        fiscikart = 2
    End Enum
    Public Enum logoislemefistur
        Fatura = 1
        Tahsilat = 2
    End Enum
    Public malzemesecimref As String
    Public promosyonmalzemesecimref As String
    Public promosyonref As String
    Public promosyonkkod As String
    Public malzemesecimbirimset As String
    Public malzemesecimkod As String
    Public malzemesecimaciklama As String
    Public carino As String
    Public carinuvan As String
    Public cariref As String
    Public cariprofilid As String
    Public cariborc As String
    Public Raporfiletip As String
    Public Raporacfiletip As String
    Public Raporfarklikaydetadi As String
    Public rapordosyaadi As String
    Public rapordosyaadifilename As String
    Public lsn As New SolretorSystem.Lisans
    Public sqlayardegistir As Integer = 0
    Public serinouretmetipi As Integer
    Public okcfaturatarihi As DateTime
    ''' <summary>
    ''' Has no initial value, so it stays Nothing until some code assigns a list.
    ''' </summary>
    Public degisimfisiidlist As List(Of String)
    Public malzemesecimlist As New List(Of String)
    Public promosyonmalzemelist As New List(Of String)
    Public logomalzemeacmayeri As String = ""
    Public bulcekon As Integer = 0
    Public stokmiktar As Double = 0
    Public serinostokmiktar As Double = 0
    Public serinosayimmiktar As Double = 0
    Public serinofilimiktar As Double = 0
    Public sayimgirilenfiyat As Double = 0
    Public uretilenserinolist As New DataTable
    Public seriloturetildimi As Integer = 0
    ''' <summary>
    ''' The Integer literal is converted to the string "0".
    ''' </summary>
    Public secilensayimambarno As String = 0
    Public serinokayityapildimi As Integer = 0
    Public fisislemeerror As String = ""
    Public logofisislemetip As String
    Public logofisislemedeporef As String
    Public fisislemehata As String
    Public secilenizlemeturu As String = ""
    Public serilot_depotransref As String
    Public serilot_tracktype As String
    Public serilot_itemref As String
    Public serilot_birimref As String
    Public serilot_ambarno As String
    Public serilot_place As String
    Public serilot_inceleme As String
    Public stoksecilenserinolaridata As New DataTable
    Public stoksecilenserinolarilist As New List(Of String)
    Public girisyapankullanici As String = ""
    Public girisyapankullaniciref As String = ""
    Public girisyapankullaniciyetkisi As String = ""
    Public kullaniciref As String = ""
    Public girisyapankullaniciparola As String = ""
    Public kullaniciyekileri As String = ""
    Public secilenkartlimusterikodu As String = ""
    Public yazdirmasecimi As String = "1"
    Public yazdiractipi As String
    Public yazdirreptype As String
    Public yazdirreptypeedit As String
    Public yazdirraporidedit As String
    Public yazdirraporid As String
    Public alimsiparisref As String
    Public carikodu As String = ""
    Public cariunvani As String = ""
    Public carirefi As String = ""
    Public satelack As String = ""
    Public satelref As String = "0"
    ''' <summary>
    ''' dovizkurual matches this text against "1.Tür" to "4.Tür" to choose the RATES1 to RATES4
    ''' column; any other value leaves the returned rate at 0.
    ''' </summary>
    Public dovizalan As String = "1.Tür"
    Public faturamiktar As Double = 0
    ''' <summary>
    ''' VB array bounds are upper limits, so each of these two arrays is 6 by 4 (indexes 0 to 5 and
    ''' 0 to 3).
    ''' </summary>
    Public faturasatirindirim(5, 3) As Double
    Public faturagenelindirim(5, 3) As Double
    Public cariindirimoran As Double = 0
    Public cariindirimtutar As Double = 0
    Public indirimharictutar As Double = 0
    Public tahsilattipi As String = ""
    Public tahsilatyuvarlamaorani As Double = 0
    Public posref As String = ""
    Public kasaadi As String = ""
    Public posekran As String = ""
    ''' <summary>
    ''' Only the value "1" makes dovizkurual read the KUR table over rcon; any other value reads the
    ''' dated rate tables over the main connection.
    ''' </summary>
    Public onoff As String = "0"
    Public guncelleme As Integer = 0
    Public serverip As String = ""
    Public serverport As String = "37880"
    Public tahsilatyapildimi As String = ""
    Public sesref As String = ""
    Public yoneticigiristamam As Boolean = False
    Public faturayazdirildi As Boolean = False
    Public gunsonutamam As Integer = 0
    Public fisdevamturu As String = ""
    Public okcdata As New DataTable
    Public tahsilatnakit As Double = 0
    Public tahsilatgirilenNakit As Double = 0
    Public tahsilatparaustu As Double = 0
    Public tahsilatindirim As Double = 0
    Public tahsilatveresiye As Double = 0
    Public tahsilatbanka1 As Double = 0
    Public tahsilatbanka2 As Double = 0
    Public tahsilatbanka3 As Double = 0
    Public okcfisno As String = ""
    Public yenimalzemekartikodu As String = ""
    Public tahsilatcref As String = ""
    Public tahsilatkartlimusteri As String = ""
    Public okcsatisfisref As String = ""
    Public bekleyenfisref As String = ""
    Public okcfaturatamam As Integer = 0
    Public okcfaturaturu As Integer = 0
    Public okcfaturafatuurano As String = ""
    Public okcfaturacaritcno As String = ""
    Public okcfaturacarivergino As String = ""
    Public beklemeyealinanfisref As String = ""
    Public beklemeyealinanfistamam As Integer = 0
    Public okcFNo As String = ""
    Public okcZNo As String = ""
    Public okcEJNo As String = ""
    Public posekranfistipi As String = ""
    Public bankataksitsec As String = ""
    Public guncellemeertelemesuresi As Integer = 0
    '***********Popup 
    Public secilenfatref As String = ""
    Public fatmlzlistref As New List(Of String)
    Public fatmlzlistmiktar As New List(Of Integer)
    Public uretimdencalistir As Integer = 0
    Public serilot_Lotmiktar As Double = 0
    Public yetkilistelist As New List(Of String)
    Public paramoransecenek1 As String
    Public paramoransecenek2 As String
    Public paramkasaref As String
    Public paramkasaack As String
    Public paramkkhesapack1 As String
    Public paramkkhesapbankref1 As String
    Public paramkkhesapref1 As String
    Public paramkkbankack1 As String
    Public paramkkhesapack2 As String
    Public paramkkhesapbankref2 As String
    Public paramkkhesapref2 As String
    Public paramkkbankack2 As String
    Public paramkkhesapack3 As String
    Public paramkkhesapbankref3 As String
    Public paramkkhesapref3 As String
    Public paramkkbankack3 As String
    Public paramgeneloran As String = "0"
    Public paramkurushane As String = "2"
    Public kurushanesi As String = "2"
    Public paramdoviz As String = "1"
    Public paramrdoviz As String = "1"
    Public paramdovizkuralan As String = "1.Tür"
    Public paramgparabirimi As String = "1"
    Public paramsparabirimi As String = "0"
    Public paramalfiyattip As String = "0"
    Public paramsatfiyattip As String = "0"
    Public paramoncelik As String = "0"
    Public paramsiralama As String = "0"
    Public paramtsiralama As String = "0"
    Public paramksiralama As String = "0"
    Public paramkarcek As String = "0"
    Public parampostvalue As String = "247"
    Public paramisyeri As String = "0"
    Public parambolum As String = "0"
    Public paramfabrika As String = "0"
    Public paramambar As String = "0"
    Public paramgambar As String = "0"
    Public paramozkod As String = ""
    Public paramyetkod As String = ""
    Public paramtozkod As String = ""
    Public paramtyetkod As String = ""
    Public paramcariref As String = ""
    Public paramtartiondalik As String = "0"
    Public paramcasterazidosyayolu As String = ""
    Public paramdigiterazidosyayolu As String = ""
    Public paramtartiliurunbirimref As String = ""
    Public paramposotoisle As String = ""
    Public paramsatisnoktaurungor As String = ""
    Public paramsatisnoktacarigor As String = ""
    Public paramsatirbirlestir As String = ""
    Public parambaryokses As String = ""
    Public paramposfontsize As String = ""
    Public paramposfontbold As String = ""
    Public parampossatirh As String = ""
    Public paramyoneticisifre As String = ""
    Public parambilgifisi As String = ""
    Public parambilgifisiprnt As String = ""
    Public paramdgsmfisi As String = ""
    Public paramdgsmfisiprnt As String = ""
    Public parambilgifisioto As String = ""
    Public paramtahsilatfisi As String = ""
    Public paramtahsilatfisiprnt As String = ""
    Public paramtahsilatfisioto As String = ""
    Public paramfaturafisi As String = ""
    Public paramfaturafisiprnt As String = ""
    Public paramfatsatiradet As String = ""
    Public paramfatnusha As String = ""
    Public paramfiyatgnc As String = ""
    Public paramiadefisi As String = ""
    Public paramiadefisiprnt As String = ""
    Public paramiadesatiradet As String = ""
    Public paramiadenusha As String = ""
    Public paramfissendsure As String = ""
    Public paramgunsonufisi As String = ""
    Public paramgunsonufisiprnt As String = ""
    Public musteriekrancom As String = ""
    Public paramposack As String = ""
    Public paramfistindorn As String = ""
    Public paramfistindtutar As String = ""
    Public paramstokyokuyari As String = ""
    Public paramstokyokizinverme As String = ""
    Public fisbekletmetipi As String = ""
    Public fisbekletmetahsilat As String = ""
    Public entegsetindirim As String = ""
    Public entegsetmasraf As String = ""
    Public entegsetpromosyon As String = ""
    Public dovizturtex As String = ""
    Public yerelturtex As String = ""
    Public yerelpara As String = "160"
    Public paramgeneldovizkodu As String = ""
    Public geneldovizkodu As String = ""
    Public geneldovizsembol As String = ""
    Public Enum yetkiliste
        SqlBağlantıAyarları = 1
        KullanıcıHesapları = 2
        MalzemeKarOranları = 3
        ProgramParametreleri = 4
        Sayım = 5
        ParakendeSatıs = 6
        ToptanSatıs = 7
        Satınalma = 8
        Tahsilat = 9
        Fiyatgor = 10
        FiyatDeğiştirebilir = 11
        İndirimGirebilir = 12
        FisiptalEdebilir = 13
        FisSatiriSilebilir = 14
        FaturaDegistirme = 15
        FaturaSilme = 16
        SayımDegistirme = 17
        SayımSilme = 18
        YazdırmaTasarımı = 19
        LogoFisisleme = 20
        LogoFisGeriAlma = 21
        ParakendeSatısiade = 22
        ToptanSatısiade = 23
        PosEkranGecisiYapabilir = 24
        DovizKuruGirebilir = 25
        OdemeleriiptalEdebilir = 26
        PosEkranCariDegiştirebilir = 27
        BirimSetiAcabilir = 28
        MalzemeKartiAcabilir = 29
        KartliMüşteriKartiAcabilir = 30
        TeraziAyarlariYapabilir = 31
        NakitAcilisTutariGirebilir = 32
        YazarKasaAyarlariYapabilir = 33
        Alisfiyatidegistirebilir = 34
        Satisfiyatidegistirebilir = 35
        SonSatinalmaFiyatlariniGörebilir = 36
        SonSatisFiyatlariniGörebilir = 37
    End Enum
    ''' <summary>
    ''' Turns a comma-decimal number string into dot-decimal form by first removing dots (group
    ''' separators) and then turning the comma into a dot, e.g. "1.234,56" becomes "1234.56".
    ''' </summary>
    Public Function rakamvn(rakam As String) As String
        Dim sonuc As String = "0"

        Try
            sonuc = rakam
        Catch

        End Try

        Try
            sonuc = Replace(sonuc, ".", "")
            sonuc = Replace(sonuc, ",", ".")

        Catch
            sonuc = "0"
        End Try
        Try
            ' Passing the string to Double.IsNaN forces a conversion to Double, so text that
            ' cannot be converted (including an empty string) throws and the result becomes "0"; a
            ' value that converts to NaN or infinity is replaced by 0.
            If Double.IsNaN(sonuc) Or Double.IsInfinity(sonuc) Then
                sonuc = 0
            End If
        Catch
            sonuc = "0"
        End Try
        Return sonuc
    End Function
    ''' <summary>
    ''' Parses the input, rounds it to two decimals, then returns it in dot-decimal form; in a
    ''' culture with comma decimals and dot grouping, "1234,567" becomes 1234.567, is formatted as
    ''' "1.234,57" and parsed back to 1234.57, and ends as "1234.57".
    ''' </summary>
    Public Function rakamvn1(rakam As String) As String
        Dim sonuc As String = "0"
        Dim decimalrakam As Double = 0
        Try
            decimalrakam = CDbl(rakam)
            ' Formatting with "n2" and parsing back rounds to two decimal places; the group
            ' separators added by the format are accepted again by CDbl under the same culture.
            decimalrakam = CDbl(decimalrakam.ToString("n" & 2))
        Catch
            ' Any input that CDbl cannot convert yields 0, so the function returns "0" instead of
            ' throwing.
            decimalrakam = 0
        End Try
        Try
            If Double.IsNaN(decimalrakam) Or Double.IsInfinity(decimalrakam) Then
                decimalrakam = 0
            End If
        Catch
            decimalrakam = 0
        End Try
        Try
            sonuc = decimalrakam
        Catch
        End Try
        Try
            ' Converting the Double to text uses the current culture, so dots are removed and the
            ' comma becomes the decimal point, exactly as in rakamvn.
            sonuc = Replace(sonuc, ".", "")
            sonuc = Replace(sonuc, ",", ".")

        Catch
            sonuc = "0"
        End Try
        Return sonuc
    End Function
    ''' <summary>
    ''' Packs a date into one number: the day sits in the low 8 bits, the month in the next 8 bits
    ''' (month 3 adds 3 × 256 = 768) and the year from bit 16 upward; the Double sum is returned as
    ''' its string form.
    ''' </summary>
    Public Function Tarihtonumeric(tarih As DateTime) As String
        Dim yil As Double = 0
        Dim ay As Double = 0
        Dim gun As Double = 0
        yil = tarih.Year
        ay = tarih.Month
        gun = tarih.Day

        yil = yil * (2 ^ 16)

        ay = ay * (2 ^ 8)

        Return yil + ay + gun
    End Function
    ''' <summary>
    ''' Packs a time of day into one Integer as hour × 2^24 + minute × 2^16 + second × 2^8 with the
    ''' lowest byte zero; 14:30:05 gives 234881024 + 1966080 + 1280 = 236848384, and 23:59:59 still
    ''' fits in an Int32.
    ''' </summary>
    Public Function saathesaplama(saatdegeri As Object) As String
        Dim sonuc As String
        Try
            Dim saat As Integer = Hour(saatdegeri)
            Dim dakika As Integer = Minute(saatdegeri)
            Dim saniye As Integer = Second(saatdegeri)

            saat = saat * 16777216
            dakika = dakika * 65536
            saniye = saniye * 256

            Dim toplam As Integer = saat + dakika + saniye
            sonuc = toplam
            Return sonuc
        Catch
            sonuc = "0"
            Return sonuc
        End Try
    End Function
    ''' <summary>
    ''' Clearing first lets this run repeatedly without duplicates; the entries are added in the
    ''' order of the yetkiliste values 1 to 37, so list index i is the label for enum value i + 1.
    ''' </summary>
    Public Sub yetkilisteyukle()
        yetkilistelist.Clear()
        yetkilistelist.Add("Sql Bağlantı Ayarları")
        yetkilistelist.Add("Kullanıcı Hesapları")
        yetkilistelist.Add("Malzeme Kar Oranları")
        yetkilistelist.Add("Program Parametreleri")
        yetkilistelist.Add("Sayım")
        yetkilistelist.Add("Parakende Satış")
        yetkilistelist.Add("Toptan Satış")
        yetkilistelist.Add("Satınalma")
        yetkilistelist.Add("Tahsilat")
        yetkilistelist.Add("Fiyat Gör")
        yetkilistelist.Add("Fiyat Değiştirebilir")
        yetkilistelist.Add("İndirim")
        yetkilistelist.Add("Fiş İptal")
        yetkilistelist.Add("Fiş Satırı İptal")
        yetkilistelist.Add("Fatura Değiştirme")
        yetkilistelist.Add("Fatura Silme")
        yetkilistelist.Add("Sayım Değiştirme")
        yetkilistelist.Add("Sayım Silme")
        yetkilistelist.Add("Yazdırma Tasarımı")
        yetkilistelist.Add("Logo Fiş İşleme")
        yetkilistelist.Add("Logo Fiş Geri Alma")
        yetkilistelist.Add("Parakende Satış İade")
        yetkilistelist.Add("Toptan Satış İade")
        yetkilistelist.Add("Pos Ekran Geçişi Yapabilir")
        yetkilistelist.Add("Döviz Kuru Girebilir")
        yetkilistelist.Add("Ödemeleri İptal Edebilir")
        yetkilistelist.Add("Pos Ekran Cari Değiştirebilir")
        yetkilistelist.Add("Birim Seti Açabilir")
        yetkilistelist.Add("Malzeme Kartı Açabilir")
        yetkilistelist.Add("Üye Müşteri Kartı Açabilir")
        yetkilistelist.Add("Terazi Ayarları Yapabilir")
        yetkilistelist.Add("Nakit Açılış Tutarı Girebilir")
        yetkilistelist.Add("YazarKasa Ayarları Yapabilir")
        yetkilistelist.Add("Alış Fiyatı Değiştirebilir")
        yetkilistelist.Add("Satış Fiyatı Değiştirebilir")
        yetkilistelist.Add("Son Satınalma Fiyatlarını Görebilir")
        yetkilistelist.Add("Son Satış Fiyatlarını Görebilir")
    End Sub
    ''' <summary>
    ''' Returns 1 when the logged-in user holds the permission and 0 otherwise; the permission
    ''' string is either "tam", which grants everything, or numbers wrapped in dashes.
    ''' </summary>
    Public Function yetkibul(yetki As yetkiliste) As Integer
        Dim sonuc As Integer

        If girisyapankullaniciyetkisi = "tam" Then
            sonuc = 1
            Return sonuc
        End If
        ' Concatenating the enum gives its number, so ParakendeSatıs looks for "-6-"; the
        ' surrounding dashes stop "-1-" from matching inside "-11-", and a string such as "-1-11-"
        ' grants both 1 and 11 because neighbours share a dash. An empty permission string grants
        ' nothing.
        If InStr(girisyapankullaniciyetkisi, "-" & yetki & "-") > 0 Then
            sonuc = 1
            Return sonuc
        Else
            sonuc = 0
            Return sonuc
        End If
    End Function
    ''' <summary>
    ''' Encrypts non-empty text with Rijndael and returns Base64 output, or "" if encryption fails;
    ''' empty input returns "" without touching sifreleme. Output is meant to be read back with
    ''' sifrecoz, which uses the same key and encoding.
    ''' </summary>
    Public Function sifrele(ByVal tex As String) As String
        If tex = "" Then
            sifrele = ""
            Exit Function
        End If
        Dim strContent As String = String.Empty
        Dim strKey As String = String.Empty
        Dim EncAlgo As String = String.Empty
        strContent = tex
        strKey = "ENCRYPTION_KEY_PLACEHOLDER"

        With sifreleme
            .EncryptionAlgorithm = sifreleme.Algorithm.Rijndael
            .Encoding = sifreleme.EncodingType.BASE_64
            .Key = strKey
            If .EncryptString(strContent) = True Then
                sifrele = .Content
            Else
                sifrele = ""
            End If
            ' Clear resets the shared sifreleme state, so the next call does not start with leftover
            ' content or key.
            .Clear()
        End With
    End Function
    ''' <summary>
    ''' Reverses sifrele: the Base64 ciphertext is loaded into Content, decrypted in place and read
    ''' back from Content; decryption failure or empty input gives "".
    ''' </summary>
    Public Function sifrecoz(ByVal tex As String) As String
        If tex = "" Then
            sifrecoz = ""
            Exit Function
        End If
        Dim strContent As String = String.Empty
        Dim strKey As String = String.Empty
        Dim EncAlgo As String = String.Empty
        strKey = "ENCRYPTION_KEY_PLACEHOLDER"
        With sifreleme
            .EncryptionAlgorithm = sifreleme.Algorithm.Rijndael
            .Encoding = sifreleme.EncodingType.BASE_64
            .Key = strKey
            .Content = tex
            If .DecryptString() = True Then
                sifrecoz = .Content
            Else
                sifrecoz = ""
            End If
            .Clear()
        End With
    End Function
    ''' <summary>
    ''' Doubles every single quote so the value can be placed inside a quoted SQL literal, e.g.
    ''' O'Neil becomes O''Neil.
    ''' </summary>
    Public Function sqltirnak(ByVal data As String)
        Return Replace(data, "'", "''")
    End Function
    ''' <summary>
    ''' Returns the exchange rate for a currency type on a date, choosing the rate column by
    ''' dovizalan; no matching row, an unmatched dovizalan or any exception gives 0.
    ''' </summary>
    Public Function dovizkurual(tarih As DateTime, dovizturno As String) As Double
        Dim kur As Double = 0

        Try
            If onoff <> "1" Then
                ' maincmd is shared, so parameters from its previous use are cleared before the
                ' date parameter is added.
                maincmd.Parameters.Clear()
                ' Only the date part is passed, so the time of day in tarih does not affect the
                ' match.
                maincmd.Parameters.AddWithValue("@EDATE", tarih.Date)
                ' doviztablosecimi chooses the source table: "0" reads the daily rates table, "1"
                ' reads the per-firm exchange table, and any other value runs no query and returns
                ' 0.
                If doviztablosecimi = "0" Then
                    maincmd.Connection = con
                    maincmd.CommandText = "SELECT * FROM L_DAILYEXCHANGES WHERE CRTYPE='" & sqltirnak(dovizturno) & "' AND EDATE=@EDATE"
                    mainrs = maincmd.ExecuteReader
                    ' If several rows match, each one overwrites kur, so the last row read wins.
                    Do While mainrs.Read

                        If dovizalan = "1.Tür" Then kur = mainrs("RATES1")
                        If dovizalan = "2.Tür" Then kur = mainrs("RATES2")
                        If dovizalan = "3.Tür" Then kur = mainrs("RATES3")
                        If dovizalan = "4.Tür" Then kur = mainrs("RATES4")
                    Loop
                    mainrs.Close()
                ElseIf doviztablosecimi = "1" Then
                    maincmd.Connection = con
                    ' firmasec is formatted to three digits, so firm 5 gives the table suffix
                    ' "005".
                    maincmd.CommandText = "SELECT * FROM LG_EXCHANGE_" & firmasec.ToString("000") & " WHERE CRTYPE='" & sqltirnak(dovizturno) & "' AND EDATE=@EDATE"
                    mainrs = maincmd.ExecuteReader
                    Do While mainrs.Read

                        If dovizalan = "1.Tür" Then kur = mainrs("RATES1")
                        If dovizalan = "2.Tür" Then kur = mainrs("RATES2")
                        If dovizalan = "3.Tür" Then kur = mainrs("RATES3")
                        If dovizalan = "4.Tür" Then kur = mainrs("RATES4")
                    Loop
                    mainrs.Close()
                End If
            End If

            ' The KUR table is filtered only by currency type; the tarih argument is not used on
            ' this path.
            If onoff = "1" Then
                rcmd.Connection = rcon
                rcmd.CommandText = "SELECT * FROM KUR WHERE CRTYPE='" & sqltirnak(dovizturno) & "'"
                rrs = rcmd.ExecuteReader
                Do While rrs.Read

                    If dovizalan = "1.Tür" Then kur = rrs("RATES1")
                    If dovizalan = "2.Tür" Then kur = rrs("RATES2")
                    If dovizalan = "3.Tür" Then kur = rrs("RATES3")
                    If dovizalan = "4.Tür" Then kur = rrs("RATES4")
                Loop
                rrs.Close()
            End If
        Catch
            Return 0
        End Try
        Return kur
    End Function
    ''' <summary>
    ''' Reads one INI value through GetPrivateProfileString into a 1024-character buffer, so longer
    ''' values are cut off; a missing section or key yields the empty default.
    ''' </summary>
    Public Function ReadINI(ByVal iSection As String, ByVal iKeyName As String, ByVal iFileName As String)
        Try
            Dim iRetCode As Integer
            Dim iResultReturned As New StringBuilder(1024)
            Dim iResultDefault As String = ""
            iRetCode = GetPrivateProfileString(iSection, iKeyName, iResultDefault, iResultReturned, iResultReturned.Capacity, iFileName)
            Return iResultReturned.ToString
        Catch ex As Exception
            ' Any exception is shown to the user in a message box and the function returns Nothing
            ' instead of a string.
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Errors are swallowed.
    ''' </summary>
    Public Sub WriteINI(ByVal iSection As String, ByVal iKeyName As String, ByVal iNewString As String, ByVal iFileName As String)
        Try
            Dim iResultDefault As String
            ' WritePrivateProfileString creates the file, section or key when they do not exist
            ' and overwrites an existing value.
            iResultDefault = WritePrivateProfileString(iSection, iKeyName, iNewString, iFileName)
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Encrypts with Rijndael under the caller's key and returns hex output; "err" means encryption
    ''' reported failure and "" means an exception was thrown.
    ''' </summary>
    Public Function cryptkey(tex As String, key As String) As String
        Try
            Dim strContent As String = String.Empty

            strContent = tex


            With sifreleme
                .EncryptionAlgorithm = sifreleme.Algorithm.Rijndael
                .Encoding = sifreleme.EncodingType.HEX
                .Key = key

                If .EncryptString(strContent) = True Then
                    cryptkey = .Content
                    Exit Function
                Else
                    cryptkey = "err"
                End If
            End With
        Catch
            cryptkey = ""
        End Try
    End Function
    ''' <summary>
    ''' Reverses the hex-encoded cryptkey(String, String): "err" means decryption reported failure
    ''' and "" means an exception was thrown.
    ''' </summary>
    Public Function decrypkey(tex As String, key As String) As String
        Try
            With sifreleme
                .EncryptionAlgorithm = sifreleme.Algorithm.Rijndael
                .Encoding = sifreleme.EncodingType.HEX
                .Key = key
                .Content = tex
                If .DecryptString() = True Then
                    decrypkey = .Content
                    Exit Function
                Else
                    decrypkey = "err"
                End If
            End With
        Catch
            decrypkey = ""
        End Try
    End Function
    ''' <summary>
    ''' Parameters without a type are Object, so a call with two String arguments binds to the
    ''' String overload above and this one takes other argument types. It appends a fixed suffix to
    ''' the key and returns Base64 output; on failure it returns the exception message text instead
    ''' of ciphertext.
    ''' </summary>
    Public Function cryptkey(ByVal tex, ByVal key) As String
        Dim strContent As String = String.Empty
        strContent = tex
        With sifreleme
            .EncryptionAlgorithm = sifreleme.Algorithm.Rijndael
            .Encoding = sifreleme.EncodingType.BASE_64
            .Key = key & "KEY_SUFFIX_PLACEHOLDER"
            If .EncryptString(strContent) = True Then
                cryptkey = .Content
            Else
                cryptkey = .CryptoException.Message
            End If
            .Clear()
        End With
    End Function
    ''' <summary>
    ''' Base64 counterpart of the Object cryptkey overload, appending the same key suffix; decrypkey
    ''' above is the hex counterpart of the String overload, so the two pairs are not
    ''' interchangeable. Decryption failure returns "hataliokuma".
    ''' </summary>
    Public Function decryptkey(ByVal tex, ByVal key) As String
        With sifreleme
            .EncryptionAlgorithm = sifreleme.Algorithm.Rijndael
            .Encoding = sifreleme.EncodingType.BASE_64
            .Key = key & "KEY_SUFFIX_PLACEHOLDER"
            .Content = tex
            If .DecryptString() = True Then
                decryptkey = .Content
            Else
                decryptkey = "hataliokuma"
            End If
            .Clear()
        End With


    End Function
    ''' <summary>
    ''' Waits for the given seconds while calling Application.DoEvents, so the UI keeps processing
    ''' messages; zero or negative values return at once, and the result is always True.
    ''' </summary>
    Public Function Waiting(ByVal saniye As Integer) As Boolean
        Dim Wait As Date = Now.AddSeconds(saniye)
        While (Wait > Now())
            Application.DoEvents()
        End While
        Return True
    End Function
    ''' <summary>
    ''' Writes a Turkish lira amount in uppercase words with no spaces between words. 1250.75 gives
    ''' " BİNİKİYÜZELLİ TL YETMİŞBEŞ Kuruş", 0.50 gives "ELLİ Kuruş" and 0 gives an empty string.
    ''' </summary>
    Public Function yaziyaCevir(tutar As Decimal) As String
        ' "F2" fixes two decimals; replacing a dot with a comma makes the split below work whether
        ' the current culture uses a dot or a comma as the decimal separator.
        Dim sonuc As String = tutar.ToString("F2").Replace("."c, ","c)
        Dim lira As String = sonuc.Substring(0, sonuc.IndexOf(","c))
        Dim kurus As String = sonuc.Substring(sonuc.IndexOf(","c) + 1, 2)
        Dim yazi As String = ""

        Dim birarray() As String = {"", "BİR", "İKİ", "ÜÇ", "DÖRT", "BEŞ", "ALTI", "YEDİ", "SEKİZ", "DOKUZ"}
        Dim onarray() As String = {"", "ON", "YİRMİ", "OTUZ", "KIRK", "ELLİ", "ALTMIŞ", "YETMİŞ", "SEKSEN", "DOKSAN"}
        Dim DA() As String = {"KATRİLYON", "TRİLYON", "MİLYAR", "MİLYON", "BİN", ""}
        Dim DAAdet As Integer = 6
        ' Padding to 18 digits gives six three-digit groups, each matched to the scale word at the
        ' same index in DA, from KATRİLYON down to the empty word for units.
        lira = lira.PadLeft(DAAdet * 3, "0")
        For i As Integer = 0 To DAAdet * 3 - 1 Step 3
            Dim BirDilim As String = ""
            If Not lira.Substring(i, 1) = "0" Then
                BirDilim = BirDilim & birarray(Convert.ToInt32(lira.Substring(i, 1))) & "YÜZ"
            End If
            ' In Turkish one hundred is written "YÜZ", not "BİRYÜZ".
            If BirDilim = "BİRYÜZ" Then
                BirDilim = "YÜZ"
            End If
            BirDilim = BirDilim & onarray(Convert.ToInt32(lira.Substring(i + 1, 1)))
            BirDilim = BirDilim & birarray(Convert.ToInt32(lira.Substring(i + 2, 1)))
            ' A group that is all zeros stays empty and gets no scale word, so 1000000 produces
            ' only "BİRMİLYON".
            If Not BirDilim = "" Then BirDilim = BirDilim & DA(i / 3)
            ' One thousand is written "BİN", so "BİRBİN" is replaced by " BİN"; the leading space
            ' is kept in the result.
            If BirDilim = "BİRBİN" Then
                BirDilim = " BİN"
            End If
            yazi = yazi & BirDilim
        Next
        ' " TL " is added only when the lira part produced words, which is why zero-lira amounts
        ' start directly with the kuruş words.
        If Not yazi = "" Then
            yazi = yazi & " TL "
        End If

        Dim kurusoncesiuzunluk As Integer
        kurusoncesiuzunluk = yazi.Length
        If Not kurus.Substring(0, 1) = "0" Then
            yazi = yazi & onarray(Convert.ToInt32(kurus.Substring(0, 1)))
        End If

        If Not kurus.Substring(1, 1) = "0" Then
            yazi = yazi & birarray(Convert.ToInt32(kurus.Substring(1, 1)))
        End If
        ' The length saved before the kuruş digits shows whether any kuruş words were added, so
        ' "Kuruş" is appended only for non-zero kuruş.
        If yazi.Length > kurusoncesiuzunluk Then
            yazi = yazi & " Kuruş"
        Else
            yazi = yazi & ""
        End If


        Return yazi
    End Function
    Public Sub programkapat()
        Dim p As Process
        ' Kills every running process with this exact name (ProcessName has no ".exe" suffix),
        ' including the calling process if its name matches.
        For Each p In Process.GetProcesses
            If p.ProcessName = "LogoDepoTransfer" Then
                p.Kill()
            End If
        Next
    End Sub
    ''' <summary>
    ''' Appends one line of the form "[yyyy.MM.dd HH:mm:ss]: text" to ServerError.txt in the startup
    ''' folder; AppendAllText creates the file if needed, and write errors are not caught here.
    ''' </summary>
    Public Sub erroryaz(ByVal errortex As String)
        Dim filePath As String = Path.Combine(Application.StartupPath, "ServerError.txt")
        Dim timestamp As String = DateTime.Now.ToString("yyyy.MM.dd HH:mm:ss")
        File.AppendAllText(filePath, String.Format("[{0}]: {1}{2}", timestamp, errortex, vbNewLine))
    End Sub
    ''' <summary>
    ''' Restores or saves a grid's layout as Liste\&lt;name&gt;_ListeColon.xml under the startup
    ''' folder, so the same name must be used for both; any error during restore or save is ignored
    ''' and the grid keeps its current layout.
    ''' </summary>
    Public Sub gridayar(tip As ayartipi, gridadi As GridView, name As String)
        Try
            If tip = ayartipi.oku Then
                gridadi.RestoreLayoutFromXml(Application.StartupPath & "\Liste\" & name & "_ListeColon.xml")
            End If
        Catch

        End Try
        Try
            If tip = ayartipi.kaydet Then
                gridadi.SaveLayoutToXml(Application.StartupPath & "\Liste\" & name & "_ListeColon.xml")
            End If
        Catch

        End Try
    End Sub
    ''' <summary>
    ''' Reads the file version resource of the executing assembly, which is separate from the
    ''' programversiyonu field.
    ''' </summary>
    Public Function GetVersion() As String

        Dim currentAssembly As Reflection.Assembly = Reflection.Assembly.GetExecutingAssembly()
        Dim fileVersion As FileVersionInfo = FileVersionInfo.GetVersionInfo(currentAssembly.Location)

        Return fileVersion.FileVersion

    End Function
End Module
