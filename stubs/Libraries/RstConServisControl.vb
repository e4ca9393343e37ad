' Stand-in for the client library of the control service (RstConServisControl.ControlClass), with
' only the members the program calls. It talks to the stand-in service (stubs/RstConServis) over
' TCP, one request at a time. Frames: 4-byte little-endian length, then the payload.
' Request payload: Int32 operation, Int32 object type, data bytes.
' Answer payload: one byte (1 = ok, 0 = error), then the answer's data or the UTF-8 error text.
' Events are raised on the thread that created the instance or called Connection (the form's).
Imports System.Net.Sockets
Imports System.Threading

Namespace RstConServisControl
    Public Class ControlClass
        Public Enum LogoObjectControlType
            IsLoggedIn = 7
            Login = 8
            AppendObject = 9
            DeleteObject = 10
        End Enum

        Public Enum ObjectDataObjectType
            None = -1
            MaterialSlip = 1
            PurchaseDispatch = 16
            SerialLotRecords = 43
        End Enum

        Public Event ConnectionOpen()
        Public Event ConnectionClose()
        Public Event ConnectionError(ErrorStr As String)

        Public Property ErrorString As String = ""
        Public Property ReceivedData As Byte() = New Byte() {}

        Private client As TcpClient
        Private stream As NetworkStream
        Private ctx As SynchronizationContext
        Private ctxThread As Integer
        Private answer As Byte()
        Private ReadOnly answerReady As New AutoResetEvent(False)
        Private ReadOnly requestLock As New Object

        Public Sub New()
            CaptureContext()
        End Sub

        Private Sub CaptureContext()
            If SynchronizationContext.Current IsNot Nothing OrElse ctx Is Nothing Then
                ctx = SynchronizationContext.Current
                ctxThread = Thread.CurrentThread.ManagedThreadId
            End If
        End Sub

        ' Runs the handler directly on the owning thread, else posts it to the owner's context.
        Private Sub Raise(a As Action)
            If ctx Is Nothing OrElse Thread.CurrentThread.ManagedThreadId = ctxThread Then a() Else ctx.Post(Sub(s) a(), Nothing)
        End Sub

        Public ReadOnly Property GetConnection As Boolean
            Get
                Return client IsNot Nothing
            End Get
        End Property

        Public Sub Connection(ip As String, port As String)
            CaptureContext()
            Close()
            Dim c As New TcpClient
            Try
                c.Connect(ip, Integer.Parse(port))
            Catch ex As Exception
                c.Close()
                Raise(Sub() RaiseEvent ConnectionError(ex.Message))
                Raise(Sub() RaiseEvent ConnectionClose())
                Return
            End Try
            client = c
            stream = c.GetStream()
            Dim t As New Thread(Sub() ReadLoop(c)) With {.IsBackground = True}
            t.Start()
            Raise(Sub() RaiseEvent ConnectionOpen())
        End Sub

        Public Sub Close()
            Dim c = client
            client = Nothing
            If c IsNot Nothing Then c.Close()
        End Sub

        ' Reads answers until the connection ends; a lost connection raises ConnectionClose.
        Private Sub ReadLoop(c As TcpClient)
            Try
                Dim r As New IO.BinaryReader(c.GetStream())
                Do
                    Dim n = r.ReadInt32()
                    answer = r.ReadBytes(n)
                    If answer.Length <> n Then Exit Do
                    answerReady.Set()
                Loop
            Catch
            End Try
            c.Close()
            answer = Nothing
            answerReady.Set()
            If client Is c Then
                client = Nothing
                Try
                    Raise(Sub() RaiseEvent ConnectionClose())
                Catch ' the owner's context is already gone
                End Try
            End If
        End Sub

        Public Function LogoObjectControl(type As LogoObjectControlType, objectType As ObjectDataObjectType, data As Byte()) As Boolean
            SyncLock requestLock
                ReceivedData = New Byte() {}
                ErrorString = ""
                Dim s = stream
                If client Is Nothing OrElse s Is Nothing Then
                    ErrorString = "Kontrol servisine bağlantı yok."
                    Return False
                End If
                If data Is Nothing Then data = New Byte() {}
                Dim ms As New IO.MemoryStream
                Dim w As New IO.BinaryWriter(ms)
                w.Write(8 + data.Length)
                w.Write(CInt(type))
                w.Write(CInt(objectType))
                w.Write(data)
                answerReady.Reset()
                Try
                    s.Write(ms.ToArray(), 0, CInt(ms.Length))
                Catch ex As Exception
                    ErrorString = "Kontrol servisine gönderilemedi: " & ex.Message
                    Return False
                End Try
                Dim a As Byte() = Nothing
                If answerReady.WaitOne(60000) Then a = answer
                If a Is Nothing OrElse a.Length = 0 Then
                    ErrorString = "Kontrol servisinden cevap alınamadı."
                    Return False
                End If
                Dim body = a.Skip(1).ToArray()
                If a(0) = 1 Then
                    ReceivedData = body
                    Return True
                End If
                ErrorString = Text.Encoding.UTF8.GetString(body)
                Return False
            End SyncLock
        End Function
    End Class
End Namespace
