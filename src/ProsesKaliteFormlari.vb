' Plain data classes with no behavior: a form, its fields, the options of each field, a filled-in
' record of a form, the values saved in that record, and photos. They link only through integer
' key properties such as FORMID, FORMALANID and KAYITID, and nothing here checks those links.
Imports System.ComponentModel.DataAnnotations

Public Class PROSESKALITEFORM
    Public Property ID As Integer
    Public Property FORMTURUID As Integer
    Public Property ACK As String
    Public Property MAMULRESIMLERINIGOSTER As Boolean
    Public Property OZELLIKLERIGORUNTULE As Boolean
    Public Property AKTIF As Boolean


End Class
Public Class PROSESKALITEFORMALAN
    Public Property ID As Integer
    Public Property FORMID As Integer
    ''' <summary>
    ''' The 250-character cap applies only where DataAnnotations validation runs; the form's own ACK
    ''' has no cap.
    ''' </summary>
    <StringLength(250)>
    Public Property ACK As String
    Public Property TUR As Short
    Public Property VARSAYILANDEGER As String
    Public Property SIRA As Short

End Class
Public Class PROSESKALITEFORMALANSECENEK
    Public Property ID As Integer
    Public Property FORMALANID As Integer
    <StringLength(250)>
    Public Property ACK As String

End Class
Public Class PROSESKALITEFORMKAYDI
    Public Property ID As Integer
    Public Property FORMID As Integer
    Public Property URETIMID As Integer
    Public Property KAYIT_TARIHI As Date
    Public Property KAYIT_KULID As Integer
    ''' <summary>
    ''' The edit date and editor are nullable, while the creation pair is not, so a record can exist
    ''' without edit data.
    ''' </summary>
    Public Property DUZENLEME_TARIHI As Nullable(Of Date)
    Public Property DUZENLEME_KULID As Nullable(Of Integer)

End Class
''' <summary>
''' Adds name strings beside the inherited user IDs.
''' </summary>
Public Class ProsesKaliteFormKaydiViewModel
    Inherits PROSESKALITEFORMKAYDI
    Public Property KAYIT_KUL As String
    Public Property DUZENLEME_KUL As String

End Class
Public Class PROSESKALITEFORMDEGER
    Public Property ID As Integer
    Public Property KAYITID As Integer
    Public Property FORMALANID As Integer
    ''' <summary>
    ''' Every value is a string capped at 250 characters, whatever the field's TUR.
    ''' </summary>
    <StringLength(250)>
    Public Property DEGER As String
    Public Property KULID As Integer
    Public Property KAYIT_TARIHI As Date
    Public Property DEGISTIRME_TARIHI As Nullable(Of Date)

End Class
Public Class PROSESKALITEFORMFOTOGRAF
    Public Property ID As Integer
    Public Property DEGERREF As Integer
    Public Property DATA As Byte()
    Public Property ISIM As String
End Class
