' Adds extension helpers for moving data between DataTables and typed objects, for formatting
' TimeSpans as Turkish unit text or a packed integer, for describing enums, and for reading
' decimal strings whatever their separator. All methods are independent of one another, except
' that ConvertTo relies on CheckNullableType for its type check, and none of them keeps state.
Imports System.Runtime.CompilerServices
Imports System.Reflection
Imports System.ComponentModel.DataAnnotations

Public Module Extensions
    <Extension()>
    Public Function ConvertTo(Of T As {New, Class})(ByVal table As DataTable) As List(Of T)
        Dim results As New List(Of T)
        For Each row As DataRow In table.Rows
            Dim obj As New T
            For Each prop As PropertyInfo In GetType(T).GetProperties
                If table.Columns.Contains(prop.Name) AndAlso Not IsDBNull(row.Item(prop.Name)) AndAlso (table.Columns(prop.Name).DataType = prop.PropertyType OrElse prop.PropertyType.IsEnum OrElse CheckNullableType(prop, table.Columns(prop.Name).DataType)) Then
                    prop.SetValue(obj, row.Item(prop.Name), Nothing)
                End If
            Next
            results.Add(obj)
        Next
        Return results
    End Function

    ''' <summary>
    ''' Returns true when the property type is generic and its first type argument is exactly the
    ''' column type, e.g. an Integer? property against an Int32 column.
    ''' </summary>
    Private Function CheckNullableType(ByVal [property] As PropertyInfo, ByVal dataType As Type) As Boolean
        If Not [property].PropertyType.IsGenericType Then Return False
        Return [property].PropertyType.GetGenericArguments()(0) Is dataType
    End Function
    <Extension()>
    Public Function AddColumn(Of T)(ByVal dataTable As DataTable, ByVal name As String, Optional ByVal caption As String = "", Optional ByVal defaultValue As Object = Nothing) As DataColumn
        If dataTable Is Nothing Then Throw New ArgumentNullException(NameOf(dataTable))
        If String.IsNullOrWhiteSpace(name) Then Throw New ArgumentNullException(NameOf(name))
        Dim column As DataColumn = dataTable.Columns.Add(name, GetType(T))
        ' Caption and default are applied only when supplied, so otherwise the column keeps its
        ' standard values.
        If Not String.IsNullOrWhiteSpace(caption) Then column.Caption = caption
        If defaultValue IsNot Nothing Then column.DefaultValue = defaultValue
        Return column
    End Function
    <Extension()>
    Public Function ToStringTR(ByVal ts As TimeSpan) As String
        ' Units that are zero are left out, so 90061 seconds give "1 Gün 1 Saat 1 Dakika 1
        ' Saniye", and a 500 ms span gives an empty string.
        If ts.Ticks = 0 Then Return "0"
        Dim prefix As String = If(ts.Ticks < 0, "- ", String.Empty)
        ts = New TimeSpan(Math.Abs(ts.Ticks))
        Dim parts As New List(Of String)
        If ts.Days > 0 Then parts.Add(String.Format("{0} Gün", ts.Days))
        If ts.Hours > 0 Then parts.Add(String.Format("{0} Saat", ts.Hours))
        If ts.Minutes > 0 Then parts.Add(String.Format("{0} Dakika", ts.Minutes))
        If ts.Seconds > 0 Then parts.Add(String.Format("{0} Saniye", ts.Seconds))
        Return prefix + String.Join(" ", parts)
    End Function
    <Extension()>
    Public Function ToStringTRHours(ByVal ts As TimeSpan) As String
        If ts.Ticks = 0 Then Return "0"
        Dim prefix As String = If(ts.Ticks < 0, "- ", String.Empty)
        ts = New TimeSpan(Math.Abs(ts.Ticks))
        Dim parts As New List(Of String)
        ' Days are folded into hours, so 1 day 2 hours 5 minutes give "26 Saat 5 Dakika".
        If ts.Days * 24 + ts.Hours > 0 Then parts.Add(String.Format("{0} Saat", ts.Days * 24 + ts.Hours))
        If ts.Minutes > 0 Then parts.Add(String.Format("{0} Dakika", ts.Minutes))
        If ts.Seconds > 0 Then parts.Add(String.Format("{0} Saniye", ts.Seconds))
        Return prefix + String.Join(" ", parts)
    End Function

    <Extension()>
    Public Sub AddRow(ByVal dataTable As DataTable, ByVal ParamArray items() As Object)
        If dataTable Is Nothing Then Throw New ArgumentNullException(NameOf(dataTable))
        ' Items fill columns by position; fewer items leave the remaining columns at their
        ' defaults.
        If items Is Nothing OrElse items.Length = 0 Then Return
        Dim dataRow As DataRow = dataTable.NewRow()
        Dim i As Integer = 0
        For Each item As Object In items
            dataRow(i) = item
            i += 1
        Next
        dataTable.Rows.Add(dataRow)
    End Sub
    <Extension()>
    Public Function IsValid(ByVal e As [Enum]) As Boolean
        ' A value cast from an undeclared number, such as 99, returns false.
        Return [Enum].IsDefined(e.GetType(), e)
    End Function
    <Extension()>
    Public Function ToDisplayString(ByVal e As [Enum]) As String
        ' An undeclared value has no matching member, so its numeric text is returned.
        Dim member As MemberInfo = e.GetType().GetMember(e.ToString()).FirstOrDefault()
        If member Is Nothing Then Return e.ToString()
        Dim display As DisplayAttribute = member.GetCustomAttributes(GetType(DisplayAttribute), True).Cast(Of DisplayAttribute)().FirstOrDefault()
        Return If(display Is Nothing, e.ToString(), display.Name)
    End Function
    <Extension()>
    Public Function ParseDoubleNoCulture(ByVal value As String) As Double

        ' Either a comma or a dot is taken as the decimal separator and is parsed as a dot; any
        ' text that fails the pattern yields 0.
        If System.Text.RegularExpressions.Regex.IsMatch(value, "^[+|-]?[0-9]+((,|\.)[0-9]*)?$") Then
            Return Double.Parse(value.Replace(",", "."), New System.Globalization.CultureInfo("en-US"))
        End If
        Return 0
    End Function

    <Extension()>
    Public Function ToLOGOInt32(ByVal time As TimeSpan) As Integer
        ' Days and milliseconds are dropped; for example, 1:02:03 gives 16777216 + 131072 + 768 =
        ' 16909056.
        Return time.Hours * 256 * 256 * 256 + time.Minutes * 256 * 256 + time.Seconds * 256
    End Function


End Module
