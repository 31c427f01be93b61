''' <summary>
''' String helpers of the licence key: a key is 26 base-32 characters (dashes aside) that decode to
''' 16 bytes. Binary strings hold one character per byte (character codes 0 to 255).
''' </summary>
Module StrFuncs

    ' Digits first, then the letters without I, L, O and U.
    Private Const Base32Chars As String = "0123456789ABCDEFGHJKMNPQRSTVWXYZ"

    Public Function RemoveDashes(ByVal s As String) As String
        Return Replace(s, "-", "")
    End Function

    ''' <summary>Each byte's bits, highest first, in groups of five; the last group is padded with zeros.</summary>
    Public Function Base32Enc(ByVal s As String) As String
        Dim Out As New System.Text.StringBuilder
        Dim Buffer As Integer = 0
        Dim Bits As Integer = 0
        For Each c As Char In s
            Buffer = (Buffer << 8) Or (AscW(c) And 255)
            Bits += 8
            While Bits >= 5
                Bits -= 5
                Out.Append(Base32Chars((Buffer >> Bits) And 31))
            End While
        Next
        If Bits > 0 Then Out.Append(Base32Chars((Buffer << (5 - Bits)) And 31))
        Return Out.ToString
    End Function

    ''' <summary>The inverse of Base32Enc; bits that do not fill a byte are dropped.</summary>
    Public Function Base32Dec(ByVal s As String) As String
        Dim Out As New System.Text.StringBuilder
        Dim Buffer As Integer = 0
        Dim Bits As Integer = 0
        For Each c As Char In UCase(s)
            Dim Value As Integer = Base32Chars.IndexOf(c)
            If Value < 0 Then Throw New ArgumentException("Not a base-32 character: " & c)
            Buffer = ((Buffer << 5) Or Value) And &HFFF
            Bits += 5
            If Bits >= 8 Then
                Bits -= 8
                Out.Append(ChrW((Buffer >> Bits) And 255))
            End If
        Next
        Return Out.ToString
    End Function

    Public Function BinStrToHexStr(ByVal s As String) As String
        Dim Out As New System.Text.StringBuilder
        For Each c As Char In s
            Out.Append((AscW(c) And 255).ToString("X2"))
        Next
        Return Out.ToString
    End Function

    Public Function HexStrToBinStr(ByVal s As String) As String
        Dim Out As New System.Text.StringBuilder
        For i As Integer = 0 To Len(s) \ 2 - 1
            Out.Append(ChrW(Convert.ToInt32(s.Substring(i * 2, 2), 16)))
        Next
        Return Out.ToString
    End Function

    ''' <summary>The MD5 digest of the string's bytes as 32 hex characters, in BinStrToHexStr's case.</summary>
    Public Function DigestStrToHexStr(ByVal s As String) As String
        Dim Data(Len(s) - 1) As Byte
        For i As Integer = 0 To Len(s) - 1
            Data(i) = AscW(s(i)) And 255
        Next
        Using Md5 As System.Security.Cryptography.MD5 = System.Security.Cryptography.MD5.Create()
            Dim Digest() As Byte = Md5.ComputeHash(Data)
            Dim Out As New System.Text.StringBuilder
            For Each b As Byte In Digest
                Out.Append(ChrW(b))
            Next
            Return BinStrToHexStr(Out.ToString)
        End Using
    End Function

End Module
