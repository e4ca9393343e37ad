''' <summary>
''' Fetches the PROSESKALITEFORMKAYDI rows for one production id and one form id as view models,
''' after rejecting ids of zero or below.
''' </summary>
Public Class DbProsesKaliteFormKaydi

    Public Function ToViewList(formId As Integer, uretimId As Integer) As List(Of ProsesKaliteFormKaydiViewModel)

        If formId <= 0 Then
            Throw New ArgumentOutOfRangeException("formId")
        End If

        If uretimId <= 0 Then
            Throw New ArgumentOutOfRangeException("uretimId")
        End If

        ' KAYIT_KUL and DUZENLEME_KUL hold the same literal text on every row, because the
        ' KULLANICI joins in this SQL are commented out.
        Dim sql = "SELECT PROSESKALITEFORMKAYDI.*
      ,'Kaydeden' AS KAYIT_KUL
      ,'Düzenleyen' AS DUZENLEME_KUL
FROM PROSESKALITEFORMKAYDI

--LEFT JOIN KULLANICI K_KAYIT ON K_KAYIT.ID = PROSESKALITEFORMKAYDI.KAYIT_KULID
--LEFT JOIN KULLANICI K_DUZENLEME ON K_DUZENLEME.ID = PROSESKALITEFORMKAYDI.DUZENLEME_KULID

WHERE PROSESKALITEFORMKAYDI.URETIMID = " & uretimId & " AND PROSESKALITEFORMKAYDI.FORMID = " & formId

        Return Veritabani.ExecuteDataTableUretim(sql).ConvertTo(Of ProsesKaliteFormKaydiViewModel)()
    End Function

End Class
