Imports AngelORM
Imports System.Xml
Imports System.Xml.Serialization
Imports System.IO
Imports System.Text

Module LogoFisiModul
    Public Logofisixml As String = ""

    Function LogoNormalFisisle(id As String) As String()
        Dim sonuc(2) As String
        Dim tarih As DateTime = Now
        Dim cikisambar As String = ""
        Dim kalem As Integer = 0
        'Çıkış Kalemi Sıfır Miktarlı Geçilemez 
        Dim miksifirsatirvar As Integer = 0
        rcmd.Connection = rcon
        rcmd.CommandText = "SELECT ID, ISNULL(MIKTAR,'0') AS MIKTAR FROM DEPOTRANS WHERE TRACKTYPE IN(1,2) AND FISREF='" & id & "'"
        rs = rcmd.ExecuteReader
        Do While rs.Read
            If CDbl(rs("MIKTAR")) <= 0 Then
                miksifirsatirvar = 1
            End If
        Loop
        rs.Close()
        If miksifirsatirvar = 1 Then
            sonuc(0) = "error"
            sonuc(1) = "1: Miktarı sıfır olan satırlar var. İşlem Durduruldu."
            Return sonuc
        End If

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
        Dim itemss As New DataTable
        itemss.Columns.Add("LOGICALREF", System.Type.GetType("System.String")).DefaultValue = "0"
        itemss.Columns.Add("CODE", System.Type.GetType("System.String")).DefaultValue = ""
        itemss.Columns.Add("NAME", System.Type.GetType("System.String")).DefaultValue = ""
        itemss.Columns.Add("BIRIM", System.Type.GetType("System.String")).DefaultValue = ""
        itemss.Columns.Add("BIRIMREF", System.Type.GetType("System.String")).DefaultValue = ""
        itemss.Columns.Add("UNITSETREF", System.Type.GetType("System.String")).DefaultValue = "0"
        itemss.Columns.Add("TRACKTYPE", System.Type.GetType("System.String")).DefaultValue = "0"
        rcmd.Connection = rcon
        rcmd.CommandText = "Select ITEM.ITEMREF As LOGICALREF, ITEM.CODE As CODE, ITEM.NAME As NAME, ITEM.BIRIM As BIRIM, ITEM.BIRIMREF As BIRIMREF, ISNULL(ITEM.BSETREF,'0') AS UNITSETREF, ITEM.ID AS ID, ISNULL(ITEM.MIKTAR,'1') AS MIKTAR, ITEM.TRACKTYPE AS TRACKTYPE FROM DEPOTRANS ITEM WHERE ITEM.FISREF='" & id & "'"
        rs = rcmd.ExecuteReader
        itemss.Load(rs)
        rs.Close()
        Dim sevkno As String = ""
        Dim ssnytt As String = ""
        Dim smtlbb As String = ""
        Dim sgsynrr As String = ""
        Dim sglmtll As String = ""
        Dim scklms As String = ""
        Dim srcnm As String = ""
        Dim scrknm As String = ""
        Dim std_acklm As String = ""
        Dim std_crkln As String = ""
        Dim st_trh As Date
        Dim st_k1 As String = ""
        Dim st_k2 As String = ""
        Dim st_onay As String = ""

        Try
            rcmd.Connection = rcon
            rcmd.CommandText = "Select * FROM DEPOTRANSFIS WHERE ID='" & id & "'"
            rs = rcmd.ExecuteReader
            Do While rs.Read
                sevkno = rs("FISNO").ToString
                ssnytt = rs("CISYERI").ToString
                cikisambar = rs("CAMBAR").ToString
                sgsynrr = rs("GISYERI").ToString
                sglmtll = rs("GAMBAR").ToString

                scrknm = rs("CARIREF").ToString
                srcnm = rs("CRKOD").ToString
                scklms = rs("CRKOD").ToString & "-" & rs("CARI").ToString

                std_acklm = rs("TED").ToString
                std_crkln = rs("TAL").ToString

                smtlbb = rs("ACK").ToString
                st_trh = rs("TARIH").ToString
                st_onay = rs("ONAY").ToString
            Loop
            rs.Close()
        Catch ex As Exception
            sonuc(0) = "error"
            sonuc(1) = "3: " & Err.Description
            Return sonuc
        End Try

        If itemss.Rows.Count = 0 Then
            sonuc(0) = "error"
            sonuc(1) = "4: İşlenecek Fiş Bulunamadı"
            Return sonuc
        End If

        Dim qqqsipissqqq As String
        Dim stinserttyeec As String
        Dim spfisno As String = ""

        Dim htkkPspr111 As String = "1"
        Try
            htkkPspr111 = Split(std_acklm, "-")(0)
        Catch ex As Exception
            htkkPspr111 = "1"
        End Try



        stinserttyeec = My.Resources.AMBARFIS.ToString
        stinserttyeec = Replace(stinserttyeec, "<VERITABANI>", Sqldatabase)
        stinserttyeec = Replace(stinserttyeec, "<sorgufirmalıdonemlı>", sorgufirmalıdonemlı)

        stinserttyeec = Replace(stinserttyeec, "<FISNO>", sevkno)
        stinserttyeec = Replace(stinserttyeec, "<TARIH>", Format(tarih.Day, "00") & "-" & Format(tarih.Month, "00") & "-" & tarih.Year)
        stinserttyeec = Replace(stinserttyeec, "<SAAT>", saathesaplama(Now))
        stinserttyeec = Replace(stinserttyeec, "<BELGENO>", sevkno)
        stinserttyeec = Replace(stinserttyeec, "<OZELKOD>", "")
        stinserttyeec = Replace(stinserttyeec, "<DOKIZNO>", sevkno)
        stinserttyeec = Replace(stinserttyeec, "<CIKISAMBARNO>", CInt(Split(cikisambar, ",")(0)))
        stinserttyeec = Replace(stinserttyeec, "<CIKISISYERI>", CInt(Split(ssnytt, ",")(0)))
        stinserttyeec = Replace(stinserttyeec, "<CIKISFABRIKANO>", "0")
        stinserttyeec = Replace(stinserttyeec, "<GIRISAMBARNO>", CInt(Split(sglmtll, ",")(0)))
        stinserttyeec = Replace(stinserttyeec, "<GIRISISYERI>", CInt(Split(sgsynrr, ",")(0)))
        stinserttyeec = Replace(stinserttyeec, "<GIRISFABRIKA>", "0")

        stinserttyeec = Replace(stinserttyeec, "<KULLANICI>", "1")

        stinserttyeec = Replace(stinserttyeec, "<ACIKLAMA1>", sqltirnak(Mid(smtlbb, 1, 50)))

        stinserttyeec = Replace(stinserttyeec, "<ACIKLAMA2>", sqltirnak(Mid(std_acklm, 1, 50)))
        stinserttyeec = Replace(stinserttyeec, "<ACIKLAMA3>", sqltirnak(Mid(std_crkln, 1, 50)))
        stinserttyeec = Replace(stinserttyeec, "<ACIKLAMA4>", "")
        stinserttyeec = Replace(stinserttyeec, "<CARIREF>", sqltirnak(scrknm))
        stinserttyeec = Replace(stinserttyeec, "<SATELREF>", "0")
        stinserttyeec = Replace(stinserttyeec, "<GENEXCTYP>", "3")
        stinserttyeec = Replace(stinserttyeec, "<LINEEXCTYP>", "0")
        stinserttyeec = Replace(stinserttyeec, "<GUID>", Guid.NewGuid.ToString)

        cmd.Connection = con
        cmd.CommandText = stinserttyeec
        cmd.Transaction = con.BeginTransaction
        Try
            rs = cmd.ExecuteReader
            Do While rs.Read
                spfisno = rs("SCOPE_ID_COLUMN")
            Loop
            rs.Close()
        Catch ex As Exception
            rs.Close()
            sonuc(0) = "error"
            sonuc(1) = "5: " & Err.Description
            cmd.Transaction.Rollback()
            Return sonuc
        End Try


        If spfisno = "" Then
            sonuc(0) = "error"
            sonuc(1) = "6: Fiş İşlenmedi"
            cmd.Transaction.Rollback()
            Return sonuc
        End If

        Dim lincountt As Integer = 0
        Dim linetyeec As String = ""

        Dim stlmiktmo As Double = 1
        Dim stlmikt2n As Double = 1
        Dim stlmikt1n As Double = 1

        Dim spmiktar As Double = 0
        Dim uinfoc1 As Double = 0

        Dim smtlminsert1 As Double = 0
        Dim smtlminsert2 As Double = 0
        Dim smtlminsert3 As Double = 0
        Dim smtlminsert4 As Double = 0
        Dim smtlminsert5 As Double = 0
        Dim smtlminsert6 As Double = 0
        Dim smtlminsert7 As Double = 0

        Dim slspyeert As String = ""
        Dim in_sismr As String = ""
        Dim in_sltyprf As String = ""
        Dim in_refin As String = ""
        Dim in_sontt As Date = "21-12-" & Now.Year
        Dim outtransstyprd As String = ""

        Dim kmcksadedlprdodr As New List(Of String)
        Dim lotmiktarlar As New List(Of Double)

        For itmsktrn = 0 To itemss.Rows.Count - 1
            stlmiktmo = 1
            stlmikt2n = 1
            '=========================================================================
            cmd.Connection = con
            cmd.CommandText = "SELECT UNIT.LOGICALREF AS UNITLOGICALREF,UNIT.CODE AS UNITCODE,UNIT.NAME AS UNITNAME,UNIT.UNITSETREF AS UNITUNITSETREF,UNIT.LINENR AS UNITLINENR,ITMU.LOGICALREF AS ITMULOGICALREF,ISNULL(ITMU.CONVFACT1,UNIT.CONVFACT1) AS ITMUCONVFACT1,ISNULL(ITMU.CONVFACT2,UNIT.CONVFACT2) AS ITMUCONVFACT2 " & _
                              " FROM " & sorgufirmalı & "_UNITSETL UNIT WITH(NOLOCK) " & _
                              " LEFT OUTER JOIN " & sorgufirmalı & "_ITMUNITA ITMU WITH(NOLOCK) ON (UNIT.LOGICALREF  =  ITMU.UNITLINEREF AND ITMU.ITEMREF='" & itemss.Rows(itmsktrn)("LOGICALREF") & "')" & _
                              " WHERE UNIT.LOGICALREF='" & itemss.Rows(itmsktrn)("BIRIMREF") & "'"
            rs = cmd.ExecuteReader
            Do While rs.Read
                stlmiktmo = rs("ITMUCONVFACT1")
                stlmikt2n = rs("ITMUCONVFACT2")
            Loop
            rs.Close()


            '1:standart , 2:sabit , Miktar2 'den giriliyor 
            If itemss.Rows(itmsktrn)("TRACKTYPE") = "1" Then
                stlmikt1n = itemss.Rows(itmsktrn)("MIKTAR")
                spmiktar = itemss.Rows(itmsktrn)("MIKTAR")
                uinfoc1 = CDbl(itemss.Rows(itmsktrn)("MIKTAR")) / stlmiktmo * stlmikt2n
            ElseIf itemss.Rows(itmsktrn)("TRACKTYPE") = "2" Then
                stlmikt1n = (CDbl(itemss.Rows(itmsktrn)("MIKTAR")) * stlmiktmo / stlmikt2n)
                spmiktar = stlmiktmo
                uinfoc1 = stlmikt2n
            Else
                stlmikt1n = itemss.Rows(itmsktrn)("MIKTAR")
                spmiktar = stlmiktmo
                uinfoc1 = stlmikt2n
            End If

            lincountt += 1
            linetyeec = My.Resources.AMBARLINE.ToString
            linetyeec = Replace(linetyeec, "<VERITABANI>", Sqldatabase)
            linetyeec = Replace(linetyeec, "<sorgufirmalıdonemlı>", sorgufirmalıdonemlı)
            linetyeec = Replace(linetyeec, "<STOKREF>", itemss.Rows(itmsktrn)("LOGICALREF"))
            linetyeec = Replace(linetyeec, "<TARIH>", Format(tarih.Day, "00") & "-" & Format(tarih.Month, "00") & "-" & tarih.Year)
            linetyeec = Replace(linetyeec, "<SAAT>", saathesaplama(Now))
            linetyeec = Replace(linetyeec, "<IOCODE>", "3")
            linetyeec = Replace(linetyeec, "<CIKISAMBAR>", CInt(Split(cikisambar, ",")(0)))
            linetyeec = Replace(linetyeec, "<GIRISAMBAR>", CInt(Split(sglmtll, ",")(0)))
            linetyeec = Replace(linetyeec, "<CIKISFABRIKANO>", "0")
            linetyeec = Replace(linetyeec, "<STOKFISREF>", spfisno)
            linetyeec = Replace(linetyeec, "<MIKTAR>", rakamvn(stlmikt1n))
            linetyeec = Replace(linetyeec, "<BIRIMREF>", itemss.Rows(itmsktrn)("BIRIMREF"))
            linetyeec = Replace(linetyeec, "<BIRIMSETREF>", itemss.Rows(itmsktrn)("UNITSETREF"))
            linetyeec = Replace(linetyeec, "<UINFO1>", rakamvn(spmiktar))
            linetyeec = Replace(linetyeec, "<UINFO2>", rakamvn(uinfoc1))
            linetyeec = Replace(linetyeec, "<CARIREF>", sqltirnak(scrknm))
            linetyeec = Replace(linetyeec, "<AY>", tarih.Month)
            linetyeec = Replace(linetyeec, "<YIL>", tarih.Year)
            linetyeec = Replace(linetyeec, "<SIRANO>", lincountt)
            linetyeec = Replace(linetyeec, "<GUID>", Guid.NewGuid.ToString)


            cmd.Connection = con
            cmd.CommandText = linetyeec
            st_k1 = ""

            Try
                rs = cmd.ExecuteReader
                Do While rs.Read
                    st_k1 = rs("SCOPE_ID_COLUMN")
                Loop
                rs.Close()
            Catch ex As Exception
                rs.Close()
                sonuc(0) = "error"
                sonuc(1) = "7: " & Err.Description
                cmd.Transaction.Rollback()
                Return sonuc
            End Try

            If st_k1 = "" Then
                sonuc(0) = "error"
                sonuc(1) = "8: Fiş İşlenmedi"
                cmd.Transaction.Rollback()
                Return sonuc
            End If

            linetyeec = My.Resources.AMBARLINE.ToString
            linetyeec = Replace(linetyeec, "<VERITABANI>", Sqldatabase)
            linetyeec = Replace(linetyeec, "<sorgufirmalıdonemlı>", sorgufirmalıdonemlı)
            linetyeec = Replace(linetyeec, "<STOKREF>", itemss.Rows(itmsktrn)("LOGICALREF"))
            linetyeec = Replace(linetyeec, "<TARIH>", Format(tarih.Day, "00") & "-" & Format(tarih.Month, "00") & "-" & tarih.Year)
            linetyeec = Replace(linetyeec, "<SAAT>", saathesaplama(Now))
            linetyeec = Replace(linetyeec, "<IOCODE>", "2")
            linetyeec = Replace(linetyeec, "<CIKISAMBAR>", CInt(Split(sglmtll, ",")(0)))
            linetyeec = Replace(linetyeec, "<GIRISAMBAR>", CInt(Split(cikisambar, ",")(0)))
            linetyeec = Replace(linetyeec, "<CIKISFABRIKANO>", "0")
            linetyeec = Replace(linetyeec, "<STOKFISREF>", spfisno)
            linetyeec = Replace(linetyeec, "<MIKTAR>", rakamvn(stlmikt1n))
            linetyeec = Replace(linetyeec, "<BIRIMREF>", itemss.Rows(itmsktrn)("BIRIMREF"))
            linetyeec = Replace(linetyeec, "<BIRIMSETREF>", itemss.Rows(itmsktrn)("UNITSETREF"))
            linetyeec = Replace(linetyeec, "<UINFO1>", rakamvn(spmiktar))
            linetyeec = Replace(linetyeec, "<UINFO2>", rakamvn(uinfoc1))
            linetyeec = Replace(linetyeec, "<CARIREF>", sqltirnak(scrknm))
            linetyeec = Replace(linetyeec, "<AY>", tarih.Month)
            linetyeec = Replace(linetyeec, "<YIL>", tarih.Year)
            linetyeec = Replace(linetyeec, "<SIRANO>", lincountt)
            linetyeec = Replace(linetyeec, "<GUID>", Guid.NewGuid.ToString)


            cmd.Connection = con
            cmd.CommandText = linetyeec
            st_k2 = ""

            Try
                rs = cmd.ExecuteReader
                Do While rs.Read
                    st_k2 = rs("SCOPE_ID_COLUMN")
                Loop
                rs.Close()
            Catch ex As Exception
                rs.Close()
                sonuc(0) = "error"
                sonuc(1) = "9: " & Err.Description
                cmd.Transaction.Rollback()
                Return sonuc
            End Try

            If st_k2 = "" Then
                sonuc(0) = "error"
                sonuc(1) = "10: Fiş İşlenmedi"
                cmd.Transaction.Rollback()
                Return sonuc
            End If

            '=========================================================================

            kmcksadedlprdodr.Clear()
            lotmiktarlar.Clear()
            kalem = 0
            rcmd.Connection = rcon
            rcmd.CommandText = "SELECT * FROM DEPOSERILOT WHERE PLACE='1' AND DTRANSREF='" & itemss.Rows(itmsktrn)("ID") & "'"
            rs = rcmd.ExecuteReader
            Do While rs.Read
                kmcksadedlprdodr.Add(rs("SLTRANSREF"))
                lotmiktarlar.Add(rs("MIKTAR"))
            Loop
            rs.Close()

            For i = 0 To kmcksadedlprdodr.Count - 1

                slspyeert = "0"
                in_sismr = "0"
                in_refin = "0"

                smtlminsert1 = 0
                smtlminsert2 = 0
                smtlminsert3 = 0
                smtlminsert4 = 0
                smtlminsert5 = 0
                smtlminsert6 = 0
                smtlminsert7 = 0
                kalem = kalem + 1

                cmd.Connection = con
                cmd.CommandText = "SELECT * FROM " & sorgufirmalıdonemlı & "_SLTRANS WITH(NOLOCK) WHERE LOGICALREF='" & kmcksadedlprdodr(i).ToString & "'"
                rs = cmd.ExecuteReader
                Do While rs.Read

                    slspyeert = rs("STTRANSREF")
                    in_sismr = rs("LOGICALREF")
                    in_refin = rs("SLREF")
                    in_sontt = rs("EXPDATE")
                    in_sltyprf = rs("SLTYPE")
                Loop
                rs.Close()

                If in_sltyprf = "1" Then
                    smtlminsert1 = lotmiktarlar(i) / stlmiktmo * stlmikt2n
                    smtlminsert2 = lotmiktarlar(i) / stlmiktmo * stlmikt2n
                    smtlminsert3 = lotmiktarlar(i)
                    smtlminsert4 = 0
                    smtlminsert5 = 0
                    smtlminsert6 = itemss.Rows(itmsktrn)("MIKTAR")
                    smtlminsert7 = CDbl(itemss.Rows(itmsktrn)("MIKTAR")) / stlmiktmo * stlmikt2n
                ElseIf in_sltyprf = "2" Then
                    smtlminsert1 = 1
                    smtlminsert2 = 1
                    smtlminsert3 = 1
                    smtlminsert4 = 0
                    smtlminsert5 = 0
                    smtlminsert6 = 1
                    smtlminsert7 = 1
                End If

                qqqsipissqqq = My.Resources.SLTRANS
                qqqsipissqqq = Replace(qqqsipissqqq, "<VERITABANI>", Sqldatabase)
                qqqsipissqqq = Replace(qqqsipissqqq, "<FIRMADONEM>", sorgufirmalıdonemlı)
                qqqsipissqqq = Replace(qqqsipissqqq, "<STFISREF>", spfisno)
                qqqsipissqqq = Replace(qqqsipissqqq, "<STLINEREF>", st_k1)
                qqqsipissqqq = Replace(qqqsipissqqq, "<INTRANSREF>", slspyeert)
                qqqsipissqqq = Replace(qqqsipissqqq, "<INSLTRANSREF>", in_sismr)
                qqqsipissqqq = Replace(qqqsipissqqq, "<INSLAMOUNT>", rakamvn(smtlminsert1))


                qqqsipissqqq = Replace(qqqsipissqqq, "<SIRANO>", kalem)
                qqqsipissqqq = Replace(qqqsipissqqq, "<STOKREF>", itemss.Rows(itmsktrn)("LOGICALREF"))
                qqqsipissqqq = Replace(qqqsipissqqq, "<TARIH>", Format(tarih.Day, "00") & "-" & Format(tarih.Month, "00") & "-" & tarih.Year)
                qqqsipissqqq = Replace(qqqsipissqqq, "<IOKOD>", "3")
                qqqsipissqqq = Replace(qqqsipissqqq, "<AMBARNO>", CInt(Split(cikisambar, ",")(0)))
                qqqsipissqqq = Replace(qqqsipissqqq, "<FISTYPE>", "25")
                qqqsipissqqq = Replace(qqqsipissqqq, "<SLTYPE>", in_sltyprf)
                qqqsipissqqq = Replace(qqqsipissqqq, "<SLREF>", in_refin)
                qqqsipissqqq = Replace(qqqsipissqqq, "<MAINAMOUNT>", rakamvn(smtlminsert2))
                qqqsipissqqq = Replace(qqqsipissqqq, "<BIRIMREF>", itemss.Rows(itmsktrn)("BIRIMREF"))
                qqqsipissqqq = Replace(qqqsipissqqq, "<MIKTAR>", rakamvn(smtlminsert3))
                qqqsipissqqq = Replace(qqqsipissqqq, "<REMAMOUNT>", "0")
                qqqsipissqqq = Replace(qqqsipissqqq, "<REMLNUNITAMNT>", "0")
                qqqsipissqqq = Replace(qqqsipissqqq, "<UINFO1>", rakamvn(smtlminsert6))
                qqqsipissqqq = Replace(qqqsipissqqq, "<UINFO2>", rakamvn(smtlminsert7))
                qqqsipissqqq = Replace(qqqsipissqqq, "<SONKULTARIH>", Format(in_sontt.Day, "00") & "-" & Format(in_sontt.Month, "00") & "-" & in_sontt.Year)
                qqqsipissqqq = Replace(qqqsipissqqq, "<OUTCOST>", "0")
                qqqsipissqqq = Replace(qqqsipissqqq, "<OUTCOSTCURR>", "0")
                qqqsipissqqq = Replace(qqqsipissqqq, "<OUTCOSTUFRS>", "0")
                qqqsipissqqq = Replace(qqqsipissqqq, "<OUTCOSTCURRUFRS>", "0")
                qqqsipissqqq = Replace(qqqsipissqqq, "<GUID>", Guid.NewGuid.ToString)

                cmd.Connection = con
                cmd.CommandText = qqqsipissqqq
                outtransstyprd = ""

                Try
                    rs = cmd.ExecuteReader
                    Do While rs.Read
                        outtransstyprd = rs("SCOPE_ID_COLUMN")
                    Loop
                    rs.Close()
                Catch ex As Exception
                    rs.Close()
                    sonuc(0) = "error"
                    sonuc(1) = "11: " & Err.Description
                    cmd.Transaction.Rollback()
                    Return sonuc
                End Try

                If outtransstyprd = "" Then
                    sonuc(0) = "error"
                    sonuc(1) = "12: Serilot İşlenmedi"
                    cmd.Transaction.Rollback()
                    Return sonuc
                End If

                rcmd.Connection = rcon
                rcmd.CommandText = "UPDATE DEPOSERILOT SET OUTLFISREF='1' WHERE PLACE='1' AND SLTRANSREF='" & kmcksadedlprdodr(i).ToString & "' AND DTRANSREF='" & itemss.Rows(itmsktrn)("ID") & "'"
                rcmd.ExecuteNonQuery()
                sltransduzelt(outtransstyprd)

                slspyeert = "0"
                in_sismr = "0"
                in_refin = "0"

                cmd.Connection = con
                cmd.CommandText = "SELECT * FROM " & sorgufirmalıdonemlı & "_SLTRANS WITH(NOLOCK) WHERE LOGICALREF='" & outtransstyprd & "'"
                rs = cmd.ExecuteReader
                Do While rs.Read
                    slspyeert = rs("STTRANSREF")
                    in_sismr = rs("LOGICALREF")
                    in_refin = rs("SLREF")
                    in_sontt = rs("EXPDATE")
                    in_sltyprf = rs("SLTYPE")
                Loop
                rs.Close()

                If in_sltyprf = "1" Then
                    smtlminsert1 = lotmiktarlar(i) / stlmiktmo * stlmikt2n
                    smtlminsert2 = lotmiktarlar(i) / stlmiktmo * stlmikt2n
                    smtlminsert3 = lotmiktarlar(i)
                    smtlminsert4 = lotmiktarlar(i) / stlmiktmo * stlmikt2n
                    smtlminsert5 = lotmiktarlar(i)
                    smtlminsert6 = itemss.Rows(itmsktrn)("MIKTAR")
                    smtlminsert7 = CDbl(itemss.Rows(itmsktrn)("MIKTAR")) / stlmiktmo * stlmikt2n
                ElseIf in_sltyprf = "2" Then
                    smtlminsert1 = 1
                    smtlminsert2 = 1
                    smtlminsert3 = 1
                    smtlminsert4 = 1
                    smtlminsert5 = 1
                    smtlminsert6 = 1
                    smtlminsert7 = 1
                End If

                qqqsipissqqq = My.Resources.SLTRANS
                qqqsipissqqq = Replace(qqqsipissqqq, "<VERITABANI>", Sqldatabase)
                qqqsipissqqq = Replace(qqqsipissqqq, "<FIRMADONEM>", sorgufirmalıdonemlı)
                qqqsipissqqq = Replace(qqqsipissqqq, "<STFISREF>", spfisno)
                qqqsipissqqq = Replace(qqqsipissqqq, "<STLINEREF>", st_k2)
                qqqsipissqqq = Replace(qqqsipissqqq, "<INTRANSREF>", slspyeert)
                qqqsipissqqq = Replace(qqqsipissqqq, "<INSLTRANSREF>", in_sismr)
                qqqsipissqqq = Replace(qqqsipissqqq, "<INSLAMOUNT>", rakamvn(smtlminsert1))


                qqqsipissqqq = Replace(qqqsipissqqq, "<SIRANO>", kalem)
                qqqsipissqqq = Replace(qqqsipissqqq, "<STOKREF>", itemss.Rows(itmsktrn)("LOGICALREF"))
                qqqsipissqqq = Replace(qqqsipissqqq, "<TARIH>", Format(tarih.Day, "00") & "-" & Format(tarih.Month, "00") & "-" & tarih.Year)
                qqqsipissqqq = Replace(qqqsipissqqq, "<IOKOD>", "2")
                qqqsipissqqq = Replace(qqqsipissqqq, "<AMBARNO>", CInt(Split(sglmtll, ",")(0)))
                qqqsipissqqq = Replace(qqqsipissqqq, "<FISTYPE>", "25")
                qqqsipissqqq = Replace(qqqsipissqqq, "<SLTYPE>", in_sltyprf)
                qqqsipissqqq = Replace(qqqsipissqqq, "<SLREF>", in_refin)
                qqqsipissqqq = Replace(qqqsipissqqq, "<MAINAMOUNT>", rakamvn(smtlminsert2))
                qqqsipissqqq = Replace(qqqsipissqqq, "<BIRIMREF>", itemss.Rows(itmsktrn)("BIRIMREF"))
                qqqsipissqqq = Replace(qqqsipissqqq, "<MIKTAR>", rakamvn(smtlminsert3))
                qqqsipissqqq = Replace(qqqsipissqqq, "<REMAMOUNT>", rakamvn(smtlminsert4))
                qqqsipissqqq = Replace(qqqsipissqqq, "<REMLNUNITAMNT>", rakamvn(smtlminsert5))
                qqqsipissqqq = Replace(qqqsipissqqq, "<UINFO1>", rakamvn(smtlminsert6))
                qqqsipissqqq = Replace(qqqsipissqqq, "<UINFO2>", rakamvn(smtlminsert7))
                qqqsipissqqq = Replace(qqqsipissqqq, "<SONKULTARIH>", Format(in_sontt.Day, "00") & "-" & Format(in_sontt.Month, "00") & "-" & in_sontt.Year)
                qqqsipissqqq = Replace(qqqsipissqqq, "<OUTCOST>", "0")
                qqqsipissqqq = Replace(qqqsipissqqq, "<OUTCOSTCURR>", "0")
                qqqsipissqqq = Replace(qqqsipissqqq, "<OUTCOSTUFRS>", "0")
                qqqsipissqqq = Replace(qqqsipissqqq, "<OUTCOSTCURRUFRS>", "0")
                qqqsipissqqq = Replace(qqqsipissqqq, "<GUID>", Guid.NewGuid.ToString)

                cmd.Connection = con
                cmd.CommandText = qqqsipissqqq
                outtransstyprd = ""

                Try
                    rs = cmd.ExecuteReader
                    Do While rs.Read
                        outtransstyprd = rs("SCOPE_ID_COLUMN")
                    Loop
                    rs.Close()
                Catch ex As Exception
                    rs.Close()
                    sonuc(0) = "error"
                    sonuc(1) = "13: " & Err.Description
                    cmd.Transaction.Rollback()
                    Return sonuc
                End Try

                If outtransstyprd = "" Then
                    sonuc(0) = "error"
                    sonuc(1) = "14: Serilot İşlenmedi"
                    cmd.Transaction.Rollback()
                    Return sonuc
                End If

                sltransduzelt(outtransstyprd)

            Next
        Next

        cmd.Transaction.Commit()
        sonuc(0) = "ok"
        sonuc(2) = spfisno
        Return sonuc
    End Function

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

    Function LogoObjectFisisle(id As String) As String
        Dim cikis As Integer = 0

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
        Dim tplmmktr As Double = 0
        Dim satisseritoplam As Double = 0
        Dim itmrfds As New List(Of String)
        Dim pridsrfcld As New List(Of String)
        Dim slstkmkt As Double = 0
        rcmd.Connection = rcon
        rcmd.CommandText = "SELECT ID, ISNULL(MIKTAR,'0') AS MIKTAR,ITEMREF FROM DEPOTRANS WHERE TRACKTYPE IN(1,2) AND FISREF='" & id & "'"
        rs = rcmd.ExecuteReader
        Do While rs.Read
            tplmmktr += rs("MIKTAR")
            itmrfds.Add(rs("ID"))
            pridsrfcld.Add(rs("ITEMREF"))
            seritoplam = 1
        Loop
        rs.Close()

        Dim dayttimess As DateTime = Now.ToShortDateString

        Dim xsystitm As String = ""
        Dim xsynrrfc As String = ""
        Dim xsglmtll As String = ""
        Dim xscyrm As String = ""
        Dim std_acklm As String = ""
        Dim std_crkln As String = ""
        Dim std_stcknm As String = ""
        Dim std_crcinm As String = ""
        Dim std_bknm As String = ""

        rcmd.Connection = rcon
        rcmd.CommandText = "SELECT * FROM DEPOTRANSFIS WHERE ID='" & id & "'"
        rs = rcmd.ExecuteReader
        Do While rs.Read
            dayttimess = rs("TARIH")
            xsynrrfc = rs("GISYERI")
            xsglmtll = rs("GAMBAR")
            xsystitm = rs("CISYERI")
            xscyrm = rs("CAMBAR")

            std_stcknm = rs("CRKOD")
            std_crcinm = rs("CARIREF")

            std_acklm = rs("TED")
            std_crkln = rs("TAL")
            std_bknm = rs("ACK")
        Loop
        rs.Close()

        For satysts = 0 To itmrfds.Count - 1
            rcmd.Connection = rcon
            rcmd.CommandText = "SELECT ISNULL(SUM(MIKTAR),'0') AS MIKTAR FROM DEPOSERILOT WHERE PLACE='1' AND DTRANSREF='" & itmrfds(satysts).ToString & "'"
            rs = rcmd.ExecuteReader
            Do While rs.Read
                satisseritoplam += rs("MIKTAR")
            Loop
            rs.Close()
            'Logo Seri Loklarda Stoktan Çıkan Kalemler İçin Bu Kalemleri Dikkate Alıyor 
            '{Logoda Irsaliye Satır Bazında İşleniyordu Esasında Oda İşlenmesi Lazım}
            'Logo Kendi Yaptığın Satılan Kalemleri Stok Düşmüş Şekle Çevriyor
            cmd.Connection = con
            cmd.CommandText = "SELECT ISNULL(TRANS.REMAMOUNT,0) AS KMIKTAR FROM " & sorgufirmalıdonemlı & "_SLTRANS TRANS With(NOLOCK) WHERE (TRANS.ITEMREF = '" & pridsrfcld(satysts).ToString & "') " & _
                              "AND (TRANS.SLTYPE IN (1,2)) AND (TRANS.CANCELLED = 0) AND (TRANS.LPRODSTAT = 0) " & _
                              "AND (TRANS.INVENNO = '" & CInt(Split(xscyrm, ",")(0)) & "') " & _
                              "AND (TRANS.EXIMFCTYPE IN ( 0 , 4 , 7 )) AND (TRANS.STATUS = 0) " & _
                              "AND (TRANS.DATE_ <= '" & System.DateTime.Now.Date & "') AND (TRANS.IOCODE IN (1,2))"
            rs = cmd.ExecuteReader
            Do While rs.Read
                slstkmkt += rs("KMIKTAR")
            Loop
            rs.Close()
        Next

        If seritoplam = 1 And satisseritoplam > slstkmkt Then
            Return "Logo Seri/Lot Miktarlarında eksikler var. İşlem Durduruldu."
        End If

        If seritoplam = 1 And Not satisseritoplam = tplmmktr Then
            Return "Seri/Lot numaralarında eksikler var. İşlem Durduruldu."
        End If

        If seritoplam = 1 And satisseritoplam <= 0 Then
            Return "Seri/Lot numaralarında eksikler var. İşlem Durduruldu."
        End If
        If seritoplam = 1 And tplmmktr <= 0 Then
            Return "Seri/Lot numaralarında eksikler var. İşlem Durduruldu."
        End If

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
        Dim spriteet As String = ""

        spriteet = "AT" & Mid(Now.Year, 3, 2) & Format(Now.Month, "00") & Format(Now.Day, "00") & Format(Now.Hour, "00") & Format(Now.Minute, "00") & Format(Now.Second, "00") & Mid(Now.Millisecond, 1, 1)

        Dim sw As New StringWriter(New StringBuilder())
        Dim writer As New XmlTextWriter(sw)
        writer.WriteStartDocument(True)
        writer.Formatting = Formatting.Indented
        writer.Indentation = 2

        writer.WriteStartElement("MATERIAL_SLIPS")
        Try

            writer.WriteStartElement("SLIP")
            writer.WriteAttributeString("DBOP", "INS")
            writer.WriteElementString("GROUP", "3")
            writer.WriteElementString("TYPE", "25")
            writer.WriteElementString("NUMBER", spriteet)
            writer.WriteElementString("DATE", Format(dayttimess.Day, "00") & "." & Format(dayttimess.Month, "00") & "." & dayttimess.Year)
            writer.WriteElementString("TIME", saathesaplama(Now))
            writer.WriteElementString("DOC_NUMBER", spriteet)
            writer.WriteElementString("DOC_TRACK_NR", spriteet)
            writer.WriteElementString("AUXIL_CODE", "")
            writer.WriteElementString("AUTH_CODE", "")
            writer.WriteElementString("ARP_CODE", std_stcknm)
            writer.WriteElementString("SOURCE_WH", CInt(Split(xscyrm, ",")(0)))
            writer.WriteElementString("SOURCE_COST_GRP", CInt(Split(xscyrm, ",")(0)))
            writer.WriteElementString("SOURCE_DIVISION_NR", CInt(Split(xsystitm, ",")(0)))
            writer.WriteElementString("DEST_WH", CInt(Split(xsglmtll, ",")(0)))
            writer.WriteElementString("DEST_COST_GRP", CInt(Split(xsglmtll, ",")(0)))
            writer.WriteElementString("DEST_DIVISION_NR", CInt(Split(xsynrrfc, ",")(0)))
            writer.WriteElementString("FOOTNOTE1", Mid(std_bknm, 1, 50))
            writer.WriteElementString("FOOTNOTE2", Mid(std_acklm, 1, 50))
            writer.WriteElementString("FOOTNOTE3", Mid(std_crkln, 1, 50))
            writer.WriteElementString("FOOTNOTE4", "")
            writer.WriteElementString("CREATED_BY", "1")
            writer.WriteElementString("DATE_CREATED", Format(Now.Day, "00") & "." & Format(Now.Month, "00") & "." & Now.Year)
            writer.WriteElementString("HOUR_CREATED", Format(Now.Hour, "00"))
            writer.WriteElementString("MIN_CREATED", Format(Now.Minute, "00"))
            writer.WriteElementString("SEC_CREATED", Format(Now.Second, "00"))
            writer.WriteElementString("CURRSEL_TOTALS", "1")
            writer.WriteElementString("RC_RATE", "0")

            Dim sktralgy As Integer = 0
            Dim seritrans As Integer = 0

            Dim strkttl As Double = 0
            Dim srlttl As Double = 0

            Dim stlmikt1n As Double = 1
            Dim stlmikt2n As Double = 1

            Dim mkzlmiktar As Double = 0
            Dim ssmktar As Double = 0
            Dim srspmktar As Double = 0
            Dim srpmiktar As Double = 0
            Dim ksrimktar As Double = 0
            Dim kirlvmktar As Double = 0

            Dim slspyeert As String = ""
            Dim in_sismr As String = ""
            Dim in_sltyprf As String = ""
            Dim in_refin As String = ""
            Dim dzngdri As DateTime = "21-12-" & Now.Year
            Dim logicalrefs As New List(Of String)
            Dim lotmiktarlar As New List(Of Double)

            writer.WriteStartElement("TRANSACTIONS")
            For ksmlclr = 0 To itemss.Rows.Count - 1
                stlmikt1n = 1
                stlmikt2n = 1

                cmd.Connection = con
                cmd.CommandText = "SELECT UNIT.LOGICALREF AS UNITLOGICALREF,UNIT.CODE AS UNITCODE,UNIT.NAME AS UNITNAME,UNIT.UNITSETREF AS UNITUNITSETREF,UNIT.LINENR AS UNITLINENR,ITMU.LOGICALREF AS ITMULOGICALREF,ISNULL(ITMU.CONVFACT1,UNIT.CONVFACT1) AS ITMUCONVFACT1,ISNULL(ITMU.CONVFACT2,UNIT.CONVFACT2) AS ITMUCONVFACT2 " & _
                          " FROM " & sorgufirmalı & "_UNITSETL UNIT WITH(NOLOCK) " & _
                          " LEFT OUTER JOIN " & sorgufirmalı & "_ITMUNITA ITMU WITH(NOLOCK) ON (UNIT.LOGICALREF  =  ITMU.UNITLINEREF AND ITMU.ITEMREF='" & itemss.Rows(ksmlclr)("LOGICALREF") & "')" & _
                          " WHERE UNIT.LOGICALREF='" & itemss.Rows(ksmlclr)("BIRIMREF") & "'"
                rs = cmd.ExecuteReader
                Do While rs.Read
                    stlmikt1n = rs("ITMUCONVFACT1")
                    stlmikt2n = rs("ITMUCONVFACT2")
                Loop
                rs.Close()

                '1:standart , 2:sabit , Miktar2 'den giriliyor 
                If itemss.Rows(ksmlclr)("TRACKTYPE") = "1" Then
                    ssmktar = itemss.Rows(ksmlclr)("MIKTAR")
                    srspmktar = itemss.Rows(ksmlclr)("MIKTAR")
                    srpmiktar = CDbl(itemss.Rows(ksmlclr)("MIKTAR")) / stlmikt1n * stlmikt2n
                ElseIf itemss.Rows(ksmlclr)("TRACKTYPE") = "2" Then
                    ssmktar = CDbl(itemss.Rows(ksmlclr)("MIKTAR")) * stlmikt1n / stlmikt2n
                    srspmktar = stlmikt1n
                    srpmiktar = stlmikt2n
                Else
                    ssmktar = itemss.Rows(ksmlclr)("MIKTAR")
                    srspmktar = stlmikt1n
                    srpmiktar = stlmikt2n
                End If
                sktralgy += 1

                writer.WriteStartElement("TRANSACTION")
                writer.WriteElementString("ITEM_CODE", itemss.Rows(ksmlclr)("CODE"))
                writer.WriteElementString("LINE_TYPE", "0")
                writer.WriteElementString("SOURCEINDEX", CInt(Split(xscyrm, ",")(0)))
                writer.WriteElementString("SOURCECOSTGRP", CInt(Split(xscyrm, ",")(0)))
                writer.WriteElementString("DESTINDEX", CInt(Split(xsglmtll, ",")(0)))
                writer.WriteElementString("DESTCOSTGRP", CInt(Split(xsglmtll, ",")(0)))
                writer.WriteElementString("LINE_NUMBER", sktralgy)
                writer.WriteElementString("QUANTITY", rakamvn(ssmktar))
                writer.WriteElementString("RC_XRATE", "1")
                writer.WriteElementString("UNIT_CODE", itemss.Rows(ksmlclr)("BIRIM"))
                writer.WriteElementString("UNIT_CONV1", rakamvn(srspmktar))
                writer.WriteElementString("UNIT_CONV2", rakamvn(srpmiktar))
                writer.WriteElementString("EDT_CURR", "1")


                '===========================================================================
                logicalrefs.Clear()
                lotmiktarlar.Clear()
                seritrans = 0
                rcmd.Connection = rcon
                rcmd.CommandText = "SELECT * FROM DEPOSERILOT WHERE PLACE='1' AND DTRANSREF='" & itemss.Rows(ksmlclr)("ID") & "'"
                rs = rcmd.ExecuteReader
                Do While rs.Read
                    logicalrefs.Add(rs("SLTRANSREF"))
                    lotmiktarlar.Add(rs("MIKTAR"))
                Loop
                rs.Close()
                If logicalrefs.Count > 0 Then
                    writer.WriteStartElement("SL_DETAILS")
                    For seriloop = 0 To logicalrefs.Count - 1
                        slspyeert = "0"
                        in_sismr = "0"
                        in_refin = "0"

                        mkzlmiktar = 0
                        ksrimktar = 0
                        kirlvmktar = 0
                        srlttl = 0
                        strkttl = 0

                        seritrans += 1
                        cmd.Connection = con
                        cmd.CommandText = "SELECT * FROM " & sorgufirmalıdonemlı & "_SLTRANS WITH(NOLOCK) WHERE LOGICALREF='" & logicalrefs(seriloop).ToString & "'"
                        rs = cmd.ExecuteReader
                        Do While rs.Read
                            slspyeert = rs("STTRANSREF")
                            in_sismr = rs("LOGICALREF")
                            in_refin = rs("SLREF")
                            dzngdri = rs("EXPDATE")
                            in_sltyprf = rs("SLTYPE")
                        Loop
                        rs.Close()

                        If in_sltyprf = "1" Then
                            mkzlmiktar = lotmiktarlar(seriloop) / stlmikt1n * stlmikt2n
                            ksrimktar = lotmiktarlar(seriloop) / stlmikt1n * stlmikt2n
                            kirlvmktar = lotmiktarlar(seriloop)
                            srlttl = itemss.Rows(ksmlclr)("MIKTAR")
                            strkttl = CDbl(itemss.Rows(ksmlclr)("MIKTAR")) / stlmikt1n * stlmikt2n
                        ElseIf in_sltyprf = "2" Then
                            mkzlmiktar = 1
                            ksrimktar = 1
                            kirlvmktar = 1
                            srlttl = 1
                            strkttl = 1
                        End If
                        Dim sldnrr As String = ""
                        rcmd.Connection = rcon
                        rcmd.CommandText = "SELECT SERILOT FROM DEPOSERILOT WHERE PLACE='1' AND SLTRANSREF='" & logicalrefs(seriloop).ToString & "'"
                        rs = rcmd.ExecuteReader
                        Do While rs.Read
                            sldnrr = rs("SERILOT")
                        Loop
                        rs.Close()

                        writer.WriteStartElement("SERIAL_LOT_TRN")
                        writer.WriteElementString("SOURCE_MT_REFERENCE", slspyeert)
                        writer.WriteElementString("SOURCE_SLT_REFERENCE", in_sismr)
                        writer.WriteElementString("SOURCE_QUANTITY", rakamvn(ksrimktar))
                        writer.WriteElementString("IOCODE", "3")
                        writer.WriteElementString("SOURCE_WH", CInt(Split(xscyrm, ",")(0)))
                        writer.WriteElementString("SL_TYPE", in_sltyprf)
                        writer.WriteElementString("SL_CODE", sldnrr)
                        writer.WriteElementString("MU_QUANTITY", rakamvn(ksrimktar))
                        writer.WriteElementString("UNIT_CODE", itemss.Rows(ksmlclr)("BIRIM"))
                        writer.WriteElementString("QUANTITY", rakamvn(kirlvmktar))
                        writer.WriteElementString("UNIT_CONV1", rakamvn(srlttl))
                        writer.WriteElementString("UNIT_CONV2", rakamvn(strkttl))
                        writer.WriteElementString("DATE_EXPIRED", Format(dzngdri.Day, "00") & "." & Format(dzngdri.Month, "00") & "." & dzngdri.Year)
                        writer.WriteEndElement()
                    Next
                    writer.WriteEndElement()
                End If
                '===========================================================================

                writer.WriteEndElement()
            Next
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndDocument()


        Catch ex As Exception
            rs.Close()
            Return "Object Yazılırken Hata Oluştu."
        End Try

        Logofisixml = sw.ToString

        Return "ok"
    End Function

    Function LogoObjectserilotxml(id As String) As String
        Dim kmt As New List(Of String)
        rcmd.Connection = rcon
        rcmd.CommandText = "SELECT * FROM KMKTRANS WHERE FISREF='" & id & "'"
        rs = rcmd.ExecuteReader
        Do While rs.Read
            kmt.Add(rs("ID") & "<>" & rs("CODE"))
        Loop
        rs.Close()


        Dim sw As New StringWriter(New StringBuilder())
        Dim writer As New XmlTextWriter(sw)
        writer.WriteStartDocument(True)
        writer.Formatting = Formatting.Indented
        writer.Indentation = 2
        writer.WriteStartElement("SERIAL_LOT_RECORDS")
        For sernmbrs = 0 To kmt.Count - 1
            rcmd.Connection = rcon
            rcmd.CommandText = "SELECT * FROM DEPOSERILOT WHERE PLACE='2' AND DTRANSREF='" & Split(kmt(sernmbrs).ToString, "<>")(0) & "'"
            rs = rcmd.ExecuteReader
            Do While rs.Read
                writer.WriteStartElement("ITEM_SERIAL_LOT")
                writer.WriteAttributeString("DBOP", "INS")
                writer.WriteElementString("ITEM_CODE", Split(kmt(sernmbrs).ToString, "<>")(1))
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
        If kmt.Count = 0 Then
            Logofisixml = ""
            Return "yok"
        End If

        Return "ok"
    End Function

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
        Dim tplmmktr As Double = 0
        Dim satisseritoplam As Double = 0
        Dim itmrfds As New List(Of String)
        Dim pridsrfcld As New List(Of String)
        rcmd.Connection = rcon
        rcmd.CommandText = "SELECT ID, ISNULL(MIKTAR,'0') AS MIKTAR,ITEMREF FROM KMKTRANS WHERE TRACKTYPE IN(1,2) AND FISREF='" & id & "'"
        rs = rcmd.ExecuteReader
        Do While rs.Read
            tplmmktr += rs("MIKTAR")
            itmrfds.Add(rs("ID"))
            pridsrfcld.Add(rs("ITEMREF"))
            seritoplam = 1
        Loop
        rs.Close()

        Dim dayttimess As DateTime = Now.ToShortDateString

        Dim xsynrrfc As String = ""
        Dim xsglmtll As String = ""
        Dim std_acklm As String = ""
        Dim std_crkln As String = ""
        Dim std_bknm As String = ""
        Dim std_frnm As String = ""

        rcmd.Connection = rcon
        rcmd.CommandText = "SELECT * FROM KMKFIS WHERE ID='" & id & "'"
        rs = rcmd.ExecuteReader
        Do While rs.Read
            dayttimess = rs("TARIH")
            xsynrrfc = rs("ISYERI")
            xsglmtll = rs("AMBAR")

            std_acklm = rs("CARIKODU")
            std_crkln = rs("CARIREF")

            std_bknm = rs("ACK")

            std_frnm = rs("FISNO")
        Loop
        rs.Close()

        For satysts = 0 To itmrfds.Count - 1
            rcmd.Connection = rcon
            rcmd.CommandText = "SELECT ISNULL(SUM(MIKTAR),'0') AS MIKTAR FROM DEPOSERILOT WHERE PLACE='2' AND DTRANSREF='" & itmrfds(satysts).ToString & "'"
            rs = rcmd.ExecuteReader
            Do While rs.Read
                satisseritoplam += rs("MIKTAR")
            Loop
            rs.Close()
        Next



        If seritoplam = 1 And Not satisseritoplam = tplmmktr Then
            Return "Seri/Lot numaralarında eksikler var. İşlem Durduruldu."
        End If

        If seritoplam = 1 And satisseritoplam <= 0 Then
            Return "Seri/Lot numaralarında eksikler var. İşlem Durduruldu."
        End If
        If seritoplam = 1 And tplmmktr <= 0 Then
            Return "Seri/Lot numaralarında eksikler var. İşlem Durduruldu."
        End If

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
            writer.WriteElementString("NUMBER", std_frnm)
            writer.WriteElementString("DATE", Format(dayttimess.Day, "00") & "." & Format(dayttimess.Month, "00") & "." & dayttimess.Year)
            writer.WriteElementString("TIME", saathesaplama(Now))
            writer.WriteElementString("DOC_NUMBER", std_frnm)
            writer.WriteElementString("DOC_TRACK_NR", std_frnm)
            writer.WriteElementString("AUXIL_CODE", "")
            writer.WriteElementString("AUTH_CODE", "")
            writer.WriteElementString("ARP_CODE", std_acklm)
            writer.WriteElementString("SOURCE_WH", CInt(Split(xsglmtll, ",")(0)))
            writer.WriteElementString("SOURCE_COST_GRP", CInt(Split(xsglmtll, ",")(0)))
            writer.WriteElementString("DIVISION", CInt(Split(xsynrrfc, ",")(0)))

            writer.WriteElementString("NOTES1", Mid(std_bknm, 1, 50))
            writer.WriteElementString("CREATED_BY", "1")
            writer.WriteElementString("DATE_CREATED", Format(Now.Day, "00") & "." & Format(Now.Month, "00") & "." & Now.Year)
            writer.WriteElementString("HOUR_CREATED", Format(Now.Hour, "00"))
            writer.WriteElementString("MIN_CREATED", Format(Now.Minute, "00"))
            writer.WriteElementString("SEC_CREATED", Format(Now.Second, "00"))
            writer.WriteElementString("CURRSEL_TOTALS", "1")

            Dim sktralgy As Integer = 0
            Dim seritrans As Integer = 0

            Dim stlmikt1n As Double = 1
            Dim stlmikt2n As Double = 1

            Dim ssmktar As Double = 0
            Dim srspmktar As Double = 0
            Dim srpmiktar As Double = 0


            Dim dzngdri As DateTime = "21-12-" & Now.Year
            Dim logicalrefs As New List(Of String)

            writer.WriteStartElement("TRANSACTIONS")
            For ksmlclr = 0 To itemss.Rows.Count - 1
                stlmikt1n = 1
                stlmikt2n = 1

                cmd.Connection = con
                cmd.CommandText = "SELECT UNIT.LOGICALREF AS UNITLOGICALREF,UNIT.CODE AS UNITCODE,UNIT.NAME AS UNITNAME,UNIT.UNITSETREF AS UNITUNITSETREF,UNIT.LINENR AS UNITLINENR,ITMU.LOGICALREF AS ITMULOGICALREF,ISNULL(ITMU.CONVFACT1,UNIT.CONVFACT1) AS ITMUCONVFACT1,ISNULL(ITMU.CONVFACT2,UNIT.CONVFACT2) AS ITMUCONVFACT2 " & _
                    " FROM " & sorgufirmalı & "_UNITSETL UNIT WITH(NOLOCK) " & _
                    " LEFT OUTER JOIN " & sorgufirmalı & "_ITMUNITA ITMU WITH(NOLOCK) ON (UNIT.LOGICALREF  =  ITMU.UNITLINEREF AND ITMU.ITEMREF='" & itemss.Rows(ksmlclr)("LOGICALREF") & "')" & _
                    " WHERE UNIT.LOGICALREF='" & itemss.Rows(ksmlclr)("BIRIMREF") & "'"
                rs = cmd.ExecuteReader
                Do While rs.Read
                    stlmikt1n = rs("ITMUCONVFACT1")
                    stlmikt2n = rs("ITMUCONVFACT2")
                Loop
                rs.Close()

                '1:standart , 2:sabit , Miktar2 'den giriliyor 
                If itemss.Rows(ksmlclr)("TRACKTYPE") = "1" Then
                    ssmktar = itemss.Rows(ksmlclr)("MIKTAR")
                    srspmktar = itemss.Rows(ksmlclr)("MIKTAR")
                    srpmiktar = CDbl(itemss.Rows(ksmlclr)("MIKTAR")) / stlmikt1n * stlmikt2n
                ElseIf itemss.Rows(ksmlclr)("TRACKTYPE") = "2" Then
                    ssmktar = CDbl(itemss.Rows(ksmlclr)("MIKTAR")) * stlmikt1n / stlmikt2n
                    srspmktar = stlmikt1n
                    srpmiktar = stlmikt2n
                Else
                    ssmktar = itemss.Rows(ksmlclr)("MIKTAR")
                    srspmktar = stlmikt1n
                    srpmiktar = stlmikt2n
                End If
                sktralgy += 1

                writer.WriteStartElement("TRANSACTION")
                writer.WriteElementString("TYPE", "0")
                writer.WriteElementString("MASTER_CODE", itemss.Rows(ksmlclr)("CODE"))
                writer.WriteElementString("SOURCEINDEX", CInt(Split(xsglmtll, ",")(0)))
                writer.WriteElementString("SOURCECOSTGRP", CInt(Split(xsglmtll, ",")(0)))
                writer.WriteElementString("QUANTITY", rakamvn(ssmktar))
                writer.WriteElementString("PRICE", rakamvn(itemss.Rows(ksmlclr)("FIYAT")))
                writer.WriteElementString("UNIT_CODE", itemss.Rows(ksmlclr)("BIRIM"))
                writer.WriteElementString("UNIT_CONV1", rakamvn(srspmktar))
                writer.WriteElementString("UNIT_CONV2", rakamvn(srpmiktar))
                writer.WriteElementString("VAT_RATE", itemss.Rows(ksmlclr)("KDV"))


                seritrans += 1
                writer.WriteStartElement("SL_DETAILS")
                '===========================================================================
                logicalrefs.Clear()
                seritrans = 0
                rcmd.Connection = rcon
                rcmd.CommandText = "SELECT * FROM DEPOSERILOT WHERE PLACE='2' AND DTRANSREF='" & itemss.Rows(ksmlclr)("ID") & "'"
                rs = rcmd.ExecuteReader
                Do While rs.Read
                    dzngdri = rs("EXPDATE")
                    writer.WriteStartElement("SERIAL_LOT_TRN")
                    writer.WriteElementString("SOURCE_MT_REFERENCE", "0")
                    writer.WriteElementString("SOURCE_SLT_REFERENCE", "0")
                    writer.WriteElementString("SOURCE_QUANTITY", rakamvn(rs("MIKTAR")))
                    writer.WriteElementString("IOCODE", "1")
                    writer.WriteElementString("SOURCE_WH", CInt(Split(xsglmtll, ",")(0)))
                    writer.WriteElementString("SL_TYPE", rs("TIP"))
                    writer.WriteElementString("SL_CODE", rs("SERILOT"))
                    writer.WriteElementString("MU_QUANTITY", rakamvn(rs("MIKTAR")))
                    writer.WriteElementString("UNIT_CODE", itemss.Rows(ksmlclr)("BIRIM"))
                    writer.WriteElementString("QUANTITY", rakamvn(rs("MIKTAR")))
                    writer.WriteElementString("UNIT_CONV1", rakamvn(srspmktar))
                    writer.WriteElementString("UNIT_CONV2", rakamvn(srpmiktar))
                    writer.WriteElementString("DATE_EXPIRED", Format(dzngdri.Day, "00") & "." & Format(dzngdri.Month, "00") & "." & dzngdri.Year)
                    writer.WriteEndElement()
                Loop
                rs.Close()


                '===========================================================================
                writer.WriteEndElement()
                writer.WriteEndElement()
            Next
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndDocument()

        Catch ex As Exception
            rs.Close()
            Return "Object Yazılırken Hata Oluştu."
        End Try

        Logofisixml = sw.ToString
        File.WriteAllText(Application.StartupPath & "\LogoirsaliyeXml.xml", Logofisixml)


        Return "ok"
    End Function

End Module
