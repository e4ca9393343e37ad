''' <summary>
''' Builds EAN-13 or EAN-8 codes: the leading 12 or 7 characters become a number, are zero-padded
''' back to width, and get a ChecksumEAN check digit appended; conversion failures give an empty
''' string.
''' </summary>
Module BakodLibraryClass
    Public Enum BarTip
        Ean13 = 0
        Ean8 = 1
    End Enum
    Public Function barkodhesapla(barkodtex As String, tip As BarTip) As String
        Dim deger As Long = 0
        Try
            If tip = BarTip.Ean13 Then
                ' Converting to Long drops leading zeros, which the format string restores.
                deger = Mid(barkodtex, 1, 12)
                Return deger.ToString("000000000000") & ChecksumEAN(deger)
            ElseIf tip = BarTip.Ean8 Then
                deger = Mid(barkodtex, 1, 7)
                Return deger.ToString("0000000") & ChecksumEAN(deger)
            End If
        Catch
            barkodhesapla = ""
        End Try
        barkodhesapla = ""


    End Function

    Public Function ChecksumEAN(barcode As String) As Integer

        Try

            Dim tmp As Integer = 0
            Dim weight As Integer = 3
            ' Weights alternate 3, 1 starting from the rightmost digit, and non-digits are
            ' skipped.
            For Each n As Char In barcode.Reverse
                If n >= "0" And n <= "9" Then
                    tmp += Val(n) * weight
                    If weight = 3 Then weight = 1 Else weight = 3
                End If
            Next
            ' A sum ending in 0 would give 10, so it becomes 0; for example, "1234567" sums to 60,
            ' giving check digit 0.
            If (10 - tmp Mod 10) > 9 Then Return 0 Else Return 10 - tmp Mod 10
        Catch
            ChecksumEAN = ""
        End Try


    End Function
End Module
