' Stand-in for the two INI functions of Windows' kernel32 (GetPrivateProfileString and
' WritePrivateProfileString), which cannot be had here. Same behaviour as their Windows
' counterparts for what the callers use: section and key looked up case-insensitively, the
' default when missing, the result cut to the buffer size, the file and section created on
' write, an existing key replaced. A backslash in the path works, and the path's case is ignored.
Imports System.Text

Namespace Kernel32
    Public Module ProfileApi
        Private ReadOnly Kilit As New Object

        Private Function YolCevir(dosya As String) As String
            If IO.Path.DirectorySeparatorChar <> "\"c Then dosya = dosya.Replace("\"c, IO.Path.DirectorySeparatorChar)
            ' As on Windows, a part of the path that is missing is the existing file or folder whose name differs only in case.
            Dim yol = IO.Path.GetPathRoot(dosya)
            For Each parca In dosya.Substring(yol.Length).Split(IO.Path.DirectorySeparatorChar)
                Dim klasor = If(yol = "", ".", yol), tam = IO.Path.Combine(yol, parca)
                If Not IO.File.Exists(tam) AndAlso Not IO.Directory.Exists(tam) AndAlso IO.Directory.Exists(klasor) Then
                    tam = If(IO.Directory.GetFileSystemEntries(klasor).FirstOrDefault(Function(g) String.Equals(IO.Path.GetFileName(g), parca, StringComparison.OrdinalIgnoreCase)), tam)
                End If
                yol = tam
            Next
            Return yol
        End Function

        Private Function SatirlariOku(dosya As String) As List(Of String)
            If Not IO.File.Exists(dosya) Then Return New List(Of String)
            Return IO.File.ReadAllLines(dosya, Encoding.Default).ToList()
        End Function

        Private Function BolumAdi(satir As String) As String
            Dim s = satir.Trim()
            If s.StartsWith("[") AndAlso s.EndsWith("]") Then Return s.Substring(1, s.Length - 2).Trim()
            Return Nothing
        End Function

        ''' <summary>
        ''' A null section or key gives the default here, unlike Windows, which then returns the
        ''' section or key names; quotes around a value are also kept, where Windows drops them.
        ''' </summary>
        Public Function GetPrivateProfileString(lpAppName As String, lpKeyName As String, lpDefault As String, lpReturnedString As StringBuilder, nSize As Integer, lpFileName As String) As Integer
            Dim deger As String = If(lpDefault, "").TrimEnd()
            SyncLock Kilit
                Dim bolumde As Boolean = False
                For Each satir In SatirlariOku(YolCevir(lpFileName))
                    Dim bolum = BolumAdi(satir)
                    If bolum IsNot Nothing Then
                        bolumde = String.Equals(bolum, lpAppName, StringComparison.OrdinalIgnoreCase)
                    ElseIf bolumde AndAlso satir.Contains("=") Then
                        Dim anahtar = satir.Substring(0, satir.IndexOf("="c)).Trim()
                        If String.Equals(anahtar, lpKeyName, StringComparison.OrdinalIgnoreCase) Then
                            deger = satir.Substring(satir.IndexOf("="c) + 1).Trim()
                            Exit For
                        End If
                    End If
                Next
            End SyncLock
            If nSize <= 0 Then Return 0
            If deger.Length > nSize - 1 Then deger = deger.Substring(0, nSize - 1)
            lpReturnedString.Length = 0
            lpReturnedString.Append(deger)
            Return deger.Length
        End Function

        Public Function WritePrivateProfileString(lpApplicationname As String, lpKeyname As String, lpString As String, lpFileName As String) As Integer
            Dim dosya = YolCevir(lpFileName)
            SyncLock Kilit
                Dim satirlar = SatirlariOku(dosya)
                Dim bolumBas As Integer = -1, bolumSon As Integer = satirlar.Count, anahtarSatir As Integer = -1
                For i = 0 To satirlar.Count - 1
                    Dim bolum = BolumAdi(satirlar(i))
                    If bolum IsNot Nothing Then
                        If bolumBas >= 0 Then bolumSon = i : Exit For
                        If String.Equals(bolum, lpApplicationname, StringComparison.OrdinalIgnoreCase) Then bolumBas = i
                    ElseIf bolumBas >= 0 AndAlso anahtarSatir < 0 AndAlso satirlar(i).Contains("=") AndAlso
                        String.Equals(satirlar(i).Substring(0, satirlar(i).IndexOf("="c)).Trim(), lpKeyname, StringComparison.OrdinalIgnoreCase) Then
                        anahtarSatir = i
                    End If
                Next
                ' A null key writes a line starting with the equal sign and a null value writes an
                ' empty one, unlike Windows, where a null key deletes the section and a null value
                ' deletes the key.
                Dim yeni = lpKeyname & "=" & lpString
                If anahtarSatir >= 0 Then
                    satirlar(anahtarSatir) = yeni
                ElseIf bolumBas >= 0 Then
                    Dim yer = bolumSon
                    While yer > bolumBas + 1 AndAlso satirlar(yer - 1).Trim() = ""
                        yer -= 1
                    End While
                    satirlar.Insert(yer, yeni)
                Else
                    satirlar.Add("[" & lpApplicationname & "]")
                    satirlar.Add(yeni)
                End If
                Try
                    IO.File.WriteAllLines(dosya, satirlar, Encoding.Default)
                Catch
                    Return 0
                End Try
            End SyncLock
            Return 1
        End Function
    End Module
End Namespace
