''' <summary>
''' The data set the report designs bind: label rows, checklist rows and the paths of the logos.
''' </summary>
Public Class Rapordata
    Inherits DataSet

    ''' <summary>
    ''' The four tables are created once in the constructor and exposed read-only, so report designs
    ''' can bind to them by these table names.
    ''' </summary>
    Public ReadOnly Property ETIKET_TABLO As DataTable
    Public ReadOnly Property KONTROL_FORM_TABLO As DataTable
    Public ReadOnly Property Logo As DataTable
    Public ReadOnly Property YerliLogo As DataTable

    Public Sub New()
        DataSetName = "Rapordata"
        ETIKET_TABLO = TabloEkle("ETIKET_TABLO", "URUNKODU", "URUNADI", "BARKOD", "SERILOT", "MIKTAR", "BIRIM", "SKT", "ACIKLAMA", "TEDARIKCI", "IZLEMEKOD", "TARIH")
        KONTROL_FORM_TABLO = TabloEkle("KONTROL_FORM_TABLO", "URUNKODU", "URUNADI", "BIRIM", "MIKTAR")
        Logo = TabloEkle("Logo", "FirmaLogo")
        YerliLogo = TabloEkle("YerliLogo", "Renkli", "Siyah")
    End Sub

    ''' <summary>
    ''' Adds a table with the given name to this data set and gives every listed column the String
    ''' type. A repeated table name throws DuplicateNameException.
    ''' </summary>
    Private Function TabloEkle(ad As String, ParamArray sutunlar() As String) As DataTable
        Dim tablo = Tables.Add(ad)
        For Each sutun In sutunlar
            tablo.Columns.Add(sutun, GetType(String))
        Next
        Return tablo
    End Function
End Class
