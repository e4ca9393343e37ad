Imports AngelORM
Imports System.Xml
Imports System.Xml.Serialization
Imports System.IO
Imports System.Text

''' <summary>
''' The functions here share one reader, rs, and two command/connection pairs. rcmd on rcon reads
''' and updates the DEPOTRANS, DEPOTRANSFIS, DEPOSERILOT, KMKTRANS and KMKFIS tables. cmd on con
''' reads and writes the tables whose names are built from sorgufirmalı or sorgufirmalıdonemlı. Each
''' reader is closed before the next command runs on it. Calls into this module therefore have to
''' run one at a time.
''' </summary>
Module LogoFisiModul
    ''' <summary>
    ''' Holds the XML text built by LogoObjectFisisle, LogoObjectserilotxml and
    ''' LogoObjectirsaliyeisle. Each successful call replaces it, so a caller reads it right after
    ''' an "ok" result and before the next call. A failed call returns before assigning it, so the
    ''' previous XML stays. LogoObjectserilotxml empties it when it returns "yok".
    ''' </summary>
    Public Logofisixml As String = ""

    ''' <summary>
    ''' Copies one DEPOTRANSFIS slip (matched by ID) and its DEPOTRANS lines into the con database,
    ''' using the AMBARFIS, AMBARLINE and SLTRANS SQL templates inside one transaction on con. The
    ''' result has three slots: slot 0 is "ok" or "error", slot 1 holds a numbered message on
    ''' failure, and slot 2 holds the new slip key on success. Errors 1 to 4 happen before the
    ''' transaction starts. Errors 5 to 14 roll it back before returning.
    ''' </summary>
    Function LogoNormalFisisle(id As String) As String()
        ' sonuc(2) gives indices 0, 1 and 2. Slots that a path does not fill stay Nothing, so on
        ' success slot 1 is Nothing and on failure slot 2 is Nothing.
        Dim sonuc(2) As String
        Dim tarih As DateTime = Now
        Dim cikisambar As String = ""
        ' kalem numbers the lots within one item line. It is reset for every line and raised
        ' before each lot, so the first lot of a line gets 1.
        Dim kalem As Integer = 0
        'Çıkış Kalemi Sıfır Miktarlı Geçilemez 
        Dim miksifirsatirvar As Integer = 0
        ' Only tracked lines (TRACKTYPE 1 or 2) are checked here, so an untracked line with
        ' quantity 0 passes. ISNULL turns a null MIKTAR into '0', so a tracked line with no
        ' quantity counts as zero and stops the run. The reader is read to the end and closed
        ' before the flag is tested, so rs is never left open on this return.
        rcmd.Connection = rcon
        rcmd.CommandText = "SELECT ID, ISNULL(MIKTAR,'0') AS MIKTAR FROM DEPOTRANS WHERE TRACKTYPE IN(1,2) AND FISREF='" & id & "'"
        rs = rcmd.ExecuteReader
        Do While rs.Read
            If CDbl(rs("MIKTAR")) <= 0 Then
                miksifirsatirvar = 1
            End If
        Loop
        rs.Close()
        ' Returns code 1 before anything is written and before the transaction exists, so neither
        ' database is touched.
        If miksifirsatirvar = 1 Then
            sonuc(0) = "error"
            sonuc(1) = "1: Miktarı sıfır olan satırlar var. İşlem Durduruldu."
            Return sonuc
        End If

        ' Only CAMBAR is taken here. If several header rows matched, the last one read would win;
        ' if none matches, cikisambar stays empty. When the query throws, the Catch fills Err, and
        ' code 2 carries Err.Description, which is the caught exception's message.
        Try
            rcmd.Connection = rcon
            rcmd.CommandText = "Select * FROM DEPOTRANSFIS WHERE ID='" & id & "'"
            rs = rcmd.ExecuteReader
            Do While rs.Read
                cikisambar = rs("CAMBAR").ToString
            Loop
            rs.Close()
        Catch ex As Exception
            sonuc(0) = "error"
            sonuc(1) = "2: " & Err.Description
            Return sonuc
        End Try
        ' The reference and TRACKTYPE columns are declared as String before Load. Loaded values
        ' arrive as text, so the TRACKTYPE tests compare against string literals such as "1". ID
        ' and MIKTAR are not declared, so Load adds them with the types the reader reports.
        Dim itemss As New DataTable
        itemss.Columns.Add("LOGICALREF", System.Type.GetType("System.String")).DefaultValue = "0"
        itemss.Columns.Add("CODE", System.Type.GetType("System.String")).DefaultValue = ""
        itemss.Columns.Add("NAME", System.Type.GetType("System.String")).DefaultValue = ""
        itemss.Columns.Add("BIRIM", System.Type.GetType("System.String")).DefaultValue = ""
        itemss.Columns.Add("BIRIMREF", System.Type.GetType("System.String")).DefaultValue = ""
        itemss.Columns.Add("UNITSETREF", System.Type.GetType("System.String")).DefaultValue = "0"
        itemss.Columns.Add("TRACKTYPE", System.Type.GetType("System.String")).DefaultValue = "0"
        rcmd.Connection = rcon
        ' Here a null MIKTAR becomes '1', unlike the zero check above, which treated null as '0'.
        ' Every line of the slip is loaded, tracked or not.
        rcmd.CommandText = "Select ITEM.ITEMREF As LOGICALREF, ITEM.CODE As CODE, ITEM.NAME As NAME, ITEM.BIRIM As BIRIM, ITEM.BIRIMREF As BIRIMREF, ISNULL(ITEM.BSETREF,'0') AS UNITSETREF, ITEM.ID AS ID, ISNULL(ITEM.MIKTAR,'1') AS MIKTAR, ITEM.TRACKTYPE AS TRACKTYPE FROM DEPOTRANS ITEM WHERE ITEM.FISREF='" & id & "'"
        rs = rcmd.ExecuteReader
        itemss.Load(rs)
        rs.Close()
        Dim sevkno As String = ""
        Dim cikisisyeri As String = ""
        Dim aciklama As String = ""
        Dim girisisyeri As String = ""
        Dim girisambar As String = ""
        Dim fiscarikodunvan As String = ""
        Dim fiscarikodu As String = ""
        Dim fiscariref As String = ""
        Dim teslimeden As String = ""
        Dim teslimalan As String = ""
        Dim st_trh As Date
        Dim cikissatirref As String = ""
        Dim girissatirref As String = ""
        Dim st_onay As String = ""

        ' Reads every header field this function needs, using ToString. A null column (DBNull)
        ' therefore becomes an empty string instead of throwing. If no header row matches, all the
        ' fields stay empty and the first CInt on a warehouse value later throws.
        Try
            rcmd.Connection = rcon
            rcmd.CommandText = "Select * FROM DEPOTRANSFIS WHERE ID='" & id & "'"
            rs = rcmd.ExecuteReader
            Do While rs.Read
                sevkno = rs("FISNO").ToString
                cikisisyeri = rs("CISYERI").ToString
                cikisambar = rs("CAMBAR").ToString
                girisisyeri = rs("GISYERI").ToString
                girisambar = rs("GAMBAR").ToString

                fiscariref = rs("CARIREF").ToString
                fiscarikodu = rs("CRKOD").ToString
                fiscarikodunvan = rs("CRKOD").ToString & "-" & rs("CARI").ToString

                teslimeden = rs("TED").ToString
                teslimalan = rs("TAL").ToString

                aciklama = rs("ACK").ToString
                st_trh = rs("TARIH").ToString
                st_onay = rs("ONAY").ToString
            Loop
            rs.Close()
        Catch ex As Exception
            sonuc(0) = "error"
            sonuc(1) = "3: " & Err.Description
            Return sonuc
        End Try

        ' Checked after the header read and before the transaction begins. A header with no
        ' DEPOTRANS lines still stops with code 4 and writes nothing.
        If itemss.Rows.Count = 0 Then
            sonuc(0) = "error"
            sonuc(1) = "4: İşlenecek Fiş Bulunamadı"
            Return sonuc
        End If

        Dim serilotinsertsql As String
        Dim fisinsertsql As String
        Dim stokfisref As String = ""

        ' teslimedenkodu takes the text before the first hyphen of teslimeden, so "12-Store" gives
        ' "12". Split on a non-null string always returns at least one element, so an empty
        ' teslimeden gives an empty code, not the fallback "1".
        Dim teslimedenkodu As String = "1"
        Try
            teslimedenkodu = Split(teslimeden, "-")(0)
        Catch ex As Exception
            teslimedenkodu = "1"
        End Try



        ' Builds the slip INSERT from the AMBARFIS resource by replacing each literal <NAME> token
        ' with text. Values go in as raw text. Only the description fields and CARIREF pass
        ' through sqltirnak first.
        fisinsertsql = My.Resources.AMBARFIS.ToString
        fisinsertsql = Replace(fisinsertsql, "<VERITABANI>", Sqldatabase)
        fisinsertsql = Replace(fisinsertsql, "<sorgufirmalıdonemlı>", sorgufirmalıdonemlı)

        fisinsertsql = Replace(fisinsertsql, "<FISNO>", sevkno)
        ' TARIH is the time of this run, not the header's TARIH. Day and month are padded to two
        ' digits and joined with hyphens, so day 5 of month 3 becomes "05-03-" followed by the
        ' four-digit year.
        fisinsertsql = Replace(fisinsertsql, "<TARIH>", Format(tarih.Day, "00") & "-" & Format(tarih.Month, "00") & "-" & tarih.Year)
        fisinsertsql = Replace(fisinsertsql, "<SAAT>", saathesaplama(Now))
        fisinsertsql = Replace(fisinsertsql, "<BELGENO>", sevkno)
        fisinsertsql = Replace(fisinsertsql, "<OZELKOD>", "")
        fisinsertsql = Replace(fisinsertsql, "<DOKIZNO>", sevkno)
        ' Warehouse and division values are kept as "number,rest". Only the part before the first
        ' comma is converted by CInt, so "7,Depot" gives 7, and a value with no comma is converted
        ' whole. An empty or non-numeric value makes CInt throw. These lines are outside any Try
        ' and come before the transaction, so the exception leaves the function.
        fisinsertsql = Replace(fisinsertsql, "<CIKISAMBARNO>", CInt(Split(cikisambar, ",")(0)))
        fisinsertsql = Replace(fisinsertsql, "<CIKISISYERI>", CInt(Split(cikisisyeri, ",")(0)))
        fisinsertsql = Replace(fisinsertsql, "<CIKISFABRIKANO>", "0")
        fisinsertsql = Replace(fisinsertsql, "<GIRISAMBARNO>", CInt(Split(girisambar, ",")(0)))
        fisinsertsql = Replace(fisinsertsql, "<GIRISISYERI>", CInt(Split(girisisyeri, ",")(0)))
        fisinsertsql = Replace(fisinsertsql, "<GIRISFABRIKA>", "0")

        fisinsertsql = Replace(fisinsertsql, "<KULLANICI>", "1")

        ' Mid(text, 1, 50) keeps at most the first 50 characters; shorter text passes unchanged,
        ' and an empty value stays empty.
        fisinsertsql = Replace(fisinsertsql, "<ACIKLAMA1>", sqltirnak(Mid(aciklama, 1, 50)))

        fisinsertsql = Replace(fisinsertsql, "<ACIKLAMA2>", sqltirnak(Mid(teslimeden, 1, 50)))
        fisinsertsql = Replace(fisinsertsql, "<ACIKLAMA3>", sqltirnak(Mid(teslimalan, 1, 50)))
        fisinsertsql = Replace(fisinsertsql, "<ACIKLAMA4>", "")
        fisinsertsql = Replace(fisinsertsql, "<CARIREF>", sqltirnak(fiscariref))
        fisinsertsql = Replace(fisinsertsql, "<SATELREF>", "0")
        fisinsertsql = Replace(fisinsertsql, "<GENEXCTYP>", "3")
        fisinsertsql = Replace(fisinsertsql, "<LINEEXCTYP>", "0")
        ' Every inserted row, whether slip, line or lot row, gets its own newly generated Guid.
        fisinsertsql = Replace(fisinsertsql, "<GUID>", Guid.NewGuid.ToString)

        ' The transaction starts on con and is kept in cmd.Transaction. Every later statement
        ' through cmd joins it, including the unit lookups, the read-backs, the line and lot
        ' inserts and the updates in sltransduzelt. Each failure path below rolls back through the
        ' same property.
        cmd.Connection = con
        cmd.CommandText = fisinsertsql
        cmd.Transaction = con.BeginTransaction
        Try
            ' The insert batch has to return a column named SCOPE_ID_COLUMN; the last row read
            ' supplies stokfisref. If the column is missing, reading it throws and the run ends
            ' with code 5. If the batch returns no row, stokfisref stays empty and the next check
            ' ends with code 6.
            rs = cmd.ExecuteReader
            Do While rs.Read
                stokfisref = rs("SCOPE_ID_COLUMN")
            Loop
            rs.Close()
        Catch ex As Exception
            ' Closes rs before rolling back, in case the failure came after the reader was opened.
            rs.Close()
            sonuc(0) = "error"
            sonuc(1) = "5: " & Err.Description
            cmd.Transaction.Rollback()
            Return sonuc
        End Try


        ' An empty key means the slip insert returned no row. Rolling back here keeps a slip
        ' without a known key from being committed.
        If stokfisref = "" Then
            sonuc(0) = "error"
            sonuc(1) = "6: Fiş İşlenmedi"
            cmd.Transaction.Rollback()
            Return sonuc
        End If

        Dim satirsirano As Integer = 0
        Dim satirinsertsql As String = ""

        ' The factors start at 1 and are reset for each item. An item whose unit lookup returns no
        ' row then divides and multiplies by 1 instead of reusing the previous item's factors.
        Dim birimkatsayi1 As Double = 1
        Dim birimkatsayi2 As Double = 1
        Dim satirmiktar As Double = 1

        Dim birimcevrim1 As Double = 0
        Dim birimcevrim2 As Double = 0

        Dim kaynakmiktar As Double = 0
        Dim anabirimmiktar As Double = 0
        Dim serilotmiktar As Double = 0
        Dim kalanmiktar As Double = 0
        Dim kalanbirimmiktar As Double = 0
        Dim serilotcevrim1 As Double = 0
        Dim serilotcevrim2 As Double = 0

        Dim kaynaktransref As String = ""
        Dim kaynakserilotref As String = ""
        Dim serilottipi As String = ""
        Dim serilotref As String = ""
        ' The string "21-12-" plus the current year is converted to Date under the current
        ' culture. This is only a starting value; it is replaced whenever a lot row with EXPDATE
        ' is read.
        Dim sonkullanmatarihi As Date = "21-12-" & Now.Year
        Dim sltransref As String = ""

        ' Two parallel lists. Index i of sltransrefler (a lot's SLTRANS reference) always pairs
        ' with index i of lotmiktarlar (the amount taken from that lot), because both are filled
        ' in the same read loop.
        Dim sltransrefler As New List(Of String)
        Dim lotmiktarlar As New List(Of Double)

        ' For each item line, the loop fetches the unit factors and inserts an outgoing AMBARLINE
        ' row (IOCODE 3) and an incoming one (IOCODE 2). Then, for each lot attached to the line
        ' in DEPOSERILOT, it inserts a linked pair of SLTRANS rows.
        For satir = 0 To itemss.Rows.Count - 1
            birimkatsayi1 = 1
            birimkatsayi2 = 1
            '=========================================================================
            cmd.Connection = con
            ' Looks up the line's unit in UNITSETL and, through the left join, an item-specific
            ' entry in ITMUNITA. ISNULL prefers the item's own CONVFACT1/CONVFACT2 and falls back
            ' to the unit set's factors. Because it runs on cmd, this read is part of the open
            ' transaction.
            cmd.CommandText = "SELECT UNIT.LOGICALREF AS UNITLOGICALREF,UNIT.CODE AS UNITCODE,UNIT.NAME AS UNITNAME,UNIT.UNITSETREF AS UNITUNITSETREF,UNIT.LINENR AS UNITLINENR,ITMU.LOGICALREF AS ITMULOGICALREF,ISNULL(ITMU.CONVFACT1,UNIT.CONVFACT1) AS ITMUCONVFACT1,ISNULL(ITMU.CONVFACT2,UNIT.CONVFACT2) AS ITMUCONVFACT2 " & _
                              " FROM " & sorgufirmalı & "_UNITSETL UNIT WITH(NOLOCK) " & _
                              " LEFT OUTER JOIN " & sorgufirmalı & "_ITMUNITA ITMU WITH(NOLOCK) ON (UNIT.LOGICALREF  =  ITMU.UNITLINEREF AND ITMU.ITEMREF='" & itemss.Rows(satir)("LOGICALREF") & "')" & _
                              " WHERE UNIT.LOGICALREF='" & itemss.Rows(satir)("BIRIMREF") & "'"
            rs = cmd.ExecuteReader
            Do While rs.Read
                birimkatsayi1 = rs("ITMUCONVFACT1")
                birimkatsayi2 = rs("ITMUCONVFACT2")
            Loop
            rs.Close()


            '1:standart , 2:sabit , Miktar2 'den giriliyor 
            If itemss.Rows(satir)("TRACKTYPE") = "1" Then
                ' For TRACKTYPE 1 the entered quantity is used as it is, and the second conversion
                ' value is derived from it. For example, MIKTAR 10 with factors 1 and 12 gives
                ' birimcevrim1 10 and birimcevrim2 = 10 / 1 * 12 = 120.
                satirmiktar = itemss.Rows(satir)("MIKTAR")
                birimcevrim1 = itemss.Rows(satir)("MIKTAR")
                birimcevrim2 = CDbl(itemss.Rows(satir)("MIKTAR")) / birimkatsayi1 * birimkatsayi2
            ElseIf itemss.Rows(satir)("TRACKTYPE") = "2" Then
                ' For TRACKTYPE 2 the entered quantity is rescaled and the factors themselves
                ' become the conversion values. For example, MIKTAR 5 with factors 2 and 1 gives 5
                ' * 2 / 1 = 10. Because these are Doubles, a zero factor in the divisor produces
                ' Infinity or NaN, not an exception.
                satirmiktar = (CDbl(itemss.Rows(satir)("MIKTAR")) * birimkatsayi1 / birimkatsayi2)
                birimcevrim1 = birimkatsayi1
                birimcevrim2 = birimkatsayi2
            Else
                ' Untracked lines keep the entered quantity and the plain factors.
                satirmiktar = itemss.Rows(satir)("MIKTAR")
                birimcevrim1 = birimkatsayi1
                birimcevrim2 = birimkatsayi2
            End If

            satirsirano += 1
            ' The outgoing line row uses IOCODE 3, takes cikisambar as source and girisambar as
            ' destination, and is linked to the slip through stokfisref.
            satirinsertsql = My.Resources.AMBARLINE.ToString
            satirinsertsql = Replace(satirinsertsql, "<VERITABANI>", Sqldatabase)
            satirinsertsql = Replace(satirinsertsql, "<sorgufirmalıdonemlı>", sorgufirmalıdonemlı)
            satirinsertsql = Replace(satirinsertsql, "<STOKREF>", itemss.Rows(satir)("LOGICALREF"))
            satirinsertsql = Replace(satirinsertsql, "<TARIH>", Format(tarih.Day, "00") & "-" & Format(tarih.Month, "00") & "-" & tarih.Year)
            satirinsertsql = Replace(satirinsertsql, "<SAAT>", saathesaplama(Now))
            satirinsertsql = Replace(satirinsertsql, "<IOCODE>", "3")
            satirinsertsql = Replace(satirinsertsql, "<CIKISAMBAR>", CInt(Split(cikisambar, ",")(0)))
            satirinsertsql = Replace(satirinsertsql, "<GIRISAMBAR>", CInt(Split(girisambar, ",")(0)))
            satirinsertsql = Replace(satirinsertsql, "<CIKISFABRIKANO>", "0")
            satirinsertsql = Replace(satirinsertsql, "<STOKFISREF>", stokfisref)
            satirinsertsql = Replace(satirinsertsql, "<MIKTAR>", rakamvn(satirmiktar))
            satirinsertsql = Replace(satirinsertsql, "<BIRIMREF>", itemss.Rows(satir)("BIRIMREF"))
            satirinsertsql = Replace(satirinsertsql, "<BIRIMSETREF>", itemss.Rows(satir)("UNITSETREF"))
            satirinsertsql = Replace(satirinsertsql, "<UINFO1>", rakamvn(birimcevrim1))
            satirinsertsql = Replace(satirinsertsql, "<UINFO2>", rakamvn(birimcevrim2))
            satirinsertsql = Replace(satirinsertsql, "<CARIREF>", sqltirnak(fiscariref))
            satirinsertsql = Replace(satirinsertsql, "<AY>", tarih.Month)
            satirinsertsql = Replace(satirinsertsql, "<YIL>", tarih.Year)
            satirinsertsql = Replace(satirinsertsql, "<SIRANO>", satirsirano)
            satirinsertsql = Replace(satirinsertsql, "<GUID>", Guid.NewGuid.ToString)


            cmd.Connection = con
            cmd.CommandText = satirinsertsql
            ' Cleared before each insert. If a batch returns nothing, the empty check then fires
            ' instead of carrying over the previous item's line key.
            cikissatirref = ""

            Try
                rs = cmd.ExecuteReader
                Do While rs.Read
                    cikissatirref = rs("SCOPE_ID_COLUMN")
                Loop
                rs.Close()
            Catch ex As Exception
                rs.Close()
                sonuc(0) = "error"
                sonuc(1) = "7: " & Err.Description
                cmd.Transaction.Rollback()
                Return sonuc
            End Try

            ' With no key for the outgoing line, its lot rows could not be linked to it, so the
            ' whole transaction is rolled back with code 8.
            If cikissatirref = "" Then
                sonuc(0) = "error"
                sonuc(1) = "8: Fiş İşlenmedi"
                cmd.Transaction.Rollback()
                Return sonuc
            End If

            ' The incoming counterpart of the same item uses the same template, quantity and
            ' conversion values. Only IOCODE 2 and the swapped warehouses differ: CIKISAMBAR gets
            ' girisambar and GIRISAMBAR gets cikisambar.
            satirinsertsql = My.Resources.AMBARLINE.ToString
            satirinsertsql = Replace(satirinsertsql, "<VERITABANI>", Sqldatabase)
            satirinsertsql = Replace(satirinsertsql, "<sorgufirmalıdonemlı>", sorgufirmalıdonemlı)
            satirinsertsql = Replace(satirinsertsql, "<STOKREF>", itemss.Rows(satir)("LOGICALREF"))
            satirinsertsql = Replace(satirinsertsql, "<TARIH>", Format(tarih.Day, "00") & "-" & Format(tarih.Month, "00") & "-" & tarih.Year)
            satirinsertsql = Replace(satirinsertsql, "<SAAT>", saathesaplama(Now))
            satirinsertsql = Replace(satirinsertsql, "<IOCODE>", "2")
            satirinsertsql = Replace(satirinsertsql, "<CIKISAMBAR>", CInt(Split(girisambar, ",")(0)))
            satirinsertsql = Replace(satirinsertsql, "<GIRISAMBAR>", CInt(Split(cikisambar, ",")(0)))
            satirinsertsql = Replace(satirinsertsql, "<CIKISFABRIKANO>", "0")
            satirinsertsql = Replace(satirinsertsql, "<STOKFISREF>", stokfisref)
            satirinsertsql = Replace(satirinsertsql, "<MIKTAR>", rakamvn(satirmiktar))
            satirinsertsql = Replace(satirinsertsql, "<BIRIMREF>", itemss.Rows(satir)("BIRIMREF"))
            satirinsertsql = Replace(satirinsertsql, "<BIRIMSETREF>", itemss.Rows(satir)("UNITSETREF"))
            satirinsertsql = Replace(satirinsertsql, "<UINFO1>", rakamvn(birimcevrim1))
            satirinsertsql = Replace(satirinsertsql, "<UINFO2>", rakamvn(birimcevrim2))
            satirinsertsql = Replace(satirinsertsql, "<CARIREF>", sqltirnak(fiscariref))
            satirinsertsql = Replace(satirinsertsql, "<AY>", tarih.Month)
            satirinsertsql = Replace(satirinsertsql, "<YIL>", tarih.Year)
            satirinsertsql = Replace(satirinsertsql, "<SIRANO>", satirsirano)
            satirinsertsql = Replace(satirinsertsql, "<GUID>", Guid.NewGuid.ToString)


            cmd.Connection = con
            cmd.CommandText = satirinsertsql
            girissatirref = ""

            Try
                rs = cmd.ExecuteReader
                Do While rs.Read
                    girissatirref = rs("SCOPE_ID_COLUMN")
                Loop
                rs.Close()
            Catch ex As Exception
                rs.Close()
                sonuc(0) = "error"
                sonuc(1) = "9: " & Err.Description
                cmd.Transaction.Rollback()
                Return sonuc
            End Try

            ' Code 10 rolls back when the incoming line returns no key, since its lot rows need
            ' that key.
            If girissatirref = "" Then
                sonuc(0) = "error"
                sonuc(1) = "10: Fiş İşlenmedi"
                cmd.Transaction.Rollback()
                Return sonuc
            End If

            '=========================================================================

            sltransrefler.Clear()
            lotmiktarlar.Clear()
            kalem = 0
            ' Reads the lots picked for this DEPOTRANS line: PLACE '1' rows whose DTRANSREF is the
            ' line's ID. A line with no such rows skips the lot loop and ends with just its two
            ' line rows.
            rcmd.Connection = rcon
            rcmd.CommandText = "SELECT * FROM DEPOSERILOT WHERE PLACE='1' AND DTRANSREF='" & itemss.Rows(satir)("ID") & "'"
            rs = rcmd.ExecuteReader
            Do While rs.Read
                sltransrefler.Add(rs("SLTRANSREF"))
                lotmiktarlar.Add(rs("MIKTAR"))
            Loop
            rs.Close()

            ' Each picked lot produces two SLTRANS inserts. The first is an outgoing row tied to
            ' cikissatirref that draws on the original lot. The second is an incoming row tied to
            ' girissatirref whose source is the outgoing row just written.
            For i = 0 To sltransrefler.Count - 1

                ' These are reset per lot, so a reference with no SLTRANS row is written with "0"
                ' references and zero amounts. serilottipi and sonkullanmatarihi are not reset; in
                ' that case they keep the previous lot's values, or the starting date on the first
                ' lot.
                kaynaktransref = "0"
                kaynakserilotref = "0"
                serilotref = "0"

                kaynakmiktar = 0
                anabirimmiktar = 0
                serilotmiktar = 0
                kalanmiktar = 0
                kalanbirimmiktar = 0
                serilotcevrim1 = 0
                serilotcevrim2 = 0
                kalem = kalem + 1

                cmd.Connection = con
                ' Reads the original lot row from the period's SLTRANS table. STTRANSREF becomes
                ' the source line reference and LOGICALREF the source lot reference; SLREF,
                ' EXPDATE and SLTYPE are copied as well.
                cmd.CommandText = "SELECT * FROM " & sorgufirmalıdonemlı & "_SLTRANS WITH(NOLOCK) WHERE LOGICALREF='" & sltransrefler(i) & "'"
                rs = cmd.ExecuteReader
                Do While rs.Read

                    kaynaktransref = rs("STTRANSREF")
                    kaynakserilotref = rs("LOGICALREF")
                    serilotref = rs("SLREF")
                    sonkullanmatarihi = rs("EXPDATE")
                    serilottipi = rs("SLTYPE")
                Loop
                rs.Close()

                ' SLTYPE 1 converts the picked amount with the item factors. For example, amount 4
                ' with factors 2 and 1 gives 4 / 2 * 1 = 2 for both the source amount and the
                ' main-unit amount, while the lot quantity itself stays 4. SLTYPE 2 is treated as
                ' one piece, so every amount is 1. Any other type leaves the amounts at 0.
                If serilottipi = "1" Then
                    kaynakmiktar = lotmiktarlar(i) / birimkatsayi1 * birimkatsayi2
                    anabirimmiktar = lotmiktarlar(i) / birimkatsayi1 * birimkatsayi2
                    serilotmiktar = lotmiktarlar(i)
                    kalanmiktar = 0
                    kalanbirimmiktar = 0
                    ' The conversion values come from the whole line quantity, not from this lot's
                    ' amount. All lots of a line therefore carry the same UINFO values.
                    serilotcevrim1 = itemss.Rows(satir)("MIKTAR")
                    serilotcevrim2 = CDbl(itemss.Rows(satir)("MIKTAR")) / birimkatsayi1 * birimkatsayi2
                ElseIf serilottipi = "2" Then
                    kaynakmiktar = 1
                    anabirimmiktar = 1
                    serilotmiktar = 1
                    kalanmiktar = 0
                    kalanbirimmiktar = 0
                    serilotcevrim1 = 1
                    serilotcevrim2 = 1
                End If

                ' The outgoing lot row uses IOKOD 3 in the source warehouse with FISTYPE 25. Both
                ' remaining amounts are fixed at 0, and all four cost fields are 0.
                serilotinsertsql = My.Resources.SLTRANS
                serilotinsertsql = Replace(serilotinsertsql, "<VERITABANI>", Sqldatabase)
                serilotinsertsql = Replace(serilotinsertsql, "<FIRMADONEM>", sorgufirmalıdonemlı)
                serilotinsertsql = Replace(serilotinsertsql, "<STFISREF>", stokfisref)
                serilotinsertsql = Replace(serilotinsertsql, "<STLINEREF>", cikissatirref)
                serilotinsertsql = Replace(serilotinsertsql, "<INTRANSREF>", kaynaktransref)
                serilotinsertsql = Replace(serilotinsertsql, "<INSLTRANSREF>", kaynakserilotref)
                serilotinsertsql = Replace(serilotinsertsql, "<INSLAMOUNT>", rakamvn(kaynakmiktar))


                ' kalem gives this lot its sequence number within the line. The outgoing and
                ' incoming rows of one lot share the same number.
                serilotinsertsql = Replace(serilotinsertsql, "<SIRANO>", kalem)
                serilotinsertsql = Replace(serilotinsertsql, "<STOKREF>", itemss.Rows(satir)("LOGICALREF"))
                serilotinsertsql = Replace(serilotinsertsql, "<TARIH>", Format(tarih.Day, "00") & "-" & Format(tarih.Month, "00") & "-" & tarih.Year)
                serilotinsertsql = Replace(serilotinsertsql, "<IOKOD>", "3")
                serilotinsertsql = Replace(serilotinsertsql, "<AMBARNO>", CInt(Split(cikisambar, ",")(0)))
                serilotinsertsql = Replace(serilotinsertsql, "<FISTYPE>", "25")
                serilotinsertsql = Replace(serilotinsertsql, "<SLTYPE>", serilottipi)
                serilotinsertsql = Replace(serilotinsertsql, "<SLREF>", serilotref)
                serilotinsertsql = Replace(serilotinsertsql, "<MAINAMOUNT>", rakamvn(anabirimmiktar))
                serilotinsertsql = Replace(serilotinsertsql, "<BIRIMREF>", itemss.Rows(satir)("BIRIMREF"))
                serilotinsertsql = Replace(serilotinsertsql, "<MIKTAR>", rakamvn(serilotmiktar))
                serilotinsertsql = Replace(serilotinsertsql, "<REMAMOUNT>", "0")
                serilotinsertsql = Replace(serilotinsertsql, "<REMLNUNITAMNT>", "0")
                serilotinsertsql = Replace(serilotinsertsql, "<UINFO1>", rakamvn(serilotcevrim1))
                serilotinsertsql = Replace(serilotinsertsql, "<UINFO2>", rakamvn(serilotcevrim2))
                serilotinsertsql = Replace(serilotinsertsql, "<SONKULTARIH>", Format(sonkullanmatarihi.Day, "00") & "-" & Format(sonkullanmatarihi.Month, "00") & "-" & sonkullanmatarihi.Year)
                serilotinsertsql = Replace(serilotinsertsql, "<OUTCOST>", "0")
                serilotinsertsql = Replace(serilotinsertsql, "<OUTCOSTCURR>", "0")
                serilotinsertsql = Replace(serilotinsertsql, "<OUTCOSTUFRS>", "0")
                serilotinsertsql = Replace(serilotinsertsql, "<OUTCOSTCURRUFRS>", "0")
                serilotinsertsql = Replace(serilotinsertsql, "<GUID>", Guid.NewGuid.ToString)

                cmd.Connection = con
                cmd.CommandText = serilotinsertsql
                sltransref = ""

                Try
                    rs = cmd.ExecuteReader
                    Do While rs.Read
                        sltransref = rs("SCOPE_ID_COLUMN")
                    Loop
                    rs.Close()
                Catch ex As Exception
                    rs.Close()
                    sonuc(0) = "error"
                    sonuc(1) = "11: " & Err.Description
                    cmd.Transaction.Rollback()
                    Return sonuc
                End Try

                ' With no key for the new outgoing lot row, the incoming row would have nothing to
                ' point at, so the run rolls back with code 12.
                If sltransref = "" Then
                    sonuc(0) = "error"
                    sonuc(1) = "12: Serilot İşlenmedi"
                    cmd.Transaction.Rollback()
                    Return sonuc
                End If

                ' Sets OUTLFISREF to '1' on the DEPOSERILOT pick, matched by both the lot
                ' reference and the line ID. This statement goes through rcmd on rcon.
                rcmd.Connection = rcon
                rcmd.CommandText = "UPDATE DEPOSERILOT SET OUTLFISREF='1' WHERE PLACE='1' AND SLTRANSREF='" & sltransrefler(i) & "' AND DTRANSREF='" & itemss.Rows(satir)("ID") & "'"
                rcmd.ExecuteNonQuery()
                ' Resets four fields on the outgoing lot row just inserted.
                sltransduzelt(sltransref)

                ' Reset before reading back the outgoing row just inserted. That row's own
                ' references become the source of the incoming row, which chains the incoming lot
                ' to the outgoing one.
                kaynaktransref = "0"
                kaynakserilotref = "0"
                serilotref = "0"

                cmd.Connection = con
                ' Reads the row inserted a moment ago. Because cmd carries the open transaction,
                ' this read sees the uncommitted row.
                cmd.CommandText = "SELECT * FROM " & sorgufirmalıdonemlı & "_SLTRANS WITH(NOLOCK) WHERE LOGICALREF='" & sltransref & "'"
                rs = cmd.ExecuteReader
                Do While rs.Read
                    kaynaktransref = rs("STTRANSREF")
                    kaynakserilotref = rs("LOGICALREF")
                    serilotref = rs("SLREF")
                    sonkullanmatarihi = rs("EXPDATE")
                    serilottipi = rs("SLTYPE")
                Loop
                rs.Close()

                ' The amounts match the outgoing side, but now the remaining amounts are filled
                ' in. For SLTYPE 1, amount 4 with factors 2 and 1 gives a remaining main-unit
                ' amount of 2 and a remaining line-unit amount of 4. For SLTYPE 2 both remaining
                ' amounts are 1.
                If serilottipi = "1" Then
                    kaynakmiktar = lotmiktarlar(i) / birimkatsayi1 * birimkatsayi2
                    anabirimmiktar = lotmiktarlar(i) / birimkatsayi1 * birimkatsayi2
                    serilotmiktar = lotmiktarlar(i)
                    kalanmiktar = lotmiktarlar(i) / birimkatsayi1 * birimkatsayi2
                    kalanbirimmiktar = lotmiktarlar(i)
                    serilotcevrim1 = itemss.Rows(satir)("MIKTAR")
                    serilotcevrim2 = CDbl(itemss.Rows(satir)("MIKTAR")) / birimkatsayi1 * birimkatsayi2
                ElseIf serilottipi = "2" Then
                    kaynakmiktar = 1
                    anabirimmiktar = 1
                    serilotmiktar = 1
                    kalanmiktar = 1
                    kalanbirimmiktar = 1
                    serilotcevrim1 = 1
                    serilotcevrim2 = 1
                End If

                ' The incoming lot row uses IOKOD 2 in girisambar and is tied to girissatirref.
                ' Its INTRANSREF and INSLTRANSREF come from the outgoing lot row that was just
                ' read back.
                serilotinsertsql = My.Resources.SLTRANS
                serilotinsertsql = Replace(serilotinsertsql, "<VERITABANI>", Sqldatabase)
                serilotinsertsql = Replace(serilotinsertsql, "<FIRMADONEM>", sorgufirmalıdonemlı)
                serilotinsertsql = Replace(serilotinsertsql, "<STFISREF>", stokfisref)
                serilotinsertsql = Replace(serilotinsertsql, "<STLINEREF>", girissatirref)
                serilotinsertsql = Replace(serilotinsertsql, "<INTRANSREF>", kaynaktransref)
                serilotinsertsql = Replace(serilotinsertsql, "<INSLTRANSREF>", kaynakserilotref)
                serilotinsertsql = Replace(serilotinsertsql, "<INSLAMOUNT>", rakamvn(kaynakmiktar))


                serilotinsertsql = Replace(serilotinsertsql, "<SIRANO>", kalem)
                serilotinsertsql = Replace(serilotinsertsql, "<STOKREF>", itemss.Rows(satir)("LOGICALREF"))
                serilotinsertsql = Replace(serilotinsertsql, "<TARIH>", Format(tarih.Day, "00") & "-" & Format(tarih.Month, "00") & "-" & tarih.Year)
                serilotinsertsql = Replace(serilotinsertsql, "<IOKOD>", "2")
                serilotinsertsql = Replace(serilotinsertsql, "<AMBARNO>", CInt(Split(girisambar, ",")(0)))
                serilotinsertsql = Replace(serilotinsertsql, "<FISTYPE>", "25")
                serilotinsertsql = Replace(serilotinsertsql, "<SLTYPE>", serilottipi)
                serilotinsertsql = Replace(serilotinsertsql, "<SLREF>", serilotref)
                serilotinsertsql = Replace(serilotinsertsql, "<MAINAMOUNT>", rakamvn(anabirimmiktar))
                serilotinsertsql = Replace(serilotinsertsql, "<BIRIMREF>", itemss.Rows(satir)("BIRIMREF"))
                serilotinsertsql = Replace(serilotinsertsql, "<MIKTAR>", rakamvn(serilotmiktar))
                serilotinsertsql = Replace(serilotinsertsql, "<REMAMOUNT>", rakamvn(kalanmiktar))
                serilotinsertsql = Replace(serilotinsertsql, "<REMLNUNITAMNT>", rakamvn(kalanbirimmiktar))
                serilotinsertsql = Replace(serilotinsertsql, "<UINFO1>", rakamvn(serilotcevrim1))
                serilotinsertsql = Replace(serilotinsertsql, "<UINFO2>", rakamvn(serilotcevrim2))
                serilotinsertsql = Replace(serilotinsertsql, "<SONKULTARIH>", Format(sonkullanmatarihi.Day, "00") & "-" & Format(sonkullanmatarihi.Month, "00") & "-" & sonkullanmatarihi.Year)
                serilotinsertsql = Replace(serilotinsertsql, "<OUTCOST>", "0")
                serilotinsertsql = Replace(serilotinsertsql, "<OUTCOSTCURR>", "0")
                serilotinsertsql = Replace(serilotinsertsql, "<OUTCOSTUFRS>", "0")
                serilotinsertsql = Replace(serilotinsertsql, "<OUTCOSTCURRUFRS>", "0")
                serilotinsertsql = Replace(serilotinsertsql, "<GUID>", Guid.NewGuid.ToString)

                cmd.Connection = con
                cmd.CommandText = serilotinsertsql
                sltransref = ""

                Try
                    rs = cmd.ExecuteReader
                    Do While rs.Read
                        sltransref = rs("SCOPE_ID_COLUMN")
                    Loop
                    rs.Close()
                Catch ex As Exception
                    rs.Close()
                    sonuc(0) = "error"
                    sonuc(1) = "13: " & Err.Description
                    cmd.Transaction.Rollback()
                    Return sonuc
                End Try

                ' Code 14 rolls back when the incoming lot insert returns no key.
                If sltransref = "" Then
                    sonuc(0) = "error"
                    sonuc(1) = "14: Serilot İşlenmedi"
                    cmd.Transaction.Rollback()
                    Return sonuc
                End If

                ' Resets the same four fields on the incoming lot row.
                sltransduzelt(sltransref)

            Next
        Next

        ' The commit happens only after every line and every lot has been inserted. Slot 2 carries
        ' the key that the slip insert returned.
        cmd.Transaction.Commit()
        sonuc(0) = "ok"
        sonuc(2) = stokfisref
        Return sonuc
    End Function

    ''' <summary>
    ''' Sets PRDORDREF, PRDORDSLPLNRESERVE, INPLNSLTRANSREF and NOTSHIPPED to '0' on one SLTRANS
    ''' row. Each UPDATE has its own Try with an empty Catch: an UPDATE that throws is ignored, the
    ''' others still run, and the caller is not told. The statements go through cmd, whose
    ''' Transaction is still set by LogoNormalFisisle, so they join that transaction.
    ''' </summary>
    Sub sltransduzelt(sltransref As String)
        Try
            cmd.Connection = con
            cmd.CommandText = "UPDATE " & sorgufirmalıdonemlı & "_SLTRANS SET PRDORDREF='0' WHERE LOGICALREF='" & sltransref & "'"
            cmd.ExecuteNonQuery()
        Catch ex As Exception

        End Try

        Try
            cmd.Connection = con
            cmd.CommandText = "UPDATE " & sorgufirmalıdonemlı & "_SLTRANS SET PRDORDSLPLNRESERVE='0' WHERE LOGICALREF='" & sltransref & "'"
            cmd.ExecuteNonQuery()
        Catch ex As Exception

        End Try

        Try
            cmd.Connection = con
            cmd.CommandText = "UPDATE " & sorgufirmalıdonemlı & "_SLTRANS SET INPLNSLTRANSREF='0' WHERE LOGICALREF='" & sltransref & "'"
            cmd.ExecuteNonQuery()
        Catch ex As Exception

        End Try

        Try
            cmd.Connection = con
            cmd.CommandText = "UPDATE " & sorgufirmalıdonemlı & "_SLTRANS SET NOTSHIPPED='0' WHERE LOGICALREF='" & sltransref & "'"
            cmd.ExecuteNonQuery()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Checks a DEPOTRANSFIS slip and its lot picks, then builds a MATERIAL_SLIPS XML document (one
    ''' SLIP with GROUP 3 and TYPE 25) into Logofisixml. Nothing is written to a database. It
    ''' returns "ok" on success and a message text otherwise, so callers compare the result with
    ''' "ok" exactly.
    ''' </summary>
    Function LogoObjectFisisle(id As String) As String
        Dim cikis As Integer = 0

        ' Unlike LogoNormalFisisle, this zero-quantity check covers every line of the slip,
        ' tracked or not.
        rcmd.Connection = rcon
        rcmd.CommandText = "SELECT ID, ISNULL(MIKTAR,'0') AS MIKTAR FROM DEPOTRANS WHERE FISREF='" & id & "'"
        rs = rcmd.ExecuteReader
        Do While rs.Read
            If CDbl(rs("MIKTAR")) <= 0 Then
                cikis = 1
            End If
        Loop
        rs.Close()
        If cikis = 1 Then
            Return "Miktarı sıfır olan satırlar var. İşlem Durduruldu."
        End If

        Dim seritoplam As Integer = 0
        Dim toplammiktar As Double = 0
        Dim satisseritoplam As Double = 0
        Dim satiridler As New List(Of String)
        Dim malzemerefler As New List(Of String)
        Dim logoserilotmiktar As Double = 0
        rcmd.Connection = rcon
        ' Collects only the tracked lines (TRACKTYPE 1 or 2): their total quantity, plus their IDs
        ' and item references in two parallel lists. seritoplam becomes 1 as soon as one such line
        ' exists. A slip with none keeps it at 0, which turns off every lot check below.
        rcmd.CommandText = "SELECT ID, ISNULL(MIKTAR,'0') AS MIKTAR,ITEMREF FROM DEPOTRANS WHERE TRACKTYPE IN(1,2) AND FISREF='" & id & "'"
        rs = rcmd.ExecuteReader
        Do While rs.Read
            toplammiktar += rs("MIKTAR")
            satiridler.Add(rs("ID"))
            malzemerefler.Add(rs("ITEMREF"))
            seritoplam = 1
        Loop
        rs.Close()

        ' Starts from today's date through a string round trip and is replaced by the header's
        ' TARIH when the header row is found.
        Dim fistarihi As DateTime = Now.ToShortDateString

        Dim cikisisyeri As String = ""
        Dim girisisyeri As String = ""
        Dim girisambar As String = ""
        Dim cikisambar As String = ""
        Dim teslimeden As String = ""
        Dim teslimalan As String = ""
        Dim fiscarikodu As String = ""
        Dim fiscariref As String = ""
        Dim aciklama As String = ""

        ' The header fields are assigned without ToString. A null (DBNull) in any of them makes
        ' the conversion to String throw, and nothing in this function catches it.
        rcmd.Connection = rcon
        rcmd.CommandText = "SELECT * FROM DEPOTRANSFIS WHERE ID='" & id & "'"
        rs = rcmd.ExecuteReader
        Do While rs.Read
            fistarihi = rs("TARIH")
            girisisyeri = rs("GISYERI")
            girisambar = rs("GAMBAR")
            cikisisyeri = rs("CISYERI")
            cikisambar = rs("CAMBAR")

            fiscarikodu = rs("CRKOD")
            fiscariref = rs("CARIREF")

            teslimeden = rs("TED")
            teslimalan = rs("TAL")
            aciklama = rs("ACK")
        Loop
        rs.Close()

        ' For each tracked line two totals grow, and both run across all lines. satisseritoplam
        ' adds the picked lot amounts from DEPOSERILOT (PLACE '1'). logoserilotmiktar adds the
        ' remaining lot amounts of that item found in SLTRANS.
        For serisatir = 0 To satiridler.Count - 1
            rcmd.Connection = rcon
            rcmd.CommandText = "SELECT ISNULL(SUM(MIKTAR),'0') AS MIKTAR FROM DEPOSERILOT WHERE PLACE='1' AND DTRANSREF='" & satiridler(serisatir) & "'"
            rs = rcmd.ExecuteReader
            Do While rs.Read
                ' ISNULL around the SUM makes a line with no picks add 0 instead of failing on a
                ' null.
                satisseritoplam += rs("MIKTAR")
            Loop
            rs.Close()
            'Logo Seri Loklarda Stoktan Çıkan Kalemler İçin Bu Kalemleri Dikkate Alıyor 
            '{Logoda Irsaliye Satır Bazında İşleniyordu Esasında Oda İşlenmesi Lazım}
            'Logo Kendi Yaptığın Satılan Kalemleri Stok Düşmüş Şekle Çevriyor
            cmd.Connection = con
            ' Sums REMAMOUNT over the item's SLTRANS rows that meet all of these conditions:
            ' SLTYPE 1 or 2, not cancelled, LPRODSTAT 0, STATUS 0, EXIMFCTYPE 0, 4 or 7, IOCODE 1
            ' or 2, INVENNO equal to the source warehouse number, and DATE_ up to today. ISNULL
            ' makes rows with no remainder add 0.
            cmd.CommandText = "SELECT ISNULL(TRANS.REMAMOUNT,0) AS KMIKTAR FROM " & sorgufirmalıdonemlı & "_SLTRANS TRANS With(NOLOCK) WHERE (TRANS.ITEMREF = '" & malzemerefler(serisatir) & "') " & _
                              "AND (TRANS.SLTYPE IN (1,2)) AND (TRANS.CANCELLED = 0) AND (TRANS.LPRODSTAT = 0) " & _
                              "AND (TRANS.INVENNO = '" & CInt(Split(cikisambar, ",")(0)) & "') " & _
                              "AND (TRANS.EXIMFCTYPE IN ( 0 , 4 , 7 )) AND (TRANS.STATUS = 0) " & _
                              "AND (TRANS.DATE_ <= '" & System.DateTime.Now.Date & "') AND (TRANS.IOCODE IN (1,2))"
            rs = cmd.ExecuteReader
            Do While rs.Read
                logoserilotmiktar += rs("KMIKTAR")
            Loop
            rs.Close()
        Next

        ' These guards run only when tracked lines exist. They stop the run if the picks exceed
        ' the remaining stock, if the picks differ from the tracked line total, or if either total
        ' is not positive. For example, tracked lines of 5 and 3 give 8, while picks of 5 and 2
        ' give 7, so the second guard stops the run even if stock covers it. The comparison is
        ' exact equality on Double sums.
        If seritoplam = 1 And satisseritoplam > logoserilotmiktar Then
            Return "Logo Seri/Lot Miktarlarında eksikler var. İşlem Durduruldu."
        End If

        If seritoplam = 1 And Not satisseritoplam = toplammiktar Then
            Return "Seri/Lot numaralarında eksikler var. İşlem Durduruldu."
        End If

        If seritoplam = 1 And satisseritoplam <= 0 Then
            Return "Seri/Lot numaralarında eksikler var. İşlem Durduruldu."
        End If
        If seritoplam = 1 And toplammiktar <= 0 Then
            Return "Seri/Lot numaralarında eksikler var. İşlem Durduruldu."
        End If

        ' The same item table as in LogoNormalFisisle, loaded from every DEPOTRANS line of the
        ' slip, including untracked ones.
        Dim itemss As New DataTable
        itemss.Columns.Add("LOGICALREF", System.Type.GetType("System.String")).DefaultValue = "0"
        itemss.Columns.Add("CODE", System.Type.GetType("System.String")).DefaultValue = ""
        itemss.Columns.Add("NAME", System.Type.GetType("System.String")).DefaultValue = ""
        itemss.Columns.Add("BIRIM", System.Type.GetType("System.String")).DefaultValue = ""
        itemss.Columns.Add("BIRIMREF", System.Type.GetType("System.String")).DefaultValue = ""
        itemss.Columns.Add("UNITSETREF", System.Type.GetType("System.String")).DefaultValue = "0"
        itemss.Columns.Add("TRACKTYPE", System.Type.GetType("System.String")).DefaultValue = "0"
        rcmd.Connection = rcon
        rcmd.CommandText = "Select " & _
                            "ITEM.ITEMREF AS LOGICALREF, " & _
                            "ITEM.CODE AS CODE, " & _
                            "ITEM.NAME AS NAME, " & _
                            "ITEM.BIRIM AS BIRIM, " & _
                            "ITEM.BIRIMREF AS BIRIMREF, " & _
                            "ISNULL(ITEM.BSETREF,'0') AS UNITSETREF, " & _
                            "ITEM.ID AS ID, " & _
                            "ISNULL(ITEM.MIKTAR,'1') AS MIKTAR, " & _
                            "ITEM.TRACKTYPE AS TRACKTYPE " & _
                       "FROM DEPOTRANS ITEM " & _
                       "WHERE ITEM.FISREF='" & id & "'"
        rs = rcmd.ExecuteReader
        itemss.Load(rs)
        rs.Close()

        If itemss.Rows.Count = 0 Then
            Return "Kayıt Bulunamadı"
        End If


        '==========================================
        Dim fisno As String = ""

        ' The number is built from "AT" and the last two digits of the year, then month, day,
        ' hour, minute and second at two digits each, then only the first digit of the
        ' milliseconds. That gives 15 characters, and 7 ms and 700 ms both add "7". Two calls in
        ' the same second whose milliseconds start with the same digit get the same number. The
        ' header's FISNO is not used here.
        fisno = "AT" & Mid(Now.Year, 3, 2) & Format(Now.Month, "00") & Format(Now.Day, "00") & Format(Now.Hour, "00") & Format(Now.Minute, "00") & Format(Now.Second, "00") & Mid(Now.Millisecond, 1, 1)

        ' The XML goes into a StringBuilder through a StringWriter. WriteStartDocument(True) marks
        ' the declaration standalone, and the output is indented by two spaces.
        Dim sw As New StringWriter(New StringBuilder())
        Dim writer As New XmlTextWriter(sw)
        writer.WriteStartDocument(True)
        writer.Formatting = Formatting.Indented
        writer.Indentation = 2

        writer.WriteStartElement("MATERIAL_SLIPS")
        ' Everything from here to the end of the document sits in one Try. Any exception,
        ' including a CInt failure on a warehouse value, returns the generic message and leaves
        ' Logofisixml as it was.
        Try

            writer.WriteStartElement("SLIP")
            writer.WriteAttributeString("DBOP", "INS")
            writer.WriteElementString("GROUP", "3")
            writer.WriteElementString("TYPE", "25")
            writer.WriteElementString("NUMBER", fisno)
            ' DATE uses the header date joined with dots, so day 5 of month 3 becomes "05.03."
            ' followed by the year. DATE_CREATED and the HOUR, MIN and SEC fields use the time of
            ' this run.
            writer.WriteElementString("DATE", Format(fistarihi.Day, "00") & "." & Format(fistarihi.Month, "00") & "." & fistarihi.Year)
            writer.WriteElementString("TIME", saathesaplama(Now))
            writer.WriteElementString("DOC_NUMBER", fisno)
            writer.WriteElementString("DOC_TRACK_NR", fisno)
            writer.WriteElementString("AUXIL_CODE", "")
            writer.WriteElementString("AUTH_CODE", "")
            writer.WriteElementString("ARP_CODE", fiscarikodu)
            ' SOURCE_WH and SOURCE_COST_GRP both take the number before the first comma of
            ' cikisambar. The DEST_ fields take it from girisambar in the same way, and the
            ' division numbers come from the two isyeri values.
            writer.WriteElementString("SOURCE_WH", CInt(Split(cikisambar, ",")(0)))
            writer.WriteElementString("SOURCE_COST_GRP", CInt(Split(cikisambar, ",")(0)))
            writer.WriteElementString("SOURCE_DIVISION_NR", CInt(Split(cikisisyeri, ",")(0)))
            writer.WriteElementString("DEST_WH", CInt(Split(girisambar, ",")(0)))
            writer.WriteElementString("DEST_COST_GRP", CInt(Split(girisambar, ",")(0)))
            writer.WriteElementString("DEST_DIVISION_NR", CInt(Split(girisisyeri, ",")(0)))
            writer.WriteElementString("FOOTNOTE1", Mid(aciklama, 1, 50))
            writer.WriteElementString("FOOTNOTE2", Mid(teslimeden, 1, 50))
            writer.WriteElementString("FOOTNOTE3", Mid(teslimalan, 1, 50))
            writer.WriteElementString("FOOTNOTE4", "")
            writer.WriteElementString("CREATED_BY", "1")
            writer.WriteElementString("DATE_CREATED", Format(Now.Day, "00") & "." & Format(Now.Month, "00") & "." & Now.Year)
            writer.WriteElementString("HOUR_CREATED", Format(Now.Hour, "00"))
            writer.WriteElementString("MIN_CREATED", Format(Now.Minute, "00"))
            writer.WriteElementString("SEC_CREATED", Format(Now.Second, "00"))
            writer.WriteElementString("CURRSEL_TOTALS", "1")
            writer.WriteElementString("RC_RATE", "0")

            Dim satirsirano As Integer = 0
            Dim seritrans As Integer = 0

            Dim serilotcevrim2 As Double = 0
            Dim serilotcevrim1 As Double = 0

            Dim birimkatsayi1 As Double = 1
            Dim birimkatsayi2 As Double = 1

            Dim anabirimmiktar As Double = 0
            Dim satirmiktar As Double = 0
            Dim birimcevrim1 As Double = 0
            Dim birimcevrim2 As Double = 0
            Dim kaynakmiktar As Double = 0
            Dim serilotmiktar As Double = 0

            Dim kaynaktransref As String = ""
            Dim kaynakserilotref As String = ""
            Dim serilottipi As String = ""
            Dim serilotref As String = ""
            Dim sonkullanmatarihi As DateTime = "21-12-" & Now.Year
            Dim logicalrefs As New List(Of String)
            Dim lotmiktarlar As New List(Of Double)

            writer.WriteStartElement("TRANSACTIONS")
            ' For each line: fetch the unit factors, compute the quantity by TRACKTYPE exactly as
            ' in LogoNormalFisisle, write one TRANSACTION, and add an SL_DETAILS block only when
            ' the line has lot picks.
            For satir = 0 To itemss.Rows.Count - 1
                birimkatsayi1 = 1
                birimkatsayi2 = 1

                cmd.Connection = con
                cmd.CommandText = "SELECT UNIT.LOGICALREF AS UNITLOGICALREF,UNIT.CODE AS UNITCODE,UNIT.NAME AS UNITNAME,UNIT.UNITSETREF AS UNITUNITSETREF,UNIT.LINENR AS UNITLINENR,ITMU.LOGICALREF AS ITMULOGICALREF,ISNULL(ITMU.CONVFACT1,UNIT.CONVFACT1) AS ITMUCONVFACT1,ISNULL(ITMU.CONVFACT2,UNIT.CONVFACT2) AS ITMUCONVFACT2 " & _
                          " FROM " & sorgufirmalı & "_UNITSETL UNIT WITH(NOLOCK) " & _
                          " LEFT OUTER JOIN " & sorgufirmalı & "_ITMUNITA ITMU WITH(NOLOCK) ON (UNIT.LOGICALREF  =  ITMU.UNITLINEREF AND ITMU.ITEMREF='" & itemss.Rows(satir)("LOGICALREF") & "')" & _
                          " WHERE UNIT.LOGICALREF='" & itemss.Rows(satir)("BIRIMREF") & "'"
                rs = cmd.ExecuteReader
                Do While rs.Read
                    birimkatsayi1 = rs("ITMUCONVFACT1")
                    birimkatsayi2 = rs("ITMUCONVFACT2")
                Loop
                rs.Close()

                '1:standart , 2:sabit , Miktar2 'den giriliyor 
                If itemss.Rows(satir)("TRACKTYPE") = "1" Then
                    satirmiktar = itemss.Rows(satir)("MIKTAR")
                    birimcevrim1 = itemss.Rows(satir)("MIKTAR")
                    birimcevrim2 = CDbl(itemss.Rows(satir)("MIKTAR")) / birimkatsayi1 * birimkatsayi2
                ElseIf itemss.Rows(satir)("TRACKTYPE") = "2" Then
                    satirmiktar = CDbl(itemss.Rows(satir)("MIKTAR")) * birimkatsayi1 / birimkatsayi2
                    birimcevrim1 = birimkatsayi1
                    birimcevrim2 = birimkatsayi2
                Else
                    satirmiktar = itemss.Rows(satir)("MIKTAR")
                    birimcevrim1 = birimkatsayi1
                    birimcevrim2 = birimkatsayi2
                End If
                satirsirano += 1

                ' The item is identified by its CODE and the unit by the BIRIM text, where the
                ' direct insert in LogoNormalFisisle uses references.
                writer.WriteStartElement("TRANSACTION")
                writer.WriteElementString("ITEM_CODE", itemss.Rows(satir)("CODE"))
                writer.WriteElementString("LINE_TYPE", "0")
                writer.WriteElementString("SOURCEINDEX", CInt(Split(cikisambar, ",")(0)))
                writer.WriteElementString("SOURCECOSTGRP", CInt(Split(cikisambar, ",")(0)))
                writer.WriteElementString("DESTINDEX", CInt(Split(girisambar, ",")(0)))
                writer.WriteElementString("DESTCOSTGRP", CInt(Split(girisambar, ",")(0)))
                writer.WriteElementString("LINE_NUMBER", satirsirano)
                writer.WriteElementString("QUANTITY", rakamvn(satirmiktar))
                writer.WriteElementString("RC_XRATE", "1")
                writer.WriteElementString("UNIT_CODE", itemss.Rows(satir)("BIRIM"))
                writer.WriteElementString("UNIT_CONV1", rakamvn(birimcevrim1))
                writer.WriteElementString("UNIT_CONV2", rakamvn(birimcevrim2))
                writer.WriteElementString("EDT_CURR", "1")


                '===========================================================================
                logicalrefs.Clear()
                lotmiktarlar.Clear()
                seritrans = 0
                rcmd.Connection = rcon
                rcmd.CommandText = "SELECT * FROM DEPOSERILOT WHERE PLACE='1' AND DTRANSREF='" & itemss.Rows(satir)("ID") & "'"
                rs = rcmd.ExecuteReader
                Do While rs.Read
                    logicalrefs.Add(rs("SLTRANSREF"))
                    lotmiktarlar.Add(rs("MIKTAR"))
                Loop
                rs.Close()
                ' SL_DETAILS is written only when at least one pick exists, so lines without picks
                ' carry no empty block.
                If logicalrefs.Count > 0 Then
                    writer.WriteStartElement("SL_DETAILS")
                    For seriloop = 0 To logicalrefs.Count - 1
                        ' As in LogoNormalFisisle, the references are reset to "0" for each pick.
                        ' serilottipi and sonkullanmatarihi carry over when no SLTRANS row is
                        ' found.
                        kaynaktransref = "0"
                        kaynakserilotref = "0"
                        serilotref = "0"

                        anabirimmiktar = 0
                        kaynakmiktar = 0
                        serilotmiktar = 0
                        serilotcevrim1 = 0
                        serilotcevrim2 = 0

                        seritrans += 1
                        cmd.Connection = con
                        cmd.CommandText = "SELECT * FROM " & sorgufirmalıdonemlı & "_SLTRANS WITH(NOLOCK) WHERE LOGICALREF='" & logicalrefs(seriloop) & "'"
                        rs = cmd.ExecuteReader
                        Do While rs.Read
                            kaynaktransref = rs("STTRANSREF")
                            kaynakserilotref = rs("LOGICALREF")
                            serilotref = rs("SLREF")
                            sonkullanmatarihi = rs("EXPDATE")
                            serilottipi = rs("SLTYPE")
                        Loop
                        rs.Close()

                        ' Gives the same amounts as the outgoing lot rows in LogoNormalFisisle.
                        ' For SLTYPE 1, amount 4 with factors 2 and 1 gives a source and main-unit
                        ' amount of 2 and a lot quantity of 4. For SLTYPE 2, every amount is 1.
                        If serilottipi = "1" Then
                            anabirimmiktar = lotmiktarlar(seriloop) / birimkatsayi1 * birimkatsayi2
                            kaynakmiktar = lotmiktarlar(seriloop) / birimkatsayi1 * birimkatsayi2
                            serilotmiktar = lotmiktarlar(seriloop)
                            serilotcevrim1 = itemss.Rows(satir)("MIKTAR")
                            serilotcevrim2 = CDbl(itemss.Rows(satir)("MIKTAR")) / birimkatsayi1 * birimkatsayi2
                        ElseIf serilottipi = "2" Then
                            anabirimmiktar = 1
                            kaynakmiktar = 1
                            serilotmiktar = 1
                            serilotcevrim1 = 1
                            serilotcevrim2 = 1
                        End If
                        Dim serilotkodu As String = ""
                        rcmd.Connection = rcon
                        ' Looks up the lot code by SLTRANSREF alone. If several PLACE '1' rows
                        ' share it, the last one read wins. If none exists, SL_CODE is written
                        ' empty.
                        rcmd.CommandText = "SELECT SERILOT FROM DEPOSERILOT WHERE PLACE='1' AND SLTRANSREF='" & logicalrefs(seriloop) & "'"
                        rs = rcmd.ExecuteReader
                        Do While rs.Read
                            serilotkodu = rs("SERILOT")
                        Loop
                        rs.Close()

                        ' Only the outgoing side (IOCODE 3, source warehouse) is described.
                        ' MU_QUANTITY repeats the converted source amount, and QUANTITY holds the
                        ' unconverted lot amount.
                        writer.WriteStartElement("SERIAL_LOT_TRN")
                        writer.WriteElementString("SOURCE_MT_REFERENCE", kaynaktransref)
                        writer.WriteElementString("SOURCE_SLT_REFERENCE", kaynakserilotref)
                        writer.WriteElementString("SOURCE_QUANTITY", rakamvn(kaynakmiktar))
                        writer.WriteElementString("IOCODE", "3")
                        writer.WriteElementString("SOURCE_WH", CInt(Split(cikisambar, ",")(0)))
                        writer.WriteElementString("SL_TYPE", serilottipi)
                        writer.WriteElementString("SL_CODE", serilotkodu)
                        writer.WriteElementString("MU_QUANTITY", rakamvn(kaynakmiktar))
                        writer.WriteElementString("UNIT_CODE", itemss.Rows(satir)("BIRIM"))
                        writer.WriteElementString("QUANTITY", rakamvn(serilotmiktar))
                        writer.WriteElementString("UNIT_CONV1", rakamvn(serilotcevrim1))
                        writer.WriteElementString("UNIT_CONV2", rakamvn(serilotcevrim2))
                        writer.WriteElementString("DATE_EXPIRED", Format(sonkullanmatarihi.Day, "00") & "." & Format(sonkullanmatarihi.Month, "00") & "." & sonkullanmatarihi.Year)
                        writer.WriteEndElement()
                    Next
                    writer.WriteEndElement()
                End If
                '===========================================================================

                writer.WriteEndElement()
            Next
            ' Closes TRANSACTIONS and then SLIP. WriteEndDocument closes the MATERIAL_SLIPS root,
            ' which is still open.
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndDocument()


        Catch ex As Exception
            ' Closes the shared reader in case the exception came while a read was in progress.
            rs.Close()
            Return "Object Yazılırken Hata Oluştu."
        End Try

        ' The field is assigned only after the document is complete, so no partial XML is ever
        ' published.
        Logofisixml = sw.ToString

        Return "ok"
    End Function

    ''' <summary>
    ''' Builds a SERIAL_LOT_RECORDS document with one ITEM_SERIAL_LOT element, marked DBOP INS, for
    ''' each DEPOSERILOT row with PLACE '2' that belongs to the KMKTRANS lines of the given FISREF.
    ''' It returns "ok", or "yok" with Logofisixml emptied when the slip has no lines.
    ''' </summary>
    Function LogoObjectserilotxml(id As String) As String
        Dim kmt As New List(Of String)
        rcmd.Connection = rcon
        rcmd.CommandText = "SELECT * FROM KMKTRANS WHERE FISREF='" & id & "'"
        rs = rcmd.ExecuteReader
        Do While rs.Read
            ' ID and CODE are packed into one string with "<>" between them and split apart again
            ' below. A CODE that itself contains "<>" would be cut at that point in ITEM_CODE.
            kmt.Add(rs("ID") & "<>" & rs("CODE"))
        Loop
        rs.Close()


        Dim sw As New StringWriter(New StringBuilder())
        Dim writer As New XmlTextWriter(sw)
        writer.WriteStartDocument(True)
        writer.Formatting = Formatting.Indented
        writer.Indentation = 2
        writer.WriteStartElement("SERIAL_LOT_RECORDS")
        ' One query runs per KMKTRANS line, and each matching row becomes its own element. TYPE
        ' takes TIP and CODE takes SERILOT as stored. A line without lot rows adds nothing.
        For satir = 0 To kmt.Count - 1
            rcmd.Connection = rcon
            rcmd.CommandText = "SELECT * FROM DEPOSERILOT WHERE PLACE='2' AND DTRANSREF='" & Split(kmt(satir), "<>")(0) & "'"
            rs = rcmd.ExecuteReader
            Do While rs.Read
                writer.WriteStartElement("ITEM_SERIAL_LOT")
                writer.WriteAttributeString("DBOP", "INS")
                writer.WriteElementString("ITEM_CODE", Split(kmt(satir), "<>")(1))
                writer.WriteElementString("TYPE", rs("TIP"))
                writer.WriteElementString("CODE", rs("SERILOT"))
                writer.WriteElementString("CREATED_BY", "1")
                writer.WriteElementString("DATE_CREATED", Format(Now.Day, "00") & "." & Format(Now.Month, "00") & "." & Now.Year)
                writer.WriteElementString("HOUR_CREATED", Format(Now.Hour, "00"))
                writer.WriteElementString("MIN_CREATED", Format(Now.Minute, "00"))
                writer.WriteElementString("SEC_CREATED", Format(Now.Second, "00"))
                writer.WriteEndElement()
            Loop
            rs.Close()
        Next
        writer.WriteEndElement()
        writer.WriteEndDocument()
        Logofisixml = sw.ToString
        ' The count is tested after the XML is built, so with no lines an empty root is produced
        ' and then thrown away.
        If kmt.Count = 0 Then
            Logofisixml = ""
            Return "yok"
        End If

        Return "ok"
    End Function

    ''' <summary>
    ''' Builds a PURCHASE_DISPATCHES XML document (one DISPATCH with TYPE 1) from a KMKFIS header
    ''' and its KMKTRANS lines. Lot details come from DEPOSERILOT rows with PLACE '2'. The XML is
    ''' stored in Logofisixml and also written to LogoirsaliyeXml.xml in the application's startup
    ''' folder. It returns "ok" or a message text; no database is written.
    ''' </summary>
    Function LogoObjectirsaliyeisle(id As String) As String
        Dim cikis As Integer = 0
        rcmd.Connection = rcon
        rcmd.CommandText = "SELECT ID, ISNULL(MIKTAR,'0') AS MIKTAR FROM KMKTRANS WHERE FISREF='" & id & "'"
        rs = rcmd.ExecuteReader
        Do While rs.Read
            If CDbl(rs("MIKTAR")) <= 0 Then
                cikis = 1
            End If
        Loop
        rs.Close()
        If cikis = 1 Then
            Return "Miktarı sıfır olan satırlar var. İşlem Durduruldu."
        End If

        Dim seritoplam As Integer = 0
        Dim toplammiktar As Double = 0
        Dim satisseritoplam As Double = 0
        Dim satiridler As New List(Of String)
        Dim malzemerefler As New List(Of String)
        rcmd.Connection = rcon
        ' As in LogoObjectFisisle, only tracked lines count toward the total, and seritoplam turns
        ' the lot checks on only when at least one tracked line exists.
        rcmd.CommandText = "SELECT ID, ISNULL(MIKTAR,'0') AS MIKTAR,ITEMREF FROM KMKTRANS WHERE TRACKTYPE IN(1,2) AND FISREF='" & id & "'"
        rs = rcmd.ExecuteReader
        Do While rs.Read
            toplammiktar += rs("MIKTAR")
            satiridler.Add(rs("ID"))
            malzemerefler.Add(rs("ITEMREF"))
            seritoplam = 1
        Loop
        rs.Close()

        Dim fistarihi As DateTime = Now.ToShortDateString

        Dim isyeri As String = ""
        Dim ambar As String = ""
        Dim fiscarikodu As String = ""
        Dim fiscariref As String = ""
        Dim aciklama As String = ""
        ' Here the number comes from the header's FISNO; no number is generated.
        Dim fisno As String = ""

        rcmd.Connection = rcon
        rcmd.CommandText = "SELECT * FROM KMKFIS WHERE ID='" & id & "'"
        rs = rcmd.ExecuteReader
        ' The header fields are assigned without ToString, so a null column throws a conversion
        ' error that this function does not catch.
        Do While rs.Read
            fistarihi = rs("TARIH")
            isyeri = rs("ISYERI")
            ambar = rs("AMBAR")

            fiscarikodu = rs("CARIKODU")
            fiscariref = rs("CARIREF")

            aciklama = rs("ACK")

            fisno = rs("FISNO")
        Loop
        rs.Close()

        ' Adds up the PLACE '2' picks of every tracked line. ISNULL around the SUM makes a line
        ' without picks add 0.
        For serisatir = 0 To satiridler.Count - 1
            rcmd.Connection = rcon
            rcmd.CommandText = "SELECT ISNULL(SUM(MIKTAR),'0') AS MIKTAR FROM DEPOSERILOT WHERE PLACE='2' AND DTRANSREF='" & satiridler(serisatir) & "'"
            rs = rcmd.ExecuteReader
            Do While rs.Read
                satisseritoplam += rs("MIKTAR")
            Loop
            rs.Close()
        Next



        ' The picks must equal the tracked line total exactly, and both must be positive. There is
        ' no stock check against SLTRANS here, unlike LogoObjectFisisle. For example, tracked
        ' quantities 4 and 6 need picks that add up to 10.
        If seritoplam = 1 And Not satisseritoplam = toplammiktar Then
            Return "Seri/Lot numaralarında eksikler var. İşlem Durduruldu."
        End If

        If seritoplam = 1 And satisseritoplam <= 0 Then
            Return "Seri/Lot numaralarında eksikler var. İşlem Durduruldu."
        End If
        If seritoplam = 1 And toplammiktar <= 0 Then
            Return "Seri/Lot numaralarında eksikler var. İşlem Durduruldu."
        End If

        ' MIKTAR, FIYAT and KDV are declared as String columns as well, so those loaded values
        ' arrive as text. The CDbl calls below turn MIKTAR back into a number.
        Dim itemss As New DataTable
        itemss.Columns.Add("LOGICALREF", System.Type.GetType("System.String")).DefaultValue = "0"
        itemss.Columns.Add("CODE", System.Type.GetType("System.String")).DefaultValue = ""
        itemss.Columns.Add("NAME", System.Type.GetType("System.String")).DefaultValue = ""
        itemss.Columns.Add("BIRIM", System.Type.GetType("System.String")).DefaultValue = ""
        itemss.Columns.Add("BIRIMREF", System.Type.GetType("System.String")).DefaultValue = ""
        itemss.Columns.Add("UNITSETREF", System.Type.GetType("System.String")).DefaultValue = "0"
        itemss.Columns.Add("MIKTAR", System.Type.GetType("System.String")).DefaultValue = "0"
        itemss.Columns.Add("FIYAT", System.Type.GetType("System.String")).DefaultValue = "0"
        itemss.Columns.Add("KDV", System.Type.GetType("System.String")).DefaultValue = "0"
        itemss.Columns.Add("TRACKTYPE", System.Type.GetType("System.String")).DefaultValue = "0"
        rcmd.Connection = rcon
        rcmd.CommandText = "Select " & _
                            "ITEM.ITEMREF AS LOGICALREF, " & _
                            "ITEM.CODE AS CODE, " & _
                            "ITEM.NAME AS NAME, " & _
                            "ITEM.BIRIM AS BIRIM, " & _
                            "ITEM.BIRIMREF AS BIRIMREF, " & _
                            "ISNULL(ITEM.BSETREF,'0') AS UNITSETREF, " & _
                            "ITEM.ID AS ID, " & _
                            "ISNULL(ITEM.MIKTAR,'1') AS MIKTAR, " & _
                            "ISNULL(ITEM.FIYAT,'0') AS FIYAT, " & _
                            "ISNULL(ITEM.KDV,'0') AS KDV, " & _
                            "ITEM.TRACKTYPE AS TRACKTYPE " & _
                       "FROM KMKTRANS ITEM " & _
                       "WHERE ITEM.FISREF='" & id & "'"
        rs = rcmd.ExecuteReader
        itemss.Load(rs)
        rs.Close()

        If itemss.Rows.Count = 0 Then
            Return "Kayıt Bulunamadı"
        End If

        '==========================================

        Dim sw As New StringWriter(New StringBuilder())
        Dim writer As New XmlTextWriter(sw)
        writer.WriteStartDocument(True)
        writer.Formatting = Formatting.Indented
        writer.Indentation = 2
        writer.WriteStartElement("PURCHASE_DISPATCHES")
        Try
            writer.WriteStartElement("DISPATCH")
            writer.WriteAttributeString("DBOP", "INS")
            writer.WriteElementString("TYPE", "1")
            writer.WriteElementString("NUMBER", fisno)
            writer.WriteElementString("DATE", Format(fistarihi.Day, "00") & "." & Format(fistarihi.Month, "00") & "." & fistarihi.Year)
            writer.WriteElementString("TIME", saathesaplama(Now))
            writer.WriteElementString("DOC_NUMBER", fisno)
            writer.WriteElementString("DOC_TRACK_NR", fisno)
            writer.WriteElementString("AUXIL_CODE", "")
            writer.WriteElementString("AUTH_CODE", "")
            writer.WriteElementString("ARP_CODE", fiscarikodu)
            writer.WriteElementString("SOURCE_WH", CInt(Split(ambar, ",")(0)))
            writer.WriteElementString("SOURCE_COST_GRP", CInt(Split(ambar, ",")(0)))
            writer.WriteElementString("DIVISION", CInt(Split(isyeri, ",")(0)))

            writer.WriteElementString("NOTES1", Mid(aciklama, 1, 50))
            writer.WriteElementString("CREATED_BY", "1")
            writer.WriteElementString("DATE_CREATED", Format(Now.Day, "00") & "." & Format(Now.Month, "00") & "." & Now.Year)
            writer.WriteElementString("HOUR_CREATED", Format(Now.Hour, "00"))
            writer.WriteElementString("MIN_CREATED", Format(Now.Minute, "00"))
            writer.WriteElementString("SEC_CREATED", Format(Now.Second, "00"))
            writer.WriteElementString("CURRSEL_TOTALS", "1")

            Dim satirsirano As Integer = 0
            Dim seritrans As Integer = 0

            Dim birimkatsayi1 As Double = 1
            Dim birimkatsayi2 As Double = 1

            Dim satirmiktar As Double = 0
            Dim birimcevrim1 As Double = 0
            Dim birimcevrim2 As Double = 0


            Dim sonkullanmatarihi As DateTime = "21-12-" & Now.Year
            Dim logicalrefs As New List(Of String)

            writer.WriteStartElement("TRANSACTIONS")
            For satir = 0 To itemss.Rows.Count - 1
                birimkatsayi1 = 1
                birimkatsayi2 = 1

                cmd.Connection = con
                ' The same unit lookup as in the other two functions, again falling back to
                ' factors of 1 when no row is found.
                cmd.CommandText = "SELECT UNIT.LOGICALREF AS UNITLOGICALREF,UNIT.CODE AS UNITCODE,UNIT.NAME AS UNITNAME,UNIT.UNITSETREF AS UNITUNITSETREF,UNIT.LINENR AS UNITLINENR,ITMU.LOGICALREF AS ITMULOGICALREF,ISNULL(ITMU.CONVFACT1,UNIT.CONVFACT1) AS ITMUCONVFACT1,ISNULL(ITMU.CONVFACT2,UNIT.CONVFACT2) AS ITMUCONVFACT2 " & _
                    " FROM " & sorgufirmalı & "_UNITSETL UNIT WITH(NOLOCK) " & _
                    " LEFT OUTER JOIN " & sorgufirmalı & "_ITMUNITA ITMU WITH(NOLOCK) ON (UNIT.LOGICALREF  =  ITMU.UNITLINEREF AND ITMU.ITEMREF='" & itemss.Rows(satir)("LOGICALREF") & "')" & _
                    " WHERE UNIT.LOGICALREF='" & itemss.Rows(satir)("BIRIMREF") & "'"
                rs = cmd.ExecuteReader
                Do While rs.Read
                    birimkatsayi1 = rs("ITMUCONVFACT1")
                    birimkatsayi2 = rs("ITMUCONVFACT2")
                Loop
                rs.Close()

                '1:standart , 2:sabit , Miktar2 'den giriliyor 
                If itemss.Rows(satir)("TRACKTYPE") = "1" Then
                    satirmiktar = itemss.Rows(satir)("MIKTAR")
                    birimcevrim1 = itemss.Rows(satir)("MIKTAR")
                    birimcevrim2 = CDbl(itemss.Rows(satir)("MIKTAR")) / birimkatsayi1 * birimkatsayi2
                ElseIf itemss.Rows(satir)("TRACKTYPE") = "2" Then
                    satirmiktar = CDbl(itemss.Rows(satir)("MIKTAR")) * birimkatsayi1 / birimkatsayi2
                    birimcevrim1 = birimkatsayi1
                    birimcevrim2 = birimkatsayi2
                Else
                    satirmiktar = itemss.Rows(satir)("MIKTAR")
                    birimcevrim1 = birimkatsayi1
                    birimcevrim2 = birimkatsayi2
                End If
                satirsirano += 1

                ' Each TRANSACTION carries the line's FIYAT as PRICE and KDV as VAT_RATE. The item
                ' is named by CODE in MASTER_CODE, and both source fields take the number before
                ' the first comma of the header's AMBAR.
                writer.WriteStartElement("TRANSACTION")
                writer.WriteElementString("TYPE", "0")
                writer.WriteElementString("MASTER_CODE", itemss.Rows(satir)("CODE"))
                writer.WriteElementString("SOURCEINDEX", CInt(Split(ambar, ",")(0)))
                writer.WriteElementString("SOURCECOSTGRP", CInt(Split(ambar, ",")(0)))
                writer.WriteElementString("QUANTITY", rakamvn(satirmiktar))
                writer.WriteElementString("PRICE", rakamvn(itemss.Rows(satir)("FIYAT")))
                writer.WriteElementString("UNIT_CODE", itemss.Rows(satir)("BIRIM"))
                writer.WriteElementString("UNIT_CONV1", rakamvn(birimcevrim1))
                writer.WriteElementString("UNIT_CONV2", rakamvn(birimcevrim2))
                writer.WriteElementString("VAT_RATE", itemss.Rows(satir)("KDV"))


                seritrans += 1
                ' SL_DETAILS is always opened here, so untracked lines get an empty SL_DETAILS
                ' element, unlike in LogoObjectFisisle.
                writer.WriteStartElement("SL_DETAILS")
                '===========================================================================
                logicalrefs.Clear()
                seritrans = 0
                rcmd.Connection = rcon
                rcmd.CommandText = "SELECT * FROM DEPOSERILOT WHERE PLACE='2' AND DTRANSREF='" & itemss.Rows(satir)("ID") & "'"
                rs = rcmd.ExecuteReader
                ' Each lot row is written while it is read. The source references are fixed to "0"
                ' and IOCODE to 1, and the three quantity fields all take the stored MIKTAR
                ' without any factor conversion. UNIT_CONV1/2 repeat the line's conversion values.
                ' A null EXPDATE would throw when assigned to the DateTime.
                Do While rs.Read
                    sonkullanmatarihi = rs("EXPDATE")
                    writer.WriteStartElement("SERIAL_LOT_TRN")
                    writer.WriteElementString("SOURCE_MT_REFERENCE", "0")
                    writer.WriteElementString("SOURCE_SLT_REFERENCE", "0")
                    writer.WriteElementString("SOURCE_QUANTITY", rakamvn(rs("MIKTAR")))
                    writer.WriteElementString("IOCODE", "1")
                    writer.WriteElementString("SOURCE_WH", CInt(Split(ambar, ",")(0)))
                    writer.WriteElementString("SL_TYPE", rs("TIP"))
                    writer.WriteElementString("SL_CODE", rs("SERILOT"))
                    writer.WriteElementString("MU_QUANTITY", rakamvn(rs("MIKTAR")))
                    writer.WriteElementString("UNIT_CODE", itemss.Rows(satir)("BIRIM"))
                    writer.WriteElementString("QUANTITY", rakamvn(rs("MIKTAR")))
                    writer.WriteElementString("UNIT_CONV1", rakamvn(birimcevrim1))
                    writer.WriteElementString("UNIT_CONV2", rakamvn(birimcevrim2))
                    writer.WriteElementString("DATE_EXPIRED", Format(sonkullanmatarihi.Day, "00") & "." & Format(sonkullanmatarihi.Month, "00") & "." & sonkullanmatarihi.Year)
                    writer.WriteEndElement()
                Loop
                rs.Close()


                '===========================================================================
                writer.WriteEndElement()
                ' SL_DETAILS was closed just above, so this call closes TRANSACTION.
                writer.WriteEndElement()
            Next
            ' Closes TRANSACTIONS and then DISPATCH. WriteEndDocument closes the
            ' PURCHASE_DISPATCHES root.
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndDocument()

        Catch ex As Exception
            ' Returns before the file is written or Logofisixml is set, so both keep their
            ' previous contents.
            rs.Close()
            Return "Object Yazılırken Hata Oluştu."
        End Try

        Logofisixml = sw.ToString
        ' The file is overwritten on every successful call. If the write throws, the exception
        ' leaves the function after Logofisixml has already been replaced.
        File.WriteAllText(Application.StartupPath & "\LogoirsaliyeXml.xml", Logofisixml)


        Return "ok"
    End Function

End Module
