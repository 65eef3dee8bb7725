' Copies tables row by row from the database open on cn2 into the one open on cn. Each routine
' opens the shared recordset Table1 with a SELECT on cn2, builds an INSERT or UPDATE string from
' the current row's fields and executes it on cn. Because every routine reuses Table1, each one
' closes it at the end and must finish before the next one opens it. Show_ProgressBar is called
' with the table's name before each loop, and Update_ProgressBar is called once per row. Some
' routines empty the target table first; the rest insert or update without clearing it.
Imports ADODB
Partial Public Class frmConversion11
    Inherits System.Windows.Forms.Form

#Region "Code for Conversion eventually becomes obsolete"
#Region "Conversion from version 10.3.0.9"

    ''' <summary>
    ''' Re-inserts every source ReTaggings row into cn, ordered by animal, date and sequence. Date
    ''' values are wrapped in # delimiters after Format_Date, and text values go inside single
    ''' quotes.
    ''' </summary>
    Private Sub Update_ReTaggings()
        Dim SQL As String

        SQL = "SELECT * FROM [ReTaggings] ORDER BY [Animal Number],[Date],[Sequence]"
        Table1.Open(SQL, cn2, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Call Show_ProgressBar("ReTaggings")
        Do While Table1.EOF = False
            SQL = "INSERT INTO [ReTaggings] ([Animal Number],[Date],[Sequence]"
            SQL = SQL & ",[Previous Tag],[Comment])"
            SQL = SQL & " VALUES (" & Table1.Fields("Animal Number").Value
            SQL = SQL & ",#" & Format_Date(Table1.Fields("Date").Value) & "#"
            SQL = SQL & "," & Table1.Fields("Sequence").Value
            ' Appending an empty string turns a null Previous Tag or Comment into an empty string
            ' before Check_String sees it, so these text columns receive '' rather than Null.
            SQL = SQL & ",'" & Check_String(Table1.Fields("Previous Tag").Value & "") & "'"
            SQL = SQL & ",'" & Check_String(Table1.Fields("Comment").Value & "") & "')"
            cn.Execute(SQL)
            Call Update_ProgressBar() : Table1.MoveNext()
        Loop
        Table1.Close()
    End Sub
    Private Sub Update_Services()
        Dim SQL As String

        SQL = "SELECT * FROM [Services] ORDER BY [Animal Number],[Date],[Sequence]"
        Table1.Open(SQL, cn2, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Call Show_ProgressBar("Services")
        Do While Table1.EOF = False
            SQL = "INSERT INTO [Services] ([Animal Number],[Date],[Sequence]"
            SQL = SQL & ",[Service Type],[Bull Used],[Inseminator Used],[Date Out]"
            SQL = SQL & ",[PD Date],[PD Result],[Comment])"
            SQL = SQL & " VALUES (" & Table1.Fields("Animal Number").Value
            SQL = SQL & ",#" & Format_Date(Table1.Fields("Date").Value) & "#"
            SQL = SQL & "," & Table1.Fields("Sequence").Value
            ' A null Service Type is overwritten with 0 in the source recordset's own field. The
            ' next line then reads it back as 0, instead of concatenating an empty value into the
            ' list of numbers.
            If IsDBNull(Table1.Fields("Service Type").Value) Then Table1.Fields("Service Type").Value = 0
            SQL = SQL & "," & Table1.Fields("Service Type").Value
            ' Bull Used and PD Result become the literal Null when empty. Otherwise their raw
            ' value is written unquoted, so it is treated as a number.
            SQL = SQL & "," & IIf(IsDBNull(Table1.Fields("Bull Used").Value), "Null", Table1.Fields("Bull Used").Value)
            ' Convert.ToString maps a null Inseminator Used to an empty string. Doubling each
            ' apostrophe keeps the quoted literal intact; for example, it's becomes it''s.
            SQL = SQL & ",'" & Replace(Convert.ToString(Table1.Fields("Inseminator Used").Value), "'", "''") & "'"
            ' A null Date Out is replaced the same way by the fixed date 01/01/1980, so
            ' Format_Date always receives a value here.
            If IsDBNull(Table1.Fields("Date Out").Value) Then Table1.Fields("Date Out").Value = "01/01/1980"
            SQL = SQL & ",#" & Format_Date(Table1.Fields("Date Out").Value) & "#"
            SQL = SQL & ",#" & Format_Date(Table1.Fields("PD Date").Value) & "#"
            SQL = SQL & "," & IIf(IsDBNull(Table1.Fields("PD Result").Value), "Null", Table1.Fields("PD Result").Value)
            SQL = SQL & ",'" & Check_String(Table1.Fields("Comment").Value & "") & "')"
            cn.Execute(SQL)
            Call Update_ProgressBar() : Table1.MoveNext()
        Loop
        Table1.Close()
    End Sub
    Private Sub Update_Statistics()
        Dim SQL As String

        SQL = "SELECT * FROM [Premium Parameters]"
        Table1.Open(SQL, cn2, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)
        ' Only the first source row is read, and the UPDATE has no WHERE clause, so every row in
        ' the target Premium Parameters table takes those values. Each field is concatenated
        ' unquoted, so it is written as a numeric or Boolean literal.
        SQL = "UPDATE [Premium Parameters] SET [Region] = " & Table1.Fields("Region").Value
        SQL = SQL & ",[Check for Claims on Startup] = " & Table1.Fields("Check for Claims on Startup").Value
        SQL = SQL & ",[Enable Beef Calf Premium] = " & Table1.Fields("Enable Beef Calf Premium").Value
        SQL = SQL & ",[Beef Calf Limit] = " & Table1.Fields("Beef Calf Limit").Value
        SQL = SQL & ",[Beef Calf Claimed] = " & Table1.Fields("Beef Calf Claimed").Value
        SQL = SQL & ",[Beef Calf Value] = " & Table1.Fields("Beef Calf Value").Value
        SQL = SQL & ",[Print Bar Codes on Claim Forms] = " & Table1.Fields("Print Bar Codes on Claim Forms").Value
        cn.Execute(SQL)
        Table1.Close()

    End Sub
    Private Sub Update_WeeklyFigures()
        Dim SQL As String

        ' All five values are inserted unquoted, one INSERT per source row. Without an ORDER BY,
        ' rows are copied in whatever order cn2 returns them.
        Table1.Open("SELECT * FROM [Weekly Figures]", cn2, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Call Show_ProgressBar("Weekly Figures")
        Do While Table1.EOF = False
            SQL = "INSERT INTO [Weekly Figures] ([Animal Number],[Lactation Number]"
            SQL = SQL & ",[Type],[Sequence],[Value])"
            SQL = SQL & " VALUES (" & Table1.Fields("Animal Number").Value
            SQL = SQL & "," & Table1.Fields("Lactation Number").Value & "," & Table1.Fields("Type").Value
            SQL = SQL & "," & Table1.Fields("Sequence").Value & "," & Table1.Fields("Value").Value & ")"
            cn.Execute(SQL)
            Call Update_ProgressBar() : Table1.MoveNext()
        Loop
        Table1.Close()
    End Sub
    Private Sub Update_WeeklyStatistics()
        Dim Sequence As Short
        Dim SQL As String

        Table1.Open("SELECT * FROM [Weekly Statistics]", cn2, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Call Show_ProgressBar("Weekly Statistics")
        Do While Table1.EOF = False
            SQL = "INSERT INTO [Weekly Statistics] ([Date]"
            ' Str puts a leading space before positive numbers, so the columns named here are
            ' [Value 1] through [Value 56]. The source fields below are read with the same Str
            ' form, so the names on both sides match.
            For Sequence = 1 To 56
                SQL = SQL & ",[Value" & Str(Sequence) & "]"
            Next Sequence
            SQL = SQL & ") VALUES (#" & Format_Date(Table1.Fields("Date").Value) & "#"
            For Sequence = 1 To 56
                SQL = SQL & "," & Table1.Fields("Value" & Str(Sequence)).Value
            Next Sequence
            SQL = SQL & ")"
            cn.Execute(SQL)
            Call Update_ProgressBar() : Table1.MoveNext()
        Loop
        Table1.Close()
    End Sub
    Private Sub Update_Weighings()
        Dim SQL As String

        SQL = "SELECT * FROM [Weighings] ORDER BY [Animal Number],[Date],[Sequence]"
        Table1.Open(SQL, cn2, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Call Show_ProgressBar("Weighings")
        Do While Table1.EOF = False
            SQL = "INSERT INTO [Weighings] ([Animal Number],[Date],[Sequence]"
            SQL = SQL & ",[Weight],[Comment])"
            SQL = SQL & " VALUES (" & Table1.Fields("Animal Number").Value
            SQL = SQL & ",#" & Format_Date(Table1.Fields("Date").Value) & "#"
            SQL = SQL & "," & Table1.Fields("Sequence").Value
            SQL = SQL & "," & Table1.Fields("Weight").Value
            SQL = SQL & ",'" & Check_String(Table1.Fields("Comment").Value & "") & "')"
            ' The progress bar advances before the insert runs, so if cn.Execute throws, the bar
            ' already counts the failing row.
            Call Update_ProgressBar() : cn.Execute(SQL)
            Table1.MoveNext()
        Loop
        Table1.Close()
    End Sub
    Private Sub Update_YieldBreakdowns()
        Dim SQL As String
        Dim Sequence As Short

        ' The target table is emptied first, so its final contents are exactly the copied source
        ' rows. Set Number is quoted as text, while Type, Sequence and the twelve values are
        ' written unquoted.
        cn.Execute("DELETE * FROM [Yield Breakdowns]")
        Table1.Open("SELECT * FROM [Yield Breakdowns]", cn2, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Call Show_ProgressBar("Yield Breakdowns")
        Do While Table1.EOF = False
            SQL = "INSERT INTO [Yield Breakdowns] ([Set Number],[Type],[Sequence]"
            For Sequence = 1 To 12
                SQL = SQL & ",[Value" & Str(Sequence) & "]"
            Next Sequence
            SQL = SQL & ") VALUES ('" & Replace(Convert.ToString(Table1.Fields("Set Number").Value), "'", "''") & "'," & Table1.Fields("Type").Value
            SQL = SQL & "," & Table1.Fields("Sequence").Value
            For Sequence = 1 To 12
                SQL = SQL & "," & Table1.Fields("Value" & Str(Sequence)).Value
            Next Sequence
            SQL = SQL & ")"
            cn.Execute(SQL)
            Call Update_ProgressBar() : Table1.MoveNext()
        Loop
        Table1.Close()
    End Sub
    Private Sub Update_YieldBreakdownSets()
        Dim SQL As String

        ' As with Yield Breakdowns, the target is cleared before copying. Set Number and Desc are
        ' quoted with apostrophes doubled, and Omit from Occurrences is written unquoted.
        cn.Execute("DELETE * FROM [Yield Breakdown Sets]")
        Table1.Open("SELECT * FROM [Yield Breakdown Sets]", cn2, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Call Show_ProgressBar("Yield Breakdown Sets")
        Do While Table1.EOF = False
            SQL = "INSERT INTO [Yield Breakdown Sets] ([Set Number],[Desc],[Omit from Occurrences])"
            SQL = SQL & " VALUES ('" & Replace(Convert.ToString(Table1.Fields("Set Number").Value), "'", "''") & "','" & Replace(Convert.ToString(Table1.Fields("Desc").Value), "'", "''") & "'"
            SQL = SQL & "," & Table1.Fields("Omit from Occurrences").Value & ")"
            cn.Execute(SQL)
            Call Update_ProgressBar() : Table1.MoveNext()
        Loop
        Table1.Close()
    End Sub
    Private Sub Update_YieldParameters()
        Dim SQL As String

        ' Runs only when IsTable_Present finds the table in TEMP_FILE. An empty source table is
        ' also skipped by the EOF test, which leaves the target's dates unchanged. The UPDATE has
        ' no WHERE clause, so it sets both dates on every target row.
        If IsTable_Present("Yield Parameters", TEMP_FILE) Then
            Table1.Open("SELECT * FROM [Yield Parameters]", cn2, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)
            If Table1.EOF = False Then
                SQL = "UPDATE [Yield Parameters] SET [Yield Date] = #" & Format_Date(Table1.Fields("Yield Date").Value) & "#"
                SQL = SQL & ",[Prediction Date] = #" & Format_Date(Table1.Fields("Prediction Date").Value) & "#"
                cn.Execute(SQL)
            End If
            Table1.Close()
        End If
    End Sub
    ''' <summary>
    ''' Copies tables laid out as Type, Sequence and Mx value columns, and TableX names both the
    ''' source and the target table. For example, Mx = 3 builds INSERT INTO [TableX]
    ''' ([Type],[Sequence],[Value 1],[Value 2],[Value 3]) VALUES (t,s,v1,v2,v3). With Mx = 0, both
    ''' loops are skipped and only Type and Sequence are inserted.
    ''' </summary>
    Private Sub Update_Yields(ByVal TableX As String, ByVal Mx As Short, ByVal Options As Short)
        Dim SQL As String
        Dim Sequence As Short

        ' TableX is placed straight inside the brackets, so it must be a table name that exists in
        ' both databases.
        cn.Execute("DELETE * FROM [" & TableX & "]")
        Table1.Open("SELECT * FROM [" & TableX & "]", cn2, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Call Show_ProgressBar(TableX)
        Do While Table1.EOF = False
            SQL = "INSERT INTO [" & TableX & "] ([Type],[Sequence]"
            For Sequence = 1 To Mx
                SQL = SQL & ",[Value" & Str(Sequence) & "]"
            Next Sequence
            SQL = SQL & ") VALUES (" & Table1.Fields("Type").Value & "," & Table1.Fields("Sequence").Value
            For Sequence = 1 To Mx
                SQL = SQL & "," & Table1.Fields("Value" & Str(Sequence)).Value
            Next Sequence
            SQL = SQL & ")"
            cn.Execute(SQL)
            Call Update_ProgressBar() : Table1.MoveNext()
        Loop
        Table1.Close()
    End Sub
#End Region
#End Region
End Class
