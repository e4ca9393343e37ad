' Stand-in for the commercial WinForms suite's reports (namespaces DevExpress.XtraReports and
' DevExpress.XtraPrinting), on plain WinForms. A report keeps its data and a layout of its own
' (title, data member, fields shown, column count) saved as "key=value" lines; the preview lists
' the rows it would print, printing draws them in the layout's columns, and the designer edits
' the layout.
Imports System.ComponentModel
Imports System.Drawing.Printing

Namespace DevExpress.XtraReports.UI
    Public Class MultiColumn
        Public Property ColumnCount As Integer = 1
    End Class

    Public Class DetailBand
        Public ReadOnly Property MultiColumn As New MultiColumn
    End Class

    Public Class XtraReport
        Inherits Component
        Public Property DataSource As Object
        Public Property DisplayName As String = ""
        Public ReadOnly Property Detail As New DetailBand
        Friend Baslik As String = ""
        Friend Tablo As String = ""
        Friend Alanlar As New List(Of String)

        Public Sub LoadLayout(akim As Stream)
            Baslik = ""
            Tablo = ""
            Alanlar = New List(Of String)
            Detail.MultiColumn.ColumnCount = 1
            Dim okuyucu As New StreamReader(akim, Text.Encoding.UTF8)
            Do While okuyucu.Peek >= 0
                Dim satir = okuyucu.ReadLine()
                Dim i = satir.IndexOf("="c)
                If i < 0 Then Continue Do
                Dim deger = satir.Substring(i + 1)
                Select Case satir.Substring(0, i).Trim()
                    Case "Title" : Baslik = deger
                    Case "DataMember" : Tablo = deger.Trim()
                    Case "Fields" : Alanlar = deger.Split({","c}, StringSplitOptions.RemoveEmptyEntries).Select(Function(a) a.Trim()).ToList()
                    Case "ColumnCount" : Detail.MultiColumn.ColumnCount = Math.Max(1, CInt(deger))
                End Select
            Loop
        End Sub

        Public Sub SaveLayout(akim As Stream)
            Dim yazici As New StreamWriter(akim, New Text.UTF8Encoding(False))
            yazici.WriteLine("Title=" & Baslik)
            yazici.WriteLine("DataMember=" & Tablo)
            yazici.WriteLine("Fields=" & String.Join(",", Alanlar))
            yazici.WriteLine("ColumnCount=" & Detail.MultiColumn.ColumnCount)
            yazici.Flush()
        End Sub

        ''' <summary>
        ''' Only a DataSet holding a table named by the data member yields rows; any other data
        ''' source, a DataTable or a list included, gives an empty table, whereas DevExpress reports
        ''' also bind directly to those.
        ''' </summary>
        Friend Function Veri() As DataTable
            Dim ds = TryCast(DataSource, DataSet)
            If ds Is Nothing OrElse Not ds.Tables.Contains(Tablo) Then Return New DataTable
            Return ds.Tables(Tablo)
        End Function

        Friend Function Satirlar() As DataTable
            Dim t = Veri()
            Return t.DefaultView.ToTable(False, Alanlar.Where(Function(a) t.Columns.Contains(a)).ToArray())
        End Function

        ' Draws the rows from index ilk on one page, each row a box of its fields' values in the
        ' layout's columns, and returns the index of the first row left for the next page.
        Friend Function SayfaCiz(g As Graphics, alan As Rectangle, satirlar As DataTable, ilk As Integer) As Integer
            Dim yazi As New Font(FontFamily.GenericSansSerif, 8)
            Dim bicim As New StringFormat(StringFormatFlags.NoWrap) With {.Trimming = StringTrimming.EllipsisCharacter}
            Dim y = alan.Top
            If Baslik <> "" Then
                Dim kalin As New Font(FontFamily.GenericSansSerif, 12, FontStyle.Bold)
                g.DrawString(Baslik, kalin, Brushes.Black, alan.Left, y)
                y += CInt(kalin.GetHeight(g)) + 8
            End If
            Dim sutun = Math.Max(1, Detail.MultiColumn.ColumnCount)
            Dim genislik = alan.Width \ sutun
            Dim satirYuksekligi = CInt(yazi.GetHeight(g)) + 2
            Dim kutuYuksekligi = Math.Max(1, satirlar.Columns.Count) * satirYuksekligi + 12
            Dim sira = ilk
            Do While sira < satirlar.Rows.Count AndAlso (y + kutuYuksekligi <= alan.Bottom OrElse sira = ilk)
                For s = 0 To sutun - 1
                    If sira >= satirlar.Rows.Count Then Exit For
                    Dim kutu As New Rectangle(alan.Left + s * genislik, y, genislik - 4, kutuYuksekligi - 4)
                    g.DrawRectangle(Pens.Gray, kutu)
                    For a = 0 To satirlar.Columns.Count - 1
                        g.DrawString(satirlar.Rows(sira)(a).ToString(), yazi, Brushes.Black, New RectangleF(kutu.Left + 3, kutu.Top + 3 + a * satirYuksekligi, kutu.Width - 6, satirYuksekligi), bicim)
                    Next
                    sira += 1
                Next
                y += kutuYuksekligi
            Loop
            Return sira
        End Function
    End Class

    Public Class ReportPrintTool
        Private ReadOnly Rapor As XtraReport

        Public Sub New(rapor As XtraReport)
            Me.Rapor = rapor
        End Sub

        Public Sub ShowPreview()
            Dim form As New Form With {.Text = If(Rapor.DisplayName = "", "Önizleme", Rapor.DisplayName), .Size = New Size(900, 600), .StartPosition = FormStartPosition.CenterScreen}
            Dim liste As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False, .DataSource = Rapor.Satirlar()}
            Dim baslik As New Label With {.Dock = DockStyle.Top, .Height = 32, .Text = Rapor.Baslik & "   (" & Rapor.Detail.MultiColumn.ColumnCount & " sütun)", .Font = New Font(FontFamily.GenericSansSerif, 12, FontStyle.Bold)}
            form.Controls.Add(liste)
            form.Controls.Add(baslik)
            form.Show()
        End Sub

        Public Sub Print()
            Dim belge As New PrintDocument With {.DocumentName = Rapor.DisplayName}
            If Not belge.PrinterSettings.IsValid Then
                MessageBox.Show("Yüklü bir yazıcı bulunamadı.", "Yazdır", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return
            End If
            Dim satirlar = Rapor.Satirlar()
            Dim sira = 0
            AddHandler belge.PrintPage, Sub(s, e)
                                            sira = Rapor.SayfaCiz(e.Graphics, e.MarginBounds, satirlar, sira)
                                            e.HasMorePages = sira < satirlar.Rows.Count
                                        End Sub
            belge.Print()
            belge.Dispose()
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraReports.UserDesigner
    Public Enum ReportCommand
        None
    End Enum

    Public Enum CommandVisibility
        None
        All
    End Enum

    Public Enum ReportState
        None
        Changed
    End Enum

    ' The design surface: the report's title, its column count and the fields it shows, checked
    ' in a list of its data member's columns.
    Public Class XRDesignPanel
        Inherits UserControl
        Public Property ReportState As ReportState
        Public ReadOnly Property Report As UI.XtraReport
        Private ReadOnly Baslik As New TextBox With {.Location = New Point(110, 12), .Width = 300}
        Private ReadOnly Sutun As New NumericUpDown With {.Location = New Point(110, 44), .Minimum = 1, .Maximum = 50}
        Private ReadOnly Alanlar As New CheckedListBox With {.Location = New Point(110, 76), .Size = New Size(300, 300), .CheckOnClick = True, .Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left}
        Private ReadOnly Tablo As New Label With {.Location = New Point(420, 76), .AutoSize = True}

        Public Sub New()
            Controls.Add(New Label With {.Text = "Başlık", .Location = New Point(12, 15), .AutoSize = True})
            Controls.Add(New Label With {.Text = "Sütun Sayısı", .Location = New Point(12, 47), .AutoSize = True})
            Controls.Add(New Label With {.Text = "Alanlar", .Location = New Point(12, 79), .AutoSize = True})
            Controls.AddRange({Baslik, Sutun, Alanlar, Tablo})
            AddHandler Baslik.TextChanged, Sub() Degistir(Sub(r) r.Baslik = Baslik.Text)
            AddHandler Sutun.ValueChanged, Sub() Degistir(Sub(r) r.Detail.MultiColumn.ColumnCount = CInt(Sutun.Value))
            XtraEditors.SpinEdit.YaziyiTut(Sutun)
            AddHandler Alanlar.ItemCheck, Sub(s, e) Degistir(Sub(r) r.Alanlar = Enumerable.Range(0, Alanlar.Items.Count).Where(Function(i) If(i = e.Index, e.NewValue = CheckState.Checked, Alanlar.GetItemChecked(i))).Select(Function(i) CStr(Alanlar.Items(i))).ToList())
        End Sub

        Private Sub Degistir(islem As Action(Of UI.XtraReport))
            If Report Is Nothing Then Return
            islem(Report)
            ReportState = ReportState.Changed
        End Sub

        Public Sub OpenReport(rapor As UI.XtraReport)
            _Report = Nothing
            Dim secili = rapor.Alanlar
            Alanlar.Items.Clear()
            For Each ad In secili.Union(rapor.Veri().Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName))
                Alanlar.Items.Add(ad, secili.Contains(ad))
            Next
            Baslik.Text = rapor.Baslik
            Sutun.Value = Math.Min(Sutun.Maximum, rapor.Detail.MultiColumn.ColumnCount)
            Tablo.Text = "Tablo: " & rapor.Tablo
            Text = rapor.DisplayName
            _Report = rapor
            ReportState = ReportState.None
        End Sub
    End Class

    ' Opens each report in a design panel, a document of its tabbed manager shown in the
    ' container control.
    Public Class XRDesignMdiController
        Inherits Component
        Private ReadOnly Gorunurluk As New Dictionary(Of ReportCommand, CommandVisibility)
        Public ReadOnly Property XtraTabbedMdiManager As New XtraBars.Docking2010.DocumentManager
        Public ReadOnly Property ActiveDesignPanel As XRDesignPanel

        Public Sub New()
        End Sub

        Public Sub New(kap As IContainer)
            kap.Add(Me)
        End Sub

        Public WriteOnly Property ContainerControl As Control
            Set(value As Control)
                Dim alan As New Panel With {.Dock = DockStyle.Fill}
                value.Controls.Add(alan)
                alan.BringToFront()
                XtraTabbedMdiManager.ClientControl = alan
            End Set
        End Property

        ''' <summary>
        ''' The visibility is only recorded in the dictionary and read nowhere here, so no designer
        ''' command is hidden or shown, unlike the DevExpress controller, which applies it to the
        ''' designer's commands.
        ''' </summary>
        Public Sub SetCommandVisibility(komut As ReportCommand, gorunum As CommandVisibility)
            Gorunurluk(komut) = gorunum
        End Sub

        Public Sub OpenReport(rapor As UI.XtraReport)
            _ActiveDesignPanel = New XRDesignPanel
            ActiveDesignPanel.OpenReport(rapor)
            XtraTabbedMdiManager.View.AddDocument(ActiveDesignPanel)
        End Sub
    End Class

    Public Class XRDesignRibbonPage
        Inherits XtraBars.Ribbon.RibbonPage
    End Class

    Public Class XRHtmlRibbonPage
        Inherits XtraBars.Ribbon.RibbonPage
    End Class

    Public Class XRDesignRibbonPageGroup
        Inherits XtraBars.Ribbon.RibbonPageGroup
    End Class

    Public Class XRDesignDockManager
        Inherits XtraBars.Docking.DockManager
    End Class

    Public Class DesignControlContainer
        Inherits XtraBars.Docking.ControlContainer
    End Class

    ''' <summary>
    ''' This and the dock panels below add no members to their base, so none of them holds an error
    ''' list, tool box, field list, property grid or other designer content as the DevExpress panels
    ''' do.
    ''' </summary>
    Public Class ErrorListDockPanel
        Inherits XtraBars.Docking.DockPanel
    End Class

    Public Class GroupAndSortDockPanel
        Inherits XtraBars.Docking.DockPanel
    End Class

    Public Class ToolBoxDockPanel
        Inherits XtraBars.Docking.DockPanel
    End Class

    Public Class FieldListDockPanel
        Inherits XtraBars.Docking.DockPanel
    End Class

    Public Class ReportExplorerDockPanel
        Inherits XtraBars.Docking.DockPanel
    End Class

    Public Class ReportGalleryDockPanel
        Inherits XtraBars.Docking.DockPanel
    End Class

    Public Class PropertyGridDockPanel
        Inherits XtraBars.Docking.DockPanel
    End Class
End Namespace

Namespace DevExpress.XtraPrinting.Preview
    Public Class PrintPreviewRibbonPage
        Inherits XtraBars.Ribbon.RibbonPage
    End Class

    Public Class PrintPreviewRibbonPageGroup
        Inherits XtraBars.Ribbon.RibbonPageGroup
    End Class
End Namespace
