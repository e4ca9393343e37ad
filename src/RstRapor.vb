''' <summary>The report the label and checklist routines fill and print, bound to Rapordata1.</summary>
Public Class RstRapor
    Inherits DevExpress.XtraReports.UI.XtraReport

    Public ReadOnly Rapordata1 As New Rapordata

    Public Sub New()
        DataSource = Rapordata1
    End Sub
End Class
