' Prints goods-receipt documents for the receipt focused in GridView6. A menu click lets the user
' pick a saved report design, and the REPTYPE stored for it in REPORTDESIGN chooses label printing
' (type 1) or a control-form printout (type 2). Both printing routines follow the same path: fill
' the logo tables, load the stored layout bytes into a new RstRapor, copy the receipt's KMKTRANS
' lines into a report table, then preview or print according to yazdirmasecimi. They share the
' form-level rcmd, rcon and rrs, so each reader is closed and its parameters cleared before the
' next query runs. Two further handlers open quality-control forms.
Imports DevExpress.XtraEditors.Filtering
Imports DevExpress.XtraBars
Imports System.IO

Partial Public Class DepoForm
    Inherits DevExpress.XtraBars.TabForm

    Private Sub malkabulfisetiketyaz_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles malkabulfisetiketyaz.ItemClick
        ' The report type is reset to "0" before the design dialog, so that when the lookup below
        ' finds no row, neither printing routine runs.
        yazdiractipi = "print"
        yazdirreptype = "0"
        tasarimlisteform.ShowDialog()
        tasarimlisteform.Dispose()
        rcmd.Connection = rcon
        rcmd.CommandText = "SELECT * FROM REPORTDESIGN WHERE ID=@ID"
        rcmd.Parameters.Clear()
        ' A Nothing report ID is replaced with an empty string, so the parameter always gets a
        ' value.
        rcmd.Parameters.AddWithValue("@ID", If(yazdirraporid, ""))
        rrs = rcmd.ExecuteReader
        ' If more than one row matches, the last one read decides the type.
        Do While rrs.Read
            yazdirreptype = rrs("REPTYPE")
        Loop
        rrs.Close()
        rcmd.Parameters.Clear()
        ' Only "1" and "2" lead to printing; any other type does nothing.
        If yazdirreptype = "1" Then
            malkabuletiketyazdir()
        End If
        If yazdirreptype = "2" Then
            malkabulformyazdir()
        End If
    End Sub

    Sub malkabuletiketyazdir()
        ' Nothing is printed when the grid is empty or no design has been chosen.
        If GridView6.RowCount = 0 Then Exit Sub
        If yazdirraporid = "" Then
            Exit Sub
        End If
        Cursor = Cursors.WaitCursor
        Dim rapor As New RstRapor
        Dim tool As New DevExpress.XtraReports.UI.ReportPrintTool(rapor)
        ' Clearing the table first means the report holds only the current receipt's lines.
        rapor.Rapordata1.ETIKET_TABLO.Rows.Clear()
        'logoekle
        rapor.Rapordata1.Logo.Rows.Clear()
        Dim rowlogo As System.Data.DataRow = rapor.Rapordata1.Logo.NewRow
        ' The row stores file paths under the startup folder, not image data.
        rowlogo("FirmaLogo") = Application.StartupPath & "\FirmaLogo.png"
        rapor.Rapordata1.Logo.Rows.Add(rowlogo)

        rapor.Rapordata1.YerliLogo.Rows.Clear()
        Dim rowyerlilogo As System.Data.DataRow = rapor.Rapordata1.YerliLogo.NewRow
        rowyerlilogo("Renkli") = Application.StartupPath & "\YerliLogoRenkli.png"
        rowyerlilogo("Siyah") = Application.StartupPath & "\YerliLogoSiyah.png"
        rapor.Rapordata1.YerliLogo.Rows.Add(rowyerlilogo)

        Dim repdatavar As Byte()
        rcmd.Connection = rcon
        rcmd.CommandText = "SELECT * FROM REPORTDESIGN WHERE ID=@ID"
        rcmd.Parameters.Clear()
        rcmd.Parameters.AddWithValue("@ID", If(yazdirraporid, ""))
        rrs = rcmd.ExecuteReader
        Do While rrs.Read
            ' The layout bytes come from the REPDATA column; with no matching row repdatavar stays
            ' Nothing and the MemoryStream constructor throws.
            repdatavar = rrs("REPDATA")
        Loop
        rrs.Close()
        rcmd.Parameters.Clear()
        Dim ms As New MemoryStream(repdatavar)
        ' The stored layout must be loaded before the column count is read on the next lines, so
        ' that the count reflects that design.
        rapor.LoadLayout(ms)

        Dim yazrow As System.Data.DataRow
        Dim kopyasayisi As Integer = 0
        Dim kolonsayisi As Integer = 0
        kolonsayisi = rapor.Detail.MultiColumn.ColumnCount

        Cursor = Cursors.WaitCursor

        rcmd.Connection = rcon
        ' The outer join keeps lines that have no serial or lot record; a line with several serial
        ' records produces one row for each.
        rcmd.CommandText = "SELECT TRANS.CODE AS CODE,TRANS.NAME AS NAME,TRANS.BIRIM AS BIRIM,
                                    TRANS.ACK AS ACK,TRANS.BARCODE AS BARCODE,TRANS.MIKTAR AS MIKTAR,
                                    SERI.SERILOT AS SERILOT,FORMAT(SERI.EXPDATE, 'dd.MM.yyyy') AS SKT
                                    FROM KMKTRANS TRANS 
                                    LEFT OUTER JOIN DEPOSERILOT SERI ON (SERI.DTRANSREF = TRANS.ID) 
                                    WHERE TRANS.FISREF=@FISREF"
        rcmd.Parameters.Clear()
        ' The receipt key is the ID of the focused grid row; Nothing is sent as DBNull.
        rcmd.Parameters.AddWithValue("@FISREF", If(GridView6.GetRowCellValue(GridView6.FocusedRowHandle, "ID"), DBNull.Value))
        rrs = rcmd.ExecuteReader
        Do While rrs.Read
            kopyasayisi = 1
            ' A layout with exactly 10 columns gives 11 labels per row, and any other count gives
            ' 1; for example, 3 rows with a 10-column layout give 33 labels.
            If kolonsayisi = 10 Then
                kopyasayisi = kopyasayisi + 10
            End If
            For i As Integer = 1 To kopyasayisi
                yazrow = rapor.Rapordata1.ETIKET_TABLO.NewRow
                yazrow("URUNKODU") = rrs("CODE").ToString
                yazrow("URUNADI") = rrs("NAME").ToString
                yazrow("BARKOD") = rrs("BARCODE").ToString
                yazrow("SERILOT") = rrs("SERILOT").ToString
                yazrow("MIKTAR") = rrs("MIKTAR").ToString
                yazrow("BIRIM") = rrs("BIRIM").ToString
                yazrow("SKT") = rrs("SKT").ToString
                yazrow("ACIKLAMA") = rrs("ACK").ToString
                yazrow("TEDARIKCI") = GridView6.GetRowCellValue(GridView6.FocusedRowHandle, "UNVAN")
                ' The tracking text joins barcode, lot and quantity with single spaces.
                yazrow("IZLEMEKOD") = rrs("BARCODE").ToString & " " & rrs("SERILOT").ToString & " " & rrs("MIKTAR").ToString
                ' The label carries today's date, not the receipt's date.
                yazrow("TARIH") = (Now.Date).ToShortDateString
                rapor.Rapordata1.ETIKET_TABLO.Rows.Add(yazrow)
            Next
        Loop
        rrs.Close()
        rcmd.Parameters.Clear()
        Cursor = Cursors.Default
        ' "1" opens a preview and "2" prints directly; for any other value the data is built but
        ' nothing is shown.
        If yazdirmasecimi = "1" Then
            tool.ShowPreview()
        End If
        If yazdirmasecimi = "2" Then
            tool.Print()
        End If
    End Sub

    Sub malkabulformyazdir()
        If GridView6.RowCount = 0 Then Exit Sub
        If yazdirraporid = "" Then
            Exit Sub
        End If
        Cursor = Cursors.WaitCursor
        Dim rapor As New RstRapor
        Dim tool As New DevExpress.XtraReports.UI.ReportPrintTool(rapor)
        rapor.Rapordata1.KONTROL_FORM_TABLO.Rows.Clear()
        'logoekle
        rapor.Rapordata1.Logo.Rows.Clear()
        Dim rowlogo As System.Data.DataRow = rapor.Rapordata1.Logo.NewRow
        rowlogo("FirmaLogo") = Application.StartupPath & "\FirmaLogo.png"
        rapor.Rapordata1.Logo.Rows.Add(rowlogo)

        rapor.Rapordata1.YerliLogo.Rows.Clear()
        Dim rowyerlilogo As System.Data.DataRow = rapor.Rapordata1.YerliLogo.NewRow
        rowyerlilogo("Renkli") = Application.StartupPath & "\YerliLogoRenkli.png"
        rowyerlilogo("Siyah") = Application.StartupPath & "\YerliLogoSiyah.png"
        rapor.Rapordata1.YerliLogo.Rows.Add(rowyerlilogo)

        Dim repdatavar As Byte()
        rcmd.Connection = rcon
        rcmd.CommandText = "SELECT * FROM REPORTDESIGN WHERE ID=@ID"
        rcmd.Parameters.Clear()
        rcmd.Parameters.AddWithValue("@ID", If(yazdirraporid, ""))
        rrs = rcmd.ExecuteReader
        Do While rrs.Read
            repdatavar = rrs("REPDATA")
        Loop
        rrs.Close()
        rcmd.Parameters.Clear()
        Dim ms As New MemoryStream(repdatavar)
        rapor.LoadLayout(ms)

        Dim yazrow As System.Data.DataRow
        Dim kopyasayisi As Integer = 0
        Dim kolonsayisi As Integer = 0
        kolonsayisi = rapor.Detail.MultiColumn.ColumnCount

        rcmd.Connection = rcon
        ' This query has no serial join, so each receipt line is read once.
        rcmd.CommandText = "SELECT TRANS.CODE AS CODE,TRANS.NAME AS NAME,TRANS.BIRIM AS BIRIM,TRANS.MIKTAR AS MIKTAR,TRANS.TRACKTYPE AS TRACKTYPE  
                                    FROM KMKTRANS TRANS 
                                    WHERE TRANS.FISREF=@FISREF"
        rcmd.Parameters.Clear()
        rcmd.Parameters.AddWithValue("@FISREF", If(GridView6.GetRowCellValue(GridView6.FocusedRowHandle, "ID"), DBNull.Value))
        rrs = rcmd.ExecuteReader
        Do While rrs.Read
            kopyasayisi = 1
            ' Lines with track type "2" are expanded into one row per unit; the quantity is
            ' converted implicitly to an Integer, so MIKTAR 5 gives five rows, and 0 gives no
            ' rows, which drops that line.
            If rrs("TRACKTYPE") = "2" Then
                kopyasayisi = rrs("MIKTAR")
            End If
            For i As Integer = 1 To kopyasayisi
                yazrow = rapor.Rapordata1.KONTROL_FORM_TABLO.NewRow
                yazrow("URUNKODU") = rrs("CODE").ToString
                yazrow("URUNADI") = rrs("NAME").ToString
                yazrow("BIRIM") = rrs("BIRIM").ToString
                yazrow("MIKTAR") = rrs("MIKTAR").ToString
                ' Each expanded row shows a quantity of 1 instead of the line total.
                If rrs("TRACKTYPE") = "2" Then
                    yazrow("MIKTAR") = "1"
                End If
                rapor.Rapordata1.KONTROL_FORM_TABLO.Rows.Add(yazrow)
            Next
        Loop
        rrs.Close()
        rcmd.Parameters.Clear()
        Cursor = Cursors.Default
        If yazdirmasecimi = "1" Then
            tool.ShowPreview()
        End If
        If yazdirmasecimi = "2" Then
            tool.Print()
        End If
    End Sub

    Private Sub BarButtonItem7_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem7.ItemClick
        ' The quality form is shown modally and disposed once it closes.
        proseskaliteformkayit.ShowDialog()
        proseskaliteformkayit.Dispose()
    End Sub

    Private Sub kalitekontrolmenu_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles kalitekontrolmenu.ItemClick
        Dim secimform As New proseskaliteformkayit
        secimform.SecimFormuOlarakAyarla()
        If secimform.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' The chosen record's ID and the focused receipt's ID are passed on, so the records
            ' form opens for that receipt.
            Dim form As New proseskaliteformkayitlar(secimform.SelectedRow.ID, CInt(GridView6.GetRowCellValue(GridView6.FocusedRowHandle, "ID")))
            form.ShowDialog()
            form.Dispose()
        End If
        ' The selection form is disposed whether the user confirmed or cancelled.
        secimform.Dispose()
    End Sub
End Class
