' Stand-in for AngelORM, the small ORM over System.Data.SqlClient that the program's Engine
' inherits: one table per class (named after it, key column ID, an identity), properties mapped to
' columns by name. Where takes a lambda that is turned into a parameterized WHERE clause. While a
' transaction is open every call of the engine runs on its connection.
Imports System.Data.SqlClient
Imports System.Linq.Expressions
Imports System.Reflection

Namespace AngelORM
    Public Class Engine
        Private ReadOnly Baglanti As String
        Friend Acik As Transaction

        Public Sub New(connectionString As String)
            Baglanti = connectionString
        End Sub

        Public Function [Select](Of T As New)() As SelectOperation(Of T)
            Return New SelectOperation(Of T)(Me)
        End Function

        Public Function BeginTransaction() As Transaction
            Dim cn As New SqlConnection(Baglanti)
            cn.Open()
            Acik = New Transaction(Me, cn, cn.BeginTransaction())
            Return Acik
        End Function

        Public Sub Insert(Of T)(item As T)
            Dim alanlar = Sutunlar(GetType(T))
            Dim sql = "INSERT INTO [" & GetType(T).Name & "] (" & String.Join(", ", alanlar.Select(Function(p) "[" & p.Name & "]")) &
                ") VALUES (" & String.Join(", ", alanlar.Select(Function(p) "@" & p.Name)) & "); SELECT SCOPE_IDENTITY()"
            Dim id = Calistir(sql, Sub(c) Doldur(c, alanlar, item), Function(c) c.ExecuteScalar())
            GetType(T).GetProperty("ID").SetValue(item, Convert.ToInt32(id))
        End Sub

        Public Sub Update(Of T)(item As T)
            Dim alanlar = Sutunlar(GetType(T))
            Dim sql = "UPDATE [" & GetType(T).Name & "] SET " & String.Join(", ", alanlar.Select(Function(p) "[" & p.Name & "] = @" & p.Name)) & " WHERE ID = @ID"
            Calistir(sql, Sub(c)
                              Doldur(c, alanlar, item)
                              c.Parameters.AddWithValue("@ID", GetType(T).GetProperty("ID").GetValue(item))
                          End Sub, Function(c) c.ExecuteNonQuery())
        End Sub

        Public Sub Delete(Of T)(item As T)
            Calistir("DELETE FROM [" & GetType(T).Name & "] WHERE ID = @ID",
                     Sub(c) c.Parameters.AddWithValue("@ID", GetType(T).GetProperty("ID").GetValue(item)), Function(c) c.ExecuteNonQuery())
        End Sub

        Private Shared Function Sutunlar(tip As Type) As List(Of PropertyInfo)
            Return tip.GetProperties().Where(Function(p) p.CanRead AndAlso p.CanWrite AndAlso p.Name <> "ID").ToList()
        End Function

        Private Shared Sub Doldur(c As SqlCommand, alanlar As List(Of PropertyInfo), item As Object)
            For Each p In alanlar
                Dim prm = c.Parameters.AddWithValue("@" & p.Name, If(p.GetValue(item), DBNull.Value))
                If p.PropertyType Is GetType(Byte()) Then prm.SqlDbType = SqlDbType.VarBinary
            Next
        End Sub

        Friend Function Calistir(Of R)(sql As String, hazirla As Action(Of SqlCommand), isle As Func(Of SqlCommand, R)) As R
            If Acik IsNot Nothing Then
                Using c As New SqlCommand(sql, Acik.Baglanti, Acik.Islem)
                    hazirla(c)
                    Return isle(c)
                End Using
            End If
            Using cn As New SqlConnection(Baglanti), c As New SqlCommand(sql, cn)
                cn.Open()
                hazirla(c)
                Return isle(c)
            End Using
        End Function
    End Class

    Public Class SelectOperation(Of T As New)
        Private ReadOnly Motor As Engine
        Private ReadOnly Kosullar As New List(Of Expression)

        Friend Sub New(motor As Engine)
            Me.Motor = motor
        End Sub

        Public Function Where(predicate As Expression(Of Func(Of T, Boolean))) As SelectOperation(Of T)
            Kosullar.Add(predicate.Body)
            Return Me
        End Function

        Public Function ToList() As List(Of T)
            Dim degerler As New List(Of Object)
            Dim sql = "SELECT * FROM [" & GetType(T).Name & "]"
            If Kosullar.Count > 0 Then sql &= " WHERE " & String.Join(" AND ", Kosullar.Select(Function(k) Cevir(k, degerler)))
            Return Motor.Calistir(Of List(Of T))(sql, Sub(c)
                                                          For i = 0 To degerler.Count - 1
                                                              c.Parameters.AddWithValue("@w" & i, If(degerler(i), DBNull.Value))
                                                          Next
                                                      End Sub, AddressOf Oku)
        End Function

        Private Shared Function Oku(c As SqlCommand) As List(Of T)
            Dim liste As New List(Of T)
            Using rd = c.ExecuteReader()
                While rd.Read()
                    Dim item As New T
                    For i = 0 To rd.FieldCount - 1
                        Dim p = GetType(T).GetProperty(rd.GetName(i), BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.IgnoreCase)
                        If p Is Nothing OrElse Not p.CanWrite OrElse rd.IsDBNull(i) Then Continue For
                        Dim tip = If(Nullable.GetUnderlyingType(p.PropertyType), p.PropertyType)
                        Dim v = rd.GetValue(i)
                        p.SetValue(item, If(TypeOf v Is Byte(), v, Convert.ChangeType(v, tip)))
                    Next
                    liste.Add(item)
                End While
            End Using
            Return liste
        End Function

        Private Shared Function Cevir(e As Expression, degerler As List(Of Object)) As String
            If e.NodeType = ExpressionType.Convert OrElse e.NodeType = ExpressionType.ConvertChecked Then Return Cevir(CType(e, UnaryExpression).Operand, degerler)
            Dim b = TryCast(e, BinaryExpression)
            Dim op = If(e.NodeType = ExpressionType.Equal, "=", If(e.NodeType = ExpressionType.NotEqual, "<>", If(e.NodeType = ExpressionType.AndAlso, "AND", Nothing)))
            If op IsNot Nothing Then Return "(" & Cevir(b.Left, degerler) & " " & op & " " & Cevir(b.Right, degerler) & ")"
            Dim m = TryCast(e, MemberExpression)
            If m IsNot Nothing AndAlso TypeOf m.Expression Is ParameterExpression Then
                Return "[" & m.Member.Name & "]"
            End If
            degerler.Add(Expression.Lambda(e).Compile().DynamicInvoke())
            Return "@w" & (degerler.Count - 1)
        End Function
    End Class

    Public Class Transaction
        Implements IDisposable
        Private ReadOnly Motor As Engine
        Friend ReadOnly Baglanti As SqlConnection
        Friend ReadOnly Islem As SqlTransaction

        Friend Sub New(motor As Engine, baglanti As SqlConnection, islem As SqlTransaction)
            Me.Motor = motor
            Me.Baglanti = baglanti
            Me.Islem = islem
        End Sub

        Public Sub Commit()
            Islem.Commit()
        End Sub

        Public Sub Rollback()
            Islem.Rollback()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            If Motor.Acik Is Me Then Motor.Acik = Nothing
            Islem.Dispose()
            Baglanti.Dispose()
        End Sub
    End Class
End Namespace
