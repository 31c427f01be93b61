''' <summary>
''' Builds, checks and formats license keys bound to a user name and product name, hiding a 16-bit
''' feature code in the key's tail. GenKeyString XORs the code's two bytes into the last two
''' characters of the name digest and prefixes a four-character check mark taken from a second
''' digest. ValidateKeyCode recomputes that mark and the middle of the name digest. ExtractKeyFBits
''' validates first, then XORs the key's tail against the digest's tail to recover the code.
''' </summary>
Module KeyCode
    Public Function GenKeyString(ByVal UserName As Object, ByRef ProdName As String, ByRef F_Code As Integer) As String
        Dim BytesToCrypt, BinStr As String
        Dim HexStr, LastBin, SecondLast
        Dim CharMark As String
        Dim BinStr1, BinStr2, Mk2, Cr1
        Dim ASCII_C1, ASCII_C2 As Byte
        Dim SC1, SC2 As Byte

        ' Lowercasing makes keys case-insensitive; ValidateKeyCode and ExtractKeyFBits rebuild
        ' this same string, so all three must change together.
        BytesToCrypt = LCase(UserName) & LCase(ProdName)
        BinStr = HexStrToBinStr(DigestStrToHexStr(BytesToCrypt))

        ' Only the low 16 bits survive: SC1 is the low byte, SC2 the high byte.
        Dim FCode As Integer = F_Code And &HFFFF
        SC1 = FCode And 255
        SC2 = CShort(FCode And &HFF00) / 256 And 255

        LastBin = Mid$(BinStr, Len(BinStr), 1)
        SecondLast = Mid$(BinStr, Len(BinStr) - 1, 1)
        ASCII_C1 = Asc(LastBin)
        ASCII_C2 = Asc(SecondLast)
        ' For F_Code &H0102 and ending characters with codes &H41 and &H42, the second-last
        ' becomes &H41 Xor 1 = &H40 and the last becomes &H42 Xor 2 = &H40.
        ASCII_C1 = ASCII_C1 Xor SC1
        ASCII_C2 = ASCII_C2 Xor SC2
        BinStr1 = Chr(ASCII_C1)
        BinStr2 = Chr(ASCII_C2)

        BinStr = Mid$(BinStr, 1, Len(BinStr) - 2)
        BinStr = BinStr & BinStr2 & BinStr1
        ' The first two characters are dropped here, and the check mark replaces them at the front
        ' of the result.
        BinStr = Mid$(BinStr, 3, Len(BinStr) - 2)

        HexStr = DigestStrToHexStr(BinStr)

        ' Create signatures marks
        CharMark = Mid$(HexStr, 1, 2)
        Mk2 = Mid$(HexStr, Len(HexStr) - 1, 2)

        Cr1 = BinStrToHexStr(BinStr)
        GenKeyString = CharMark & Mk2 & Cr1
    End Function
    Public Function ValidateKeyCode(ByVal KeyCode As Object, ByRef UserName As Object, ByRef ProjName As String) As Boolean
        ' Returns True if the keycode matches with the product else returns false
        Dim ProbKey As String, CharMark
        Dim Valid As Boolean = False

        If Len(KeyCode) = 32 Then
            ' The last 14 characters are the part after the four mark characters; their digest
            ' must reproduce the key's first four characters.
            ProbKey = Right(HexStrToBinStr(CStr(KeyCode)), 14)
            Dim DH As String = DigestStrToHexStr(ProbKey)
            CharMark = Left(DH, 2) & Right(DH, 2)

            If Left(KeyCode, 4) = CharMark Then
                Valid = True
            Else
                Valid = False
            End If

            If Valid Then
                Dim BytesToCrypt As String
                BytesToCrypt = LCase(UserName) & LCase(ProjName)
                Dim HexStr As String
                HexStr = DigestStrToHexStr(BytesToCrypt)

                ' Only key positions 5 to 28 are compared, so positions 29 to 32, which carry the
                ' feature code, never affect validity.
                ProbKey = Mid$(KeyCode, 5, 6 * 4)
                HexStr = Mid$(HexStr, 5, 6 * 4)

                If ProbKey = HexStr Then
                    Valid = True
                Else
                    Valid = False
                End If
            End If
        Else
            Valid = False
        End If
        ValidateKeyCode = Valid
    End Function
    Public Function ExtractKeyFBits(ByVal KeyCode As Object, ByRef UserName As Object, ByRef ProjName As String)
        ' Extracts Last four bytes and decrypts it
        Dim ExtractdInt As Integer = 0
        Dim Temp, TempC1
        ' A failed check returns 0, which cannot be told apart from a key made with F_Code 0.
        If ValidateKeyCode(KeyCode, UserName, ProjName) Then
            ' Creates the same string which is used during encryption
            Dim BytesToCrypt As String, HexStr
            Dim TempCH1, TempCH2 As String
            Dim TempC2
            Dim I1, I2, TempB2 As Byte
            Dim HiBits, LoBits As Integer

            BytesToCrypt = LCase(UserName) & LCase(ProjName)
            HexStr = DigestStrToHexStr(BytesToCrypt)

            ' Get the last four bytes from both the HexStr variables
            Temp = Right(KeyCode, 4)
            TempC2 = Right(HexStr, 4)

            TempCH1 = HexStrToBinStr(CStr(Temp))
            TempCH2 = HexStrToBinStr(CStr(TempC2))

            I1 = Asc(Mid$(TempCH1, 1, 1))
            TempC1 = Asc(Mid$(TempCH1, 2, 1))
            I2 = Asc(Mid$(TempCH2, 1, 1))
            TempB2 = Asc(Mid$(TempCH2, 2, 1))

            ' XORing again undoes GenKeyString: with the example above, &H40 Xor &H41 = 1 and &H40
            ' Xor &H42 = 2, giving &H0102.
            HiBits = I1 Xor I2
            LoBits = TempC1 Xor TempB2
            ExtractdInt = (HiBits * 256) Or LoBits
        Else
            ExtractdInt = 0
        End If
        ExtractKeyFBits = ExtractdInt
    End Function
    Public Function FormatKeyCode(ByVal StrIn As String, ByVal GrpLen As Integer) As String
        ' Groups the Keycode in groups of GrpLen characters by inserting '-'
        Dim StrOut As String = ""
        Dim I As Integer, Grps, Extra
        Dim ActLen As Integer
        ActLen = Len(StrIn)
        ' For 10 characters and GrpLen 4, Grps is 2 and Extra is 2, giving "abcd-efgh-ij".
        Grps = Int(ActLen / GrpLen)
        Extra = ActLen Mod GrpLen
        For I = 0 To (Grps - 1)
            Dim TempStr As String
            Dim K As Integer
            K = I * GrpLen + 1
            TempStr = Mid(StrIn, K, GrpLen)
            If I > 0 Then StrOut = StrOut & "-" & TempStr Else StrOut = StrOut & TempStr
        Next
        ' When StrIn is shorter than GrpLen, no group is written, so the output starts with a
        ' dash.
        If Extra > 0 Then StrOut = StrOut & "-" & Right(StrIn, Extra)
        FormatKeyCode = StrOut
    End Function
End Module
