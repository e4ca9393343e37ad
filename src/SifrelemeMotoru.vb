Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' The crypto helper that Module1 uses through "With sifreleme": Rijndael (AES) keyed from the Key
''' text, with the result as Base64 or hex text. A random IV leads the encrypted bytes.
''' </summary>
Public Class SifrelemeMotoru
    Public Enum Algorithm
        Rijndael = 1
    End Enum
    Public Enum EncodingType
        BASE_64 = 1
        HEX = 2
    End Enum

    Public Property EncryptionAlgorithm As Algorithm = Algorithm.Rijndael
    Public Property Encoding As EncodingType = EncodingType.BASE_64
    Public Property Key As String = ""
    Public Property Content As String = ""
    Public Property CryptoException As Exception

    ''' <summary>
    ''' Derives a 32-byte AES key as the SHA-256 hash of the UTF-8 Key text, with Nothing taken as
    ''' empty, so the same Key text always gives the same key; the new Aes keeps the .NET defaults
    ''' of CBC with PKCS7 padding.
    ''' </summary>
    Private Function YeniAlgoritma() As Aes
        Dim aes As Aes = Aes.Create()
        Using sha As SHA256 = SHA256.Create()
            aes.Key = sha.ComputeHash(System.Text.Encoding.UTF8.GetBytes(If(Key, "")))
        End Using
        Return aes
    End Function

    ''' <summary>
    ''' Replaces Content with the 16-byte random IV followed by the ciphertext, encoded per
    ''' Encoding; e.g. 5 UTF-8 bytes pad to one 16-byte block, 32 bytes in all, giving 44 Base64 or
    ''' 64 hex characters. On any exception Content is left unchanged, the error goes to
    ''' CryptoException and False is returned.
    ''' </summary>
    Public Function EncryptString(metin As String) As Boolean
        Try
            Using aes As Aes = YeniAlgoritma()
                aes.GenerateIV()
                Dim veri As Byte() = System.Text.Encoding.UTF8.GetBytes(metin)
                Dim sifreli As Byte() = aes.CreateEncryptor().TransformFinalBlock(veri, 0, veri.Length)
                Content = Yaz(aes.IV.Concat(sifreli).ToArray())
            End Using
            Return True
        Catch ex As Exception
            CryptoException = ex
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Content must be encoded with the same Encoding and Key as when it was encrypted; a wrong key
    ''' usually fails the padding check, and input shorter than 16 bytes gives a negative count,
    ''' both ending in False with Content untouched.
    ''' </summary>
    Public Function DecryptString() As Boolean
        Try
            Dim veri As Byte() = Oku(Content)
            Using aes As Aes = YeniAlgoritma()
                aes.IV = veri.Take(16).ToArray()
                Content = System.Text.Encoding.UTF8.GetString(aes.CreateDecryptor().TransformFinalBlock(veri, 16, veri.Length - 16))
            End Using
            Return True
        Catch ex As Exception
            CryptoException = ex
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Encoding is not reset here.
    ''' </summary>
    Public Sub Clear()
        Key = ""
        Content = ""
        CryptoException = Nothing
    End Sub

    Private Function Yaz(veri As Byte()) As String
        ' Uppercase hex, two characters per byte, with BitConverter's dashes removed.
        If Encoding = EncodingType.HEX Then Return BitConverter.ToString(veri).Replace("-", "")
        Return Convert.ToBase64String(veri)
    End Function

    Private Function Oku(metin As String) As Byte()
        If Encoding = EncodingType.HEX Then
            ' Reads two characters per byte, so an odd trailing character is ignored; non-hex text
            ' throws a FormatException, which DecryptString catches.
            Return Enumerable.Range(0, metin.Length \ 2).Select(Function(i) Convert.ToByte(metin.Substring(i * 2, 2), 16)).ToArray()
        End If
        Return Convert.FromBase64String(metin)
    End Function
End Class

Public Module SifrelemeModulu
    ''' <summary>
    ''' One shared instance: Key, Content and Encoding persist between callers, so each caller must
    ''' set them before encrypting or decrypting.
    ''' </summary>
    Public sifreleme As New SifrelemeMotoru
End Module
