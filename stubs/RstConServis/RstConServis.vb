' Stand-in for the control service (RstConServis.exe) that posts the program's objects into the
' ERP. "i" (install) does nothing here. "start" serves on 127.0.0.1 at [controlserver] port of
' the DepoSetting.ini one folder up, unless something already listens there. It keeps each posted
' object's XML in data\<reference>.<object type>.xml beside the exe and answers with the new
' reference; take-back removes the file. Frames as in stubs/Libraries/RstConServisControl.vb.
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading
Imports Op = RstConServisControl.ControlClass.LogoObjectControlType

Module RstConServis
    Private ReadOnly Kilit As New Object
    Private oturumAcik As Boolean
    Private veriKlasoru As String

    ' Shelled as "<program folder>\RstConServis\RstConServis.exe", Mono starts it with that literal
    ' path: the app base is then wrong, so the folder comes from the exe's own path and Libraries.dll
    ' is loaded from there before anything uses it.
    Private exeKlasoru As String

    Function Main(args As String()) As Integer
        If args.Length = 0 OrElse args(0).ToLowerInvariant() <> "start" Then Return 0
        exeKlasoru = Path.GetDirectoryName(Path.GetFullPath(Reflection.Assembly.GetEntryAssembly().Location.Replace("\"c, Path.DirectorySeparatorChar)))
        AddHandler AppDomain.CurrentDomain.AssemblyResolve,
            Function(o, e)
                Dim dll = Path.Combine(exeKlasoru, New Reflection.AssemblyName(e.Name).Name & ".dll")
                Return If(File.Exists(dll), Reflection.Assembly.LoadFrom(dll), Nothing)
            End Function
        Return Baslat()
    End Function

    <Runtime.CompilerServices.MethodImpl(Runtime.CompilerServices.MethodImplOptions.NoInlining)>
    Private Function Baslat() As Integer
        Dim ini = Path.Combine(Path.GetDirectoryName(exeKlasoru), "DepoSetting.ini")
        Dim sb As New StringBuilder(255)
        Kernel32.ProfileApi.GetPrivateProfileString("controlserver", "port", "", sb, sb.Capacity, ini)
        Dim port As Integer
        If Not Integer.TryParse(sb.ToString(), port) Then Return 1
        veriKlasoru = Path.Combine(exeKlasoru, "data")
        Directory.CreateDirectory(veriKlasoru)
        Try
            Using t As New TcpClient
                t.Connect(IPAddress.Loopback, port)
            End Using
            Return 0 ' another instance already serves this port
        Catch ex As SocketException
        End Try
        Dim dinleyici As New TcpListener(IPAddress.Loopback, port)
        dinleyici.Server.ExclusiveAddressUse = True
        Try
            dinleyici.Start()
        Catch ex As SocketException
            Return 0
        End Try
        Do
            Dim c = dinleyici.AcceptTcpClient()
            Dim th As New Thread(Sub() Hizmet(c)) With {.IsBackground = True}
            th.Start()
        Loop
    End Function

    Private Sub Hizmet(c As TcpClient)
        Try
            Using c
                Dim s = c.GetStream()
                Dim r As New BinaryReader(s)
                Dim w As New BinaryWriter(s)
                Do
                    Dim n = r.ReadInt32()
                    Dim istek = r.ReadBytes(n)
                    If istek.Length <> n OrElse n < 8 Then Exit Do
                    Dim cevap As Byte()
                    Dim ok As Boolean
                    SyncLock Kilit
                        Dim metin As String = Nothing
                        ok = Isle(CType(BitConverter.ToInt32(istek, 0), Op), BitConverter.ToInt32(istek, 4), istek.Skip(8).ToArray(), metin)
                        cevap = Encoding.UTF8.GetBytes(metin)
                    End SyncLock
                    w.Write(cevap.Length + 1)
                    w.Write(CByte(If(ok, 1, 0)))
                    w.Write(cevap)
                    w.Flush()
                Loop
            End Using
        Catch ex As IOException
        End Try
    End Sub

    ' Carries out one request; metin gets the answer, or the error text when it returns False.
    Private Function Isle(islem As Op, nesneTuru As Integer, veri As Byte(), ByRef metin As String) As Boolean
        Select Case islem
            Case Op.IsLoggedIn
                metin = If(oturumAcik, "ok", "Logo oturumu açık değil.")
                Return oturumAcik
            Case Op.Login
                oturumAcik = True
                metin = "ok"
                Return True
            Case Op.AppendObject, Op.DeleteObject
                If Not oturumAcik Then
                    metin = "Logo oturumu açık değil."
                    Return False
                End If
                If islem = Op.AppendObject Then Return Ekle(nesneTuru, Encoding.UTF8.GetString(veri), metin)
                Dim ref As Integer, refMetni = Encoding.UTF8.GetString(veri).Trim()
                Dim dosya = Path.Combine(veriKlasoru, If(Integer.TryParse(refMetni, ref), ref, 0) & "." & nesneTuru & ".xml")
                If ref <= 0 OrElse Not File.Exists(dosya) Then
                    metin = "Geri alınacak kayıt bulunamadı (tür " & nesneTuru & ", referans " & refMetni & ")."
                    Return False
                End If
                File.Delete(dosya)
                metin = "ok"
                Return True
        End Select
        metin = "Bilinmeyen işlem: " & CInt(islem)
        Return False
    End Function

    Private Function Ekle(nesneTuru As Integer, xml As String, ByRef metin As String) As Boolean
        Try
            Dim d As New Xml.XmlDocument
            d.LoadXml(xml)
        Catch ex As Xml.XmlException
            metin = "XML hatalı: " & ex.Message
            Return False
        End Try
        Dim sayac = Path.Combine(veriKlasoru, "lastref.txt")
        Dim ref As Integer = 0
        If File.Exists(sayac) Then Integer.TryParse(File.ReadAllText(sayac).Trim(), ref)
        ref += 1
        File.WriteAllText(sayac, ref.ToString())
        File.WriteAllText(Path.Combine(veriKlasoru, ref & "." & nesneTuru & ".xml"), xml, Encoding.UTF8)
        metin = "ok|logicalref|" & ref
        Return True
    End Function
End Module
