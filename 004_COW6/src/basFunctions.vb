' Looks up single field values by key and works out the next free number for animals, for
' sequences within a drug or an animal, and for herd tags. The lookup and sequence helpers query
' through cn, while Get_NextAnimalNumber uses the connection passed to it. Each function opens its
' own recordset, reads at most its first row and closes it before returning, so no cursor state
' carries between calls.
Imports ADODB

Module basFunctions

    Function Get_StringDescription(ByVal TableName As String, ByVal SearchItem As String, ByVal SearchValue As String, ByVal ReturnItem As String, _
ByVal ReturnLength As Short) As String

        Dim rs As New ADODB.Recordset
        Dim SQLString As String

        ' Embedded single quotes are doubled so that a value such as O'Neil still matches as a
        ' quoted text literal.
        SQLString = "SELECT * FROM [" & TableName & "] WHERE [" & SearchItem & "] = '" & Replace(SearchValue, "'", "''") & "'"

        rs.Open(SQLString, cn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockOptimistic)

        ' A missing row and a null field both give an empty string, which LSet then pads or cuts
        ' to ReturnLength.
        If Not rs.EOF AndAlso Not IsDBNull(rs.Fields(ReturnItem).Value) Then
            Get_StringDescription = rs.Fields(ReturnItem).Value
        Else
            Get_StringDescription = ""
        End If

        rs.Close()

        ' Does it need to be padded out to accommodate the length required ?
        Get_StringDescription = LSet(Get_StringDescription, ReturnLength)

    End Function

    Function Get_NumericDescription(ByVal TableName As String, ByVal SearchItem As String, ByVal SearchValue As Integer, ByVal ReturnItem As String, _
ByVal ReturnLength As Short) As String

        Dim rs As New ADODB.Recordset
        Dim SQLString As String

        ' The value is numeric, so it goes into the query without quotes.
        SQLString = "SELECT * FROM [" & TableName & "] WHERE [" & SearchItem & "] = " & SearchValue

        rs.Open(SQLString, cn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockOptimistic)

        If Not rs.EOF AndAlso Not IsDBNull(rs.Fields(ReturnItem).Value) Then
            Get_NumericDescription = rs.Fields(ReturnItem).Value
        Else
            Get_NumericDescription = ""
        End If

        rs.Close()

        ' Does it need to be padded out to accommodate the length required ?
        Get_NumericDescription = LSet(Get_NumericDescription, ReturnLength)

    End Function

    Function Get_NextAnimalNumber(ByVal conn As ADODB.Connection, ByVal Update_Flag As Boolean) As Integer

        Dim intNextNumber As Integer
        Dim rst As New Recordset

        ' Only the first row of the table is read, and the static optimistic cursor lets that row
        ' be written back.
        rst.Open("SELECT * FROM [Business Parameters]", conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

        intNextNumber = rst.Fields("Last Animal Number").Value + 1

        ' With Update_Flag False the call only previews the next number and does not reserve it.
        If Update_Flag Then
            rst.Fields("Last Animal Number").Value = intNextNumber
            rst.Update()
        End If

        rst.Close()

        Get_NextAnimalNumber = intNextNumber

    End Function

    Function Get_NextPharmacySequence(ByVal Drug_Code As String) As Short

        Dim rs As New ADODB.Recordset
        Dim SQLString As String

        SQLString = "SELECT * FROM [Pharmacy] WHERE [Drug Code] = '" & Replace(Drug_Code, "'", "''") & "'"

        ' Sorting descending puts the highest Sequence first, so adding 1 gives the next value,
        ' and a drug with no rows starts at 1.
        SQLString = SQLString & " ORDER BY [Sequence] DESC"

        rs.Open(SQLString, cn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockOptimistic)

        If Not rs.EOF Then
            Get_NextPharmacySequence = rs.Fields("Sequence").Value + 1
        Else
            Get_NextPharmacySequence = 1
        End If

        rs.Close()

    End Function


    Function Get_NextSequence(ByVal Table_Name As String, ByVal Animal_Number As Integer) As Short

        Dim rs As New ADODB.Recordset
        Dim SQLString As String

        ' This follows the same rule as the pharmacy version, scoped to one animal in any table
        ' that has Animal Number and Sequence columns.
        SQLString = "SELECT * FROM [" & Table_Name & "] WHERE [Animal Number] = " & Animal_Number

        SQLString = SQLString & " ORDER BY [Sequence] DESC"

        rs.Open(SQLString, cn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockOptimistic)

        If Not rs.EOF Then
            Get_NextSequence = rs.Fields("Sequence").Value + 1
        Else
            Get_NextSequence = 1
        End If

        rs.Close()

    End Function

    Function Get_NextTagNumber(ByVal Item As Short) As String

        Dim rs As New ADODB.Recordset
        Dim strCountry As String
        Dim intCheckDigit As Short
        Dim strNumber As String


        strNumber = ""

        rs.Open("SELECT * FROM [Herd Numbers] WHERE [Code] = " & Item, cn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockOptimistic)

        If Not rs.EOF Then
            ' Characters 3 to 8 of Desc form the country part, and characters 10 to 14 are
            ' incremented and zero-padded to five digits. A blank number part reads as 0 and
            ' becomes 00001.
            strCountry = Mid(rs.Fields("Desc").Value, 3, 6) : strNumber = Format$(Val(Mid(rs.Fields("Desc").Value, 10, 5)) + 1, "00000")

            If IsNumeric(strCountry) And IsNumeric(strNumber) Then
                ' The check digit is the 11-digit number mod 7, plus 1. For example, 123456 with
                ' 00042 gives remainder 6, check digit 7 and tag UK123456700042.
                intCheckDigit = CDbl(strCountry & strNumber) - Int(CDbl(strCountry & strNumber) / 7) * 7 + 1
                strNumber = "UK" & strCountry & intCheckDigit & strNumber
            End If
        End If

        rs.Close()

        ' With no matching row this returns an empty string, and with non-numeric parts it returns
        ' only the padded number.
        Get_NextTagNumber = strNumber

    End Function

End Module
