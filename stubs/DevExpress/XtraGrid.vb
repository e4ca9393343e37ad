' Stand-in for the commercial WinForms suite's grid (namespace DevExpress.XtraGrid and below), on
' plain WinForms: a view keeps its columns, whose layout it saves to and restores from XML.
Imports System.Xml.Linq

Namespace DevExpress.XtraGrid.Columns
    Public Class GridColumn
        Public Property Name As String = ""
        Public Property FieldName As String = ""
        Public Property Caption As String = ""
        Public Property Width As Integer = 75
        Public Property Visible As Boolean = True
        Public Property VisibleIndex As Integer = -1
    End Class

    Public Class GridColumnCollection
        Inherits List(Of GridColumn)
        Default Public Overloads ReadOnly Property Item(fieldName As String) As GridColumn
            Get
                Return Find(Function(c) c.FieldName = fieldName)
            End Get
        End Property
    End Class
End Namespace

Namespace DevExpress.XtraGrid.Views.Grid
    Public Class GridView
        Public ReadOnly Property Columns As New Columns.GridColumnCollection

        Public Sub SaveLayoutToXml(dosya As String)
            Dim xml As New XElement("Layout", Columns.Select(Function(c) New XElement("Column",
                New XAttribute("FieldName", c.FieldName), New XAttribute("Width", c.Width),
                New XAttribute("Visible", c.Visible), New XAttribute("VisibleIndex", c.VisibleIndex))))
            xml.Save(dosya.Replace("\"c, IO.Path.DirectorySeparatorChar))
        End Sub

        Public Sub RestoreLayoutFromXml(dosya As String)
            For Each sutun In XElement.Load(dosya.Replace("\"c, IO.Path.DirectorySeparatorChar)).Elements("Column")
                Dim c = Columns(CStr(sutun.Attribute("FieldName")))
                If c Is Nothing Then Continue For
                c.Width = CInt(sutun.Attribute("Width"))
                c.Visible = CBool(sutun.Attribute("Visible"))
                c.VisibleIndex = CInt(sutun.Attribute("VisibleIndex"))
            Next
        End Sub
    End Class
End Namespace
