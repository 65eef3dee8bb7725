' Copies the rows of several tables opened through cn2 into the tables of the same name on cn, one
' row at a time. For each row it builds a literal SQL INSERT statement, or an UPDATE for the
' business parameters, and runs it with cn.Execute. Each routine opens the shared Table1 recordset
' and announces its table with Show_ProgressBar. After each row it calls Update_ProgressBar and
' MoveNext, and it closes Table1 so the next routine can reopen it. Text values pass through
' Escape_Quotes or Check_String, and dates pass through Format_Date inside # delimiters.
Partial Public Class frmConversion11

    Inherits System.Windows.Forms.Form

    Private Sub Update_MonthlyYields()

        Dim I As Short
        ' The optimistic lock lets the loop below write 0 into null fields of the open recordset
        ' before their values are read.
        Table1.Open("SELECT * FROM [Monthly Yields]", cn2, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Show_ProgressBar("Monthly Yields")
        Do While Not Table1.EOF
            Dim Temp As String = "INSERT INTO [Monthly Yields] ([Year],[Month],[Sequence]"
            ' Str on a positive number adds a leading space, so the column names come out as
            ' "Quantity 1" to "Quantity 24". For example, I = 3 appends ",[Quantity 3],[Value 3]".
            For I = 1 To 24
                Temp += ",[Quantity" & Str(I) & "]," & "[Value" & Str(I) & "]"
            Next
            Temp += ",[Total Dry],[Total Culled],[Total Purchased],[Total Entries])"
            Temp += " VALUES (" & Table1.Fields("Year").Value & "," & Table1.Fields("Month").Value
            Temp += "," & Table1.Fields("Sequence").Value
            For I = 1 To 24
                ' Null quantities and values become 0, so the VALUES list never gets an empty slot
                ' such as ",," and still matches the 24 column pairs named above.
                If IsDBNull(Table1.Fields("Quantity" & Str(I)).Value) Then Table1.Fields("Quantity" & Str(I)).Value = 0
                If IsDBNull(Table1.Fields("Value" & Str(I)).Value) Then Table1.Fields("Value" & Str(I)).Value = 0
                Temp += "," & Table1.Fields("Quantity" & Str(I)).Value & "," & Table1.Fields("Value" & Str(I)).Value
            Next
            Temp += "," & Table1.Fields("Total Dry").Value & "," & Table1.Fields("Total Culled").Value
            Temp += "," & Table1.Fields("Total Purchased").Value & "," & Table1.Fields("Total Entries").Value & ")"
            cn.Execute(Temp)
            Update_ProgressBar()
            Table1.MoveNext()
        Loop
        Table1.Close()

    End Sub

    Private Sub Update_Movements()

        ' The ORDER BY makes the target receive the movements grouped by animal, then by date and
        ' sequence.
        Dim Temp As String = "SELECT * FROM [Movements] ORDER BY [Animal Number],[Date],[Sequence]"
        Table1.Open(Temp, cn2, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Show_Progressbar("Movements")
        Do While Not Table1.EOF
            Temp = "INSERT INTO [Movements] ([Animal Number],[Date],[Sequence]"
            Temp += ",[Moved From],[Moved To],[Haulier],[Vehicle Number],[Registered],[Comment])"
            Temp += " VALUES (" & Table1.Fields("Animal Number").Value
            ' The # delimiters mark a date literal for the database engine, so Format_Date must
            ' return text in a form the engine can read as a date.
            Temp += ",#" & Format_Date(Table1.Fields("Date").Value) & "#"
            Temp += "," & Table1.Fields("Sequence").Value
            Temp += ",'" & Escape_Quotes(Table1.Fields("Moved From").Value) & "'"
            Temp += ",'" & Escape_Quotes(Table1.Fields("Moved To").Value) & "'"
            ' Haulier and Vehicle Number are not read from the source. They are filled with 6 and
            ' 15 spaces instead.
            Temp += ",'" & Space(6) & "','" & Space(15) & "'"
            Temp += "," & Table1.Fields("Registered").Value
            ' Appending "" turns a null comment into an empty string before Check_String sees it.
            Temp += ",'" & Check_String(Table1.Fields("Comment").Value & "") & "')"
            cn.Execute(Temp)
            Update_ProgressBar()
            Table1.MoveNext()
        Loop
        Table1.Close()

    End Sub

    Private Sub Update_OtherStatistics()

        Dim I As Short
        Table1.Open("SELECT * FROM [Other Statistics]", cn2, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Show_ProgressBar("Other Statistics")
        Do While Not Table1.EOF
            Dim Temp As String = "INSERT INTO [Other Statistics] ([Group Code]"
            ' This writes 30 value columns and then Dummy, and the VALUES list below follows the
            ' same order, so the two lists must be changed together.
            For I = 1 To 30
                Temp += ",[Value" & Str(I) & "]"
            Next
            Temp += ",[Dummy]) VALUES ('" & Escape_Quotes(Table1.Fields("Group Code").Value) & "'"
            For I = 1 To 30
                If IsDBNull(Table1.Fields("Value" & Str(I)).Value) Then Table1.Fields("Value" & Str(I)).Value = 0
                Temp += "," & Table1.Fields("Value" & Str(I)).Value
            Next
            Temp += ",'" & Escape_Quotes(Table1.Fields("Dummy").Value) & "')"
            cn.Execute(Temp)
            Update_ProgressBar()
            Table1.MoveNext()
        Loop
        Table1.Close()

    End Sub

    Private Sub Update_Parameters()

        Dim I As Short
        Table1.Open("SELECT * FROM [Business Parameters]", cn2, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        ' Only the first source row is used. The UPDATE has no WHERE clause, so it overwrites that
        ' data in every row of the target table.
        If Not Table1.EOF Then
            Dim Temp As String = "UPDATE [Business Parameters] SET [Business Name] = '" & Check_String(Table1.Fields("Business Name").Value) & "'"
            For I = 1 To 4
                Temp += ",[Address" & Str(I) & "] = '" & Check_String(Table1.Fields("Address" & Str(I)).Value & "") & "'"
            Next
            Temp += ",[Post Code] = '" & Check_String(Table1.Fields("Post Code").Value) & "'"
            Temp += ",[Tel Number] = '" & Check_String(Table1.Fields("Tel Number").Value) & "'"
            Temp += ",[Fax Number] = '" & Check_String(Table1.Fields("Fax Number").Value & "") & "'"
            Temp += ",[Email Address] = '" & Check_String(Table1.Fields("Email Address").Value & "") & "'"
            Temp += ",[Holding Number] = '" & Escape_Quotes(Table1.Fields("Holding Number").Value) & "'"
            Temp += ",[CTSSIS Number] = '" & Escape_Quotes(Table1.Fields("CTSSIS Number").Value) & "'"
            Temp += ",[Last CTSSIS Date] = #" & Format_Date(Table1.Fields("Last CTSSIS Date").Value) & "#"
            Temp += ",[IPASIS Number] = '" & Escape_Quotes(Table1.Fields("IPASIS Number").Value) & "'"
            Temp += ",[Last IPASIS Date] = #" & Format_Date(Table1.Fields("Last IPASIS Date").Value) & "#"
            Temp += ",[Password] = '" & Escape_Quotes(Table1.Fields("Password").Value) & "'"
            ' Numeric settings are concatenated without quotes, so their text goes straight into
            ' the statement as numbers.
            Temp += ",[Anilog Version] = " & Table1.Fields("Anilog Version").Value
            Temp += ",[Com Port] = " & Table1.Fields("Com Port").Value
            Temp += ",[Last Animal Number] = " & Table1.Fields("Last Animal Number").Value
            Temp += ",[Last Pharmacy Number] = " & Table1.Fields("Last Pharmacy Number").Value
            cn.Execute(Temp)
        End If
        Table1.Close()

    End Sub

    Private Sub Update_Peaks()

        Dim I As Short
        Table1.Open("SELECT * FROM [Peaks]", cn2, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        ' Only the first source row is copied. Every heifer and cow pair ends with a comma, and
        ' the trailing [Dummy] column closes the list cleanly. For example, I = 12 ends the column
        ' list with "[Heifers 12],[Cows 12],[Dummy])".
        If Not Table1.EOF Then
            Dim Temp As String = "INSERT INTO [Peaks] ("
            For I = 1 To 12
                Temp += "[Heifers" & Str(I) & "],[Cows" & Str(I) & "],"
            Next
            Temp += "[Dummy]) VALUES ("
            For I = 1 To 12
                Temp += Table1.Fields("Heifers" & Str(I)).Value & "," & Table1.Fields("Cows" & Str(I)).Value & ","
            Next
            Temp += "'" & Escape_Quotes(Table1.Fields("Dummy").Value) & "')"
            cn.Execute(Temp)
        End If
        Table1.Close()

    End Sub

    Private Sub Update_Pharmacy()

        Table1.Open("SELECT * FROM [Pharmacy]", cn2, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Show_ProgressBar("Pharmacy")
        Do While Not Table1.EOF
            ' Text columns are quoted and escaped, dates are wrapped in #, and the other columns
            ' go in as unquoted numbers, in the same order as the column list.
            Dim Temp As String = "INSERT INTO [Pharmacy] ([Drug Code],[Date],[Sequence],[Quantity Purchased]"
            Temp += ",[Current Stock],[Cost],[Batch Number],[Expiry]"
            Temp += ",[Beef Withdrawal],[Milk Withdrawal],[Expired],[Supplier])"
            Temp += " VALUES ('" & Escape_Quotes(Table1.Fields("Drug Code").Value) & "'"
            Temp += ",#" & Format_Date(Table1.Fields("Date").Value) & "#"
            Temp += "," & Table1.Fields("Sequence").Value
            Temp += "," & Table1.Fields("Quantity Purchased").Value
            Temp += "," & Table1.Fields("Current Stock").Value
            Temp += "," & Table1.Fields("Cost").Value
            Temp += ",'" & Check_String(Table1.Fields("Batch Number").Value & "") & "'"
            ' The expiry date goes through the same Format_Date path as the purchase date.
            Temp += ",#" & Format_Date(Table1.Fields("Expiry").Value) & "#"
            Temp += "," & Table1.Fields("Beef Withdrawal").Value
            Temp += "," & Table1.Fields("Milk Withdrawal").Value
            Temp += "," & Table1.Fields("Expired").Value
            Temp += ",'" & Check_String(Table1.Fields("Supplier").Value & "") & "')"
            cn.Execute(Temp)
            Update_ProgressBar()
            Table1.MoveNext()
        Loop
        Table1.Close()

    End Sub

    Private Sub Update_Premiums()

        Dim Temp As String = "SELECT * FROM [Premiums] ORDER BY [Animal Number],[Date],[Sequence]"
        Table1.Open(Temp, cn2, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Show_Progressbar("Premiums")
        Do While Not Table1.EOF
            ' Premium rows keep the source order of animal, date and sequence set by the ORDER BY
            ' above.
            Temp = "INSERT INTO [Premiums] ([Animal Number],[Date],[Sequence]"
            Temp += ",[Year],[Claimed],[Comment])"
            Temp += " VALUES (" & Table1.Fields("Animal Number").Value
            Temp += ",#" & Format_Date(Table1.Fields("Date").Value) & "#"
            Temp += "," & Table1.Fields("Sequence").Value
            Temp += "," & Table1.Fields("Year").Value
            Temp += "," & Table1.Fields("Claimed").Value
            Temp += ",'" & Check_String(Table1.Fields("Comment").Value) & "')"
            cn.Execute(Temp)
            Update_ProgressBar()
            Table1.MoveNext()
        Loop
        Table1.Close()

    End Sub

    Public Sub Update_ProgressBar()

        ' RecNo is incremented before the percentage is computed, so the bar reflects the row just
        ' written. For example, with RecCount 200 and RecNo 50 the value becomes 25.
        RecNo += 1
        ' The / operator gives a Double, and Math.Min keeps the value at 100 or below even if
        ' RecNo passes RecCount.
        ProgressBar1.Value = CInt(Math.Min(100, (RecNo / RecCount) * 100))

        ' DoEvents lets the form repaint and handle input while the copy loop keeps the thread
        ' busy.
        System.Windows.Forms.Application.DoEvents()

    End Sub

    Private Sub Update_Quota()

        Table1.Open("SELECT * FROM [Quota]", cn2, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Show_ProgressBar("Quota")
        Do While Not Table1.EOF
            Dim Temp As String = "INSERT INTO [Quota] ([Year],[Month],[Quota],[Price])"
            ' All four quota values are inserted as unquoted numbers.
            Temp += " VALUES (" & Table1.Fields("Year").Value & "," & Table1.Fields("Month").Value
            Temp += "," & Table1.Fields("Quota").Value & "," & Table1.Fields("Price").Value & ")"
            cn.Execute(Temp)
            Update_ProgressBar()
            Table1.MoveNext()
        Loop
        Table1.Close()

    End Sub

    ''' <summary>
    ''' Appending "" turns a null field into an empty string before CStr. Each single quote is then
    ''' doubled so it survives inside a quoted SQL literal, for example "Farmer's" becomes
    ''' "Farmer''s".
    ''' </summary>
    Private Function Escape_Quotes(ByVal Value As Object) As String

        Return Replace(CStr(Value & ""), "'", "''")

    End Function

End Class
