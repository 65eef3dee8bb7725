' Validates livestock identifiers: breed codes against a breed table, holding numbers and ear tags
' against per-position pattern rows read from data files, and sire and dam tags against the
' database. The shared tables BR, CP and TG are filled on first use, when their count field is
' still 0, and are read from row 1 on. Each pattern row holds one code per character position: a
' few small codes stand for a character class, and any other value must equal the character's
' ASCII code. Every check returns True when the input is invalid, so callers test for failure.
Partial Module basVerifyTags
    ''' <summary>
    ''' Row count of BR; 0 means not yet loaded and makes IsInvalidBreed call Init_Breed first.
    ''' </summary>
    Public NoOfBreedFormats As Short = 0
    ''' <summary>
    ''' Column 1 holds the breed code, compared after trimming; column 2 must be 1 for the breed to
    ''' pass a beef-only check.
    ''' </summary>
    Public BR(,) As String

    Public NoOfHoldingFormats As Short = 0
    Public CP(,) As Short

    Public NoOfTagFormats As Short = 0
    Public TG(,) As Short

    Public Function IsInvalidBreed(ByVal Breed As String, ByVal BeefOnly As Boolean) As Boolean
        Dim I As Short
        Dim RetVal As Boolean

        RetVal = False
        I = 1

        Breed = Trim(Breed)
        If NoOfBreedFormats = 0 Then Init_Breed()
        Do While Not RetVal And I <= NoOfBreedFormats
            If (Trim(BR(I, 1)) = Breed) Then RetVal = True Else I += 1
        Loop
        ' With BeefOnly set, a breed that is found but not flagged beef is reported invalid.
        If RetVal And BeefOnly Then RetVal = (BR(I, 2) = 1)

        Return Not RetVal

    End Function

    Public Function IsInvalidHolding(ByVal Holding As String, ByVal StartFormat As Short, ByVal EndFormat As Short) As Boolean
        Dim C As String
        Dim I As Short
        Dim I1 As Short
        Dim I2 As Short
        Dim RetVal As Boolean

        RetVal = False

        ' LSet pads with spaces or truncates to exactly 15 characters, so trailing positions are
        ' checked against space codes.
        Holding = LSet(Holding, 15)
        If NoOfHoldingFormats = 0 Then Init_CPH()
        I = StartFormat
        EndFormat = Math.Min(EndFormat, NoOfHoldingFormats)
        Do While Not RetVal And I <= EndFormat
            RetVal = True
            I1 = 1
            Do
                C = Mid(Holding, I1, 1)
                I2 = Asc(C)
                ' Codes 1 to 4 turn a space, digit, '/' or '-' into the code itself; any other
                ' code is compared with the raw ASCII value. For example, the row
                ' 2,2,3,2,2,2,3,2,2,2,2,1,1,1,1 accepts "12/345/6789".
                Select Case CP(I, I1)
                    Case 1
                        If Asc(C) = 32 Then I2 = 1
                    Case 2
                        If Asc(C) > 47 And Asc(C) < 58 Then I2 = 2
                    Case 3
                        If Asc(C) = 47 Then I2 = 3
                    Case 4
                        If Asc(C) = 45 Then I2 = 4
                End Select
                ' One mismatch fails the row, but all 15 positions are still scanned; the next row
                ' is tried only while no row has matched.
                RetVal = RetVal And (I2 = CP(I, I1))
                I1 += 1
            Loop While I1 <= 15
            I += 1
        Loop

        Return Not (RetVal)

    End Function
    Public Function IsInvalidSireAndDam(ByVal SireTag As String, ByVal DamTag As String) As Boolean
        Dim T As New ADODB.Recordset
        Dim SQL As String
        Dim I As Short = 0
        Dim RetVal As Boolean = True

        ' The bull lookup runs first, and the dam lookup is skipped once the sire has failed.
        Do While I < 2 And RetVal
            SQL = "SELECT * FROM "
            If I = 0 Then
                ' Single quotes are doubled so a tag containing one stays inside the SQL string
                ' literal.
                SQL &= "[Bull Records] WHERE [Official Tag] = '" & Replace(SireTag, "'", "''") & "'"
            Else
                SQL &= "[Cow Records] WHERE [Official Tag] = '" & Replace(DamTag, "'", "''") & "'"
            End If
            T.Open(SQL, cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)
            If Not T.EOF Then
                ' Each parent must exist in its table and have a beef breed; a missing record
                ' counts as invalid.
                RetVal = Not IsInvalidBreed(T.Fields("Breed").Value, True)
            Else
                RetVal = False
            End If
            T.Close()
            I += 1
        Loop

        Return Not RetVal

    End Function
    Public Function IsInvalidTag(ByVal EarTag As String, ByVal StartFormat As Short, ByVal EndFormat As Short) As Boolean
        Dim C As String
        Dim Checksum As String
        Dim I As Short
        Dim I1 As Short
        Dim I2 As Short
        Dim RetVal As Boolean

        RetVal = False

        ' Uppercasing lets code 3 accept lower-case input, and padding to 20 gives every pattern
        ' position a character.
        EarTag = UCase(LSet(EarTag, 20))
        If NoOfTagFormats = 0 Then Init_Tag()
        I = StartFormat
        EndFormat = Math.Min(EndFormat, NoOfTagFormats)
        Do While Not RetVal And I <= EndFormat
            RetVal = True
            I1 = 1
            Do
                C = Mid(EarTag, I1, 1)
                I2 = Asc(C)
                ' Codes: 1 space, 2 digit, 3 letter A-Z, 4 any character; other codes must equal
                ' the ASCII value.
                Select Case TG(I, I1)
                    Case 1
                        If Asc(C) = 32 Then I2 = 1
                    Case 2
                        If Asc(C) > 47 And Asc(C) < 58 Then I2 = 2
                    Case 3
                        If Asc(C) > 64 And Asc(C) < 91 Then I2 = 3
                    Case 4
                        I2 = TG(I, I1)
                End Select
                RetVal = RetVal And (I2 = TG(I, I1))
                I1 += 1
            Loop While I1 <= 20
            I += 1
        Loop
        ' A format match that also looks like a 14-character UK tag with a non-space ninth
        ' character must pass a mod-7 check digit, or it becomes invalid.
        If RetVal And Left(EarTag, 2) = "UK" And Mid(EarTag, 9, 1) <> " " And Len(Trim(EarTag)) = 14 Then
            ' If the third character is 9, positions 3-13 form the number, the check digit is at
            ' 14 and two offsets are tried; otherwise digits 3-8 and 10-14 form the number and the
            ' check digit is at 9.
            If Mid(EarTag, 3, 1) = "9" Then
                C = Mid(EarTag, 3, 11)
                Checksum = Mid(EarTag, 14, 1)
                I1 = 2
            Else
                C = Mid(EarTag, 3, 6) & Mid(EarTag, 10, 5)
                Checksum = Mid(EarTag, 9, 1)
                I1 = 1
            End If
            ' If either part is not numeric the check is skipped, and the format result stands.
            If IsNumeric(C) And IsNumeric(Checksum) Then
                RetVal = False
                I = 1
                Do While Not RetVal And I <= I1
                    ' Number mod 7 must equal the check digit minus the try number. Example:
                    ' UK123456478901 gives 12345678901 mod 7 = 3, which is 4 - 1, so it passes.
                    RetVal = ((CDbl(C) - Int(CDbl(C) / 7) * 7) = (Val(Checksum) - I))
                    I += 1
                    ' A check digit below the try count gets 7 added, so the second try can still
                    ' match: a check digit of 1 becomes 8, and 8 - 2 = 6.
                    If Val(Checksum) < I1 Then Checksum = CDbl(Checksum) + 7
                Loop
            End If
        End If

        Return Not RetVal

    End Function

    Public Sub Init_CPH()
        Dim F As Short = FreeFile()
        Dim I, I1 As Short

        ' The file holds the row count, followed by 15 values per row in row order.
        FileOpen(F, PROG_PATH & "DAT\CATCPH.DAT", OpenMode.Input)
        Input(F, NoOfHoldingFormats)
        ' ReDim discards earlier contents; row and column 0 stay unused because the loops start at
        ' 1.
        ReDim CP(NoOfHoldingFormats, 15)
        For I = 1 To NoOfHoldingFormats
            For I1 = 1 To 15
                Input(F, CP(I, I1))
            Next
        Next
        FileClose(F)

    End Sub
    Public Sub Init_Tag()
        Dim F As Short = FreeFile()
        Dim I, I1 As Short

        ' Same layout as the holding file, with 20 values per row.
        FileOpen(F, PROG_PATH & "DAT\CATTAGS.DAT", OpenMode.Input)
        Input(F, NoOfTagFormats)
        ReDim TG(NoOfTagFormats, 20)
        For I = 1 To NoOfTagFormats
            For I1 = 1 To 20
                Input(F, TG(I, I1))
            Next
        Next
        FileClose(F)

    End Sub

End Module
