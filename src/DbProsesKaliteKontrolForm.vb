''' <summary>
''' Builds a wide DataTable of form results. KaynakOlustur first creates three production columns
''' plus one Alan_&lt;id&gt; column for each field of the form whose TUR is neither 6 nor 8. ToExcel
''' then queries field values joined through the form records and writes one row per record, placing
''' each value in its field's column. The query and the column set filter the same field types,
''' which keeps each returned value's column present.
''' </summary>
Public Class DbProsesKaliteKontrolForm

    Public Function ToExcel(formId As Integer, where As String) As DataTable

        If formId <= 0 Then
            Throw New ArgumentOutOfRangeException("formId")
        End If

        ' Extra filter text is joined to the fixed WHERE with AND; an empty string adds nothing,
        ' while Nothing throws here.
        If where.Length > 0 Then
            where = "AND " & where
        End If

        Dim dt = KaynakOlustur(formId)

        Dim sql = String.Format("SELECT URETIM.ID AS Id
      ,KAYIT.Id AS KayitId
      ,URETIM.UNO AS UretimNo
      ,URETIM.BNO As BelgeNo
      ,URETIM.UACK AS UretimAciklama
      ,ALAN.ID AS AlanId
      ,ALAN.ACK AS Alan
      ,CASE WHEN DEGER.DEGER = 'True' THEN 'Evet'
            WHEN DEGER.DEGER = 'False' THEN 'Hayır'
            ELSE DEGER.DEGER
       END AS Deger
      ,KAYIT.KAYIT_TARIHI AS KayitTarihi
      ,DUZENLEME_TARIHI AS DuzenlemeTarihi
FROM URETIM
LEFT JOIN PROSESKALITEFORMKAYDI KAYIT ON KAYIT.URETIMID = URETIM.ID
LEFT JOIN PROSESKALITEFORMDEGER DEGER ON DEGER.KAYITID = KAYIT.ID
LEFT JOIN PROSESKALITEFORMALAN ALAN ON ALAN.ID = DEGER.FORMALANID
WHERE ALAN.TUR NOT IN (6, 8) AND
      KAYIT.FORMID = {0}
      {1}
ORDER BY URETIM.ID", formId, where)

        Dim veriDt = Veritabani.ExecuteDataTableUretim(sql)
        ' Grouping by KayitId gives one output row per form record; rows (KayitId 5, AlanId 3) and
        ' (KayitId 5, AlanId 7) become one row with Alan_3 and Alan_7 set.
        Dim uretimGrup = veriDt.Rows.Cast(Of DataRow)().GroupBy(Function(x) DirectCast(x("KayitId"), Integer))

        'Veri ekleniyor
        For Each uretim In uretimGrup
            ' The production fields repeat on every row of a group, so the first row supplies
            ' them.
            Dim row = uretim.First()
            Dim newRow = dt.NewRow()
            newRow("UretimNo") = row("UretimNo")
            newRow("BelgeNo") = row("BelgeNo")
            newRow("UretimAciklama") = row("UretimAciklama")

            For Each alan In uretim
                newRow("Alan_" & alan("AlanId")) = alan("Deger")
            Next

            dt.Rows.Add(newRow)
        Next

        Return dt
    End Function

    Private Function KaynakOlustur(formId As Integer) As DataTable

        Dim dt As New DataTable()

        dt.AddColumn(Of String)("UretimNo", "Üretim Numarası", Nothing)
        dt.AddColumn(Of String)("BelgeNo", "Belge Numarası", Nothing)
        dt.AddColumn(Of String)("UretimAciklama", "Üretim Açıklaması", Nothing)

        Dim tumAlanlar = Veritabani.UretimEngine.ProsesKaliteFormAlan.Where(Function(x) x.FORMID = formId AndAlso x.TUR <> 8 AndAlso x.TUR <> 6).ToList()

        For Each alan In tumAlanlar
            ' The field ID keys the column name, and a blank description gets "_" as its caption.
            dt.AddColumn(Of String)("Alan_" & alan.ID, If(String.IsNullOrWhiteSpace(alan.ACK), "_", alan.ACK), Nothing)
        Next

        Return dt
    End Function

End Class
