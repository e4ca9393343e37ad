''' <summary>
''' Returns every PROSESKALITEFORMFOTOGRAF row whose DEGERREF equals the given value, converted to
''' typed objects.
''' </summary>
Public Class DbProsesKaliteFormFotograf

    Public Function ToList(degerRef As Integer) As List(Of PROSESKALITEFORMFOTOGRAF)
        Dim sql = "SELECT * FROM PROSESKALITEFORMFOTOGRAF WHERE DEGERREF = " & degerRef
        Return Veritabani.ExecuteDataTableUretim(sql).ConvertTo(Of PROSESKALITEFORMFOTOGRAF)()
    End Function

End Class
