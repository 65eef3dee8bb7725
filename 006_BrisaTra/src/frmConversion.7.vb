Imports ADODB

''' <summary>
''' The copy routines for the reader histories, the feed, milk and yield figures and the
''' statistics tables.
''' </summary>
Partial Public Class frmConversion
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads every Anilog History row through cn2 and writes it to cn as one INSERT per row. The
    ''' column list and the VALUES list must stay in the same order: Type, Date, Electronic Tag,
    ''' Sequence, Sub Type, Group, then Data 1 to Data 4.
    ''' </summary>
    Private Sub Update_AnilogHistory()
        Dim I As Short
        Dim S As String
        ' Older files have no reader group; it is then 0.
        Dim Has_Group As Boolean = IsColumn_Present("Anilog History", "Group", TEMP_FILE)

        ' Rows are read, and so inserted, sorted by Type, then Date, then Electronic Tag.
        S = "SELECT * FROM [Anilog History] ORDER BY [Type],[Date],[Electronic Tag]"
        ' Table1 is the one recordset shared by all these copy routines. An ADO Recordset cannot
        ' be opened while it is already open, so each routine closes it at its end before the next
        ' routine opens it again.
        Table1.Open(S, cn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        Call Show_ProgressBar("Anilog History")

        While Not Table1.EOF
            S = "INSERT INTO [Anilog History] ([Type],[Date],[Electronic Tag]"
            S = S & ",[Sequence],[Sub Type],[Group]"
            ' Str puts a leading space before a non-negative number, so this builds [Data 1]
            ' through [Data 4]. The field names read in the VALUES loop below are built the same
            ' way, so they match.
            For I = 1 To 4
                S = S & ",[Data" & Str(I) & "]"
            Next I
            S = S & ")"
            ' Text values are appended to an empty string so a string reaches Check_String, and
            ' the result is wrapped in single quotes. Numeric values, such as Sequence below, go
            ' into the statement bare.
            S = S & " VALUES ('" & Check_String(Table1.Fields("Type").Value & "") & "'"
            ' The date goes between # signs, the date literal form of the Access/Jet SQL dialect,
            ' with Format_Date supplying the text between them.
            S = S & ",#" & Format_Date(Table1.Fields("Date").Value) & "#"
            S = S & ",'" & Check_String(Table1.Fields("Electronic Tag").Value & "") & "'"
            S = S & "," & Table1.Fields("Sequence").Value
            S = S & ",'" & Check_String(Table1.Fields("Sub Type").Value & "") & "'"
            ' When the source has no Group column, every copied row gets group 0, so the target
            ' column is filled in both layouts.
            If Has_Group Then
                S = S & "," & Table1.Fields("Group").Value
            Else
                S = S & ",0"
            End If
            For I = 1 To 4
                S = S & ",'" & Check_String(Table1.Fields("Data" & Str(I)).Value & "") & "'"
            Next I
            S = S & ")"
            ' The statement runs on cn, the target, while Table1 keeps reading from cn2.
            cn.Execute(S)

            ' The progress bar is advanced once per copied row, after that row's insert has run.
            Call Update_ProgressBar()
            Table1.MoveNext()
        End While
        Table1.Close()
    End Sub

    ''' <summary>
    ''' Copies Anilog New Tags from cn2 to cn, sorted by Electronic Tag, one INSERT per row. Eight
    ''' column names are listed, so every row must supply eight values whichever source layout it
    ''' comes from.
    ''' </summary>
    Private Sub Update_AnilogNewTags()
        Dim S As String
        ' Older files hold only the tags and the comment; the rest then gets fixed defaults.
        Dim Has_Details As Boolean = IsColumn_Present("Anilog New Tags", "Date of Birth", TEMP_FILE)

        S = "SELECT * FROM [Anilog New Tags] ORDER BY [Electronic Tag]"
        Table1.Open(S, cn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        Call Show_ProgressBar("Anilog New Tags")

        While Not Table1.EOF
            S = "INSERT INTO [Anilog New Tags] ([Electronic Tag],[Official Tag]"
            S = S & ",[Ear Number],[Date of Birth],[Sex],[Breed],[Group]"
            S = S & ",[Comment])"
            S = S & " VALUES ('" & Check_String(Table1.Fields("Electronic Tag").Value & "") & "'"
            S = S & ",'" & Check_String(Table1.Fields("Official Tag").Value & "") & "'"
            S = S & ",'" & Check_String(Table1.Fields("Ear Number").Value & "") & "'"
            ' With the newer layout, the birth date goes in as a # literal, sex and breed go in
            ' quoted, and group goes in unquoted.
            If Has_Details Then
                S = S & ",#" & Format_Date(Table1.Fields("Date of Birth").Value) & "#"
                S = S & ",'" & Check_String(Table1.Fields("Sex").Value & "") & "'"
                S = S & ",'" & Check_String(Table1.Fields("Breed").Value & "") & "'"
                S = S & "," & Table1.Fields("Group").Value
            Else
                ' Without those details, each row gets a birth date of 1 January 1980, a one-space
                ' sex, a six-space breed and group 0. These four fixed values keep the VALUES
                ' count at eight.
                S = S & ",#01/01/1980#,' ','" & Space(6) & "',0"
            End If
            ' The comment is present in both layouts and closes the VALUES list.
            S = S & ",'" & Check_String(Table1.Fields("Comment").Value & "") & "')"
            cn.Execute(S)
            Call Update_ProgressBar()
            Table1.MoveNext()
        End While
        Table1.Close()
    End Sub

    ''' <summary>
    ''' Copies the three tag columns of Anilog Tag Bucket, sorted by Electronic Tag. Every operand
    ''' here is a string, so + joins them the same way &amp; does.
    ''' </summary>
    Private Sub Update_AnilogTagBucket()
        Dim Command1 As String

        Command1 = "SELECT * FROM [Anilog Tag Bucket] ORDER BY [Electronic Tag]"
        Table1.Open(Command1, cn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

        Show_ProgressBar("Anilog Tag Bucket")
        While Not Table1.EOF
            Command1 = "INSERT INTO [Anilog Tag Bucket] ([Electronic Tag]"
            Command1 = Command1 + ",[Official Tag],[Ear Number])"
            Command1 = Command1 + " VALUES ('" & Check_String(Table1.Fields("Electronic Tag").Value & "") & "'"
            Command1 = Command1 + ",'" & Check_String(Table1.Fields("Official Tag").Value & "") & "'"
            Command1 = Command1 + ",'" & Check_String(Table1.Fields("Ear Number").Value & "") & "')"
            cn.Execute(Command1)
            Update_ProgressBar()

            Table1.MoveNext()
        End While

        Table1.Close()

    End Sub

    Private Sub Update_APRHistory()
        Dim Command1 As String

        ' Rows are read in Date, Type, Sequence, Occurrence order. In the insert, Sequence, Group
        ' and Omit from Occurrences go in unquoted, the other text goes in quoted through
        ' Check_String, and Date goes in as a # literal.
        Command1 = "SELECT * FROM [APR History] ORDER BY [Date],[Type],[Sequence],[Occurrence]"
        Table1.Open(Command1, cn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

        Show_ProgressBar("APR History")
        While Not Table1.EOF
            Command1 = "INSERT INTO [APR History] ([Date],[Type],[Sequence],[Occurrence]"
            Command1 = Command1 + ",[Electronic Tag],[Group],[Data],[Omit from Occurrences])"
            Command1 = Command1 + " VALUES (#" & Format_Date(Table1.Fields("Date").Value) & "#"
            Command1 = Command1 + ",'" & Check_String(Table1.Fields("Type").Value & "") & "'"
            Command1 = Command1 + "," & Table1.Fields("Sequence").Value
            Command1 = Command1 + ",'" & Check_String(Table1.Fields("Occurrence").Value & "") & "'"
            Command1 = Command1 + ",'" & Check_String(Table1.Fields("Electronic Tag").Value & "") & "'"
            Command1 = Command1 + "," & Table1.Fields("Group").Value
            Command1 = Command1 + ",'" & Check_String(Table1.Fields("Data").Value & "") & "'"
            Command1 = Command1 + "," & Table1.Fields("Omit from Occurrences").Value & ")"
            cn.Execute(Command1)
            Update_ProgressBar()

            Table1.MoveNext()
        End While

        Table1.Close()

    End Sub

    ''' <summary>
    ''' Copies Daily Milk with no ORDER BY, so rows are inserted in whatever order the source
    ''' returns them. The two totals go in as bare numbers after the date literal.
    ''' </summary>
    Private Sub Update_DailyMilk()
        Dim Z As String

        Table1.Open("SELECT * FROM [Daily Milk]", cn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

        Show_ProgressBar("Daily Milk")

        Do While Not Table1.EOF
            Z = "INSERT INTO [Daily Milk] ([Date],[Total Milk],[Total Concs])"
            Z = Z & " VALUES (#" & Format_Date(Table1.Fields("Date").Value) & "#"
            Z = Z & "," & Table1.Fields("Total Milk").Value & "," & Table1.Fields("Total Concs").Value & ")"
            cn.Execute(Z)
            Update_ProgressBar()
            Table1.MoveNext()
        Loop

        Table1.Close()
    End Sub

    Private Sub Update_FeedAnalysis()
        Dim Feed1 As String
        Dim Z As String

        ' Feed1 stays empty unless the source table has a Feed Code column. The field read below
        ' is then "Code" in the older layout and "Feed Code" in the newer one, while the target
        ' column is always Feed Code.
        Feed1 = ""
        ' Older files name the key column "Code", newer ones "Feed Code".
        If IsColumn_Present("Feed Analysis", "Feed Code", TEMP_FILE) Then Feed1 = "Feed "

        Table1.Open("SELECT * FROM [Feed Analysis]", cn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

        Show_ProgressBar("Feed Analysis")

        Do While Not Table1.EOF
            Z = "INSERT INTO [Feed Analysis] ([Feed Code],[Analysis Code],[Value])"
            ' For example, with Feed1 = "Feed " the field read is "Feed Code", and with Feed1 = ""
            ' it is "Code".
            Z = Z & " VALUES ('" & Check_String(Table1.Fields(Feed1 & "Code").Value & "") & "',"
            Z = Z & Table1.Fields("Analysis Code").Value & "," & Table1.Fields("Value").Value & ")"
            cn.Execute(Z)
            Update_ProgressBar()
            Table1.MoveNext()
        Loop

        Table1.Close()
    End Sub

    ''' <summary>
    ''' Copies Feed Budgets as six values in the order of the six names: group code quoted, Sequence
    ''' bare, feed code quoted, then actual quantity, budget quantity and price bare.
    ''' </summary>
    Private Sub Update_FeedBudgets()
        Dim Z As String

        Table1.Open("SELECT * FROM [Feed Budgets]", cn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

        Show_ProgressBar("Feed Budgets")

        Do While Not Table1.EOF
            Z = "INSERT INTO [Feed Budgets] ([Group Code],[Sequence],[Feed Code]"
            Z = Z & ",[Actual Quantity],[Budget Quantity],[Price])"
            Z = Z & " VALUES ('" & Check_String(Table1.Fields("Group Code").Value & "") & "'," & Table1.Fields("Sequence").Value
            Z = Z & ",'" & Check_String(Table1.Fields("Feed Code").Value & "") & "'," & Table1.Fields("Actual Quantity").Value
            Z = Z & "," & Table1.Fields("Budget Quantity").Value & "," & Table1.Fields("Price").Value & ")"
            cn.Execute(Z)
            Update_ProgressBar()
            Table1.MoveNext()
        Loop

        Table1.Close()
    End Sub

    ''' <summary>
    ''' Copies Feed Statistics as nine values: a date literal, a quoted group code, then seven
    ''' numbers in the same order as the names listed.
    ''' </summary>
    Private Sub Update_FeedStatistics()
        Table1.Open("SELECT * FROM [Feed Statistics]", cn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

        Show_ProgressBar("Feed Statistics")

        Do While Not Table1.EOF
            ' Sql is declared inside the loop, so each row starts from a fresh statement.
            Dim Sql As String = "INSERT INTO [Feed Statistics] ([Date],[Group Code],[Total Cows],[Total Milk]"
            Sql &= ",[Total Concs],[Cost of Concs],[Total Other Feeds],[Cost of Other Feeds]"
            Sql &= ",[Milk Value])"
            Sql &= " VALUES (#" & Format_Date(Table1.Fields("Date").Value) & "#"
            Sql &= ",'" & Table1.Fields("Group Code").Value & "'," & Table1.Fields("Total Cows").Value
            Sql &= "," & Table1.Fields("Total Milk").Value & "," & Table1.Fields("Total Concs").Value
            Sql &= "," & Table1.Fields("Cost of Concs").Value & "," & Table1.Fields("Total Other Feeds").Value
            Sql &= "," & Table1.Fields("Cost of Other Feeds").Value & "," & Table1.Fields("Milk Value").Value & ")"
            cn.Execute(Sql)
            Update_ProgressBar()
            Table1.MoveNext()
        Loop
        Table1.Close()
    End Sub

    ''' <summary>
    ''' Copies Feed Usage as a quoted feed code followed by four numeric values: actual quantity,
    ''' budget quantity, price and value.
    ''' </summary>
    Private Sub Update_FeedUsage()
        Table1.Open("SELECT * FROM [Feed Usage]", cn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

        Show_ProgressBar("Feed Usage")

        Do While Not Table1.EOF
            Dim Sql As String = "INSERT INTO [Feed Usage] ([Feed Code],[Actual Quantity],[Budget Quantity],[Price]"
            Sql &= ",[Value])"
            Sql &= " VALUES ('" & Table1.Fields("Feed Code").Value & "'," & Table1.Fields("Actual Quantity").Value
            Sql &= "," & Table1.Fields("Budget Quantity").Value & "," & Table1.Fields("Price").Value
            Sql &= "," & Table1.Fields("Value").Value & ")"
            cn.Execute(Sql)
            Update_ProgressBar()
            Table1.MoveNext()
        Loop
        Table1.Close()
    End Sub

    ''' <summary>
    ''' Copies Fertility Statistics, each row being 84 numbered value columns plus a Dummy column.
    ''' </summary>
    Private Sub Update_FertilityStatistics()
        Table1.Open("SELECT * FROM [Fertility Statistics]", cn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

        Show_ProgressBar("Fertility Statistics")

        Do While Not Table1.EOF
            Dim Sql As String = "INSERT INTO [Fertility Statistics] ("
            ' Each name is followed by a comma, so [Dummy] can close the list without a separator
            ' check. Str's leading space makes the names Value 1 to Value 84.
            For Field_No As Short = 1 To 84
                Sql &= "[Value" & Str(Field_No) & "],"
            Next
            Sql &= "[Dummy]) VALUES ("
            ' Values follow in the same 1-to-84 order, each with a trailing comma, and Dummy goes
            ' last as quoted text.
            For Field_No As Short = 1 To 84
                Sql &= Table1.Fields("Value" & Str(Field_No)).Value & ","
            Next
            Sql &= "'" & Table1.Fields("Dummy").Value & "')"
            cn.Execute(Sql)
            Update_ProgressBar()
            Table1.MoveNext()
        Loop
        Table1.Close()
    End Sub

    ''' <summary>
    ''' Copies Group Statistics. The names list Total Milk before Total Cows, and the values are
    ''' appended in that same order.
    ''' </summary>
    Private Sub Update_GroupStatistics()
        Table1.Open("SELECT * FROM [Group Statistics]", cn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

        Show_ProgressBar("Group Statistics")

        Do While Not Table1.EOF
            Dim Sql As String = "INSERT INTO [Group Statistics] ([Date],[Group Code],[Total Milk],[Total Cows]"
            Sql &= ",[Total Concs]) VALUES (#" & Format_Date(Table1.Fields("Date").Value) & "#"
            Sql &= ",'" & Table1.Fields("Group Code").Value & "'," & Table1.Fields("Total Milk").Value
            Sql &= "," & Table1.Fields("Total Cows").Value & "," & Table1.Fields("Total Concs").Value & ")"
            cn.Execute(Sql)
            Update_ProgressBar()
            Table1.MoveNext()
        Loop
        Table1.Close()
    End Sub

    ''' <summary>
    ''' Copies Herd Milk Analysis as a date literal followed by five bare numbers: butterfat,
    ''' protein, lactose, cell count and bacterial count.
    ''' </summary>
    Private Sub Update_HerdMilkAnalysis()
        Dim SQLstring As String

        SQLstring = "SELECT * FROM [Herd Milk Analysis]"
        Table1.Open(SQLstring, cn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

        Show_ProgressBar("Herd Milk Analysis")
        Do Until Table1.EOF
            SQLstring = "INSERT INTO [Herd Milk Analysis] ([Date],[Butterfat],[Protein],[Lactose],[Cell Count],[Bacterial Count])"
            SQLstring = SQLstring & " VALUES (#" & Format_Date(Table1.Fields("Date").Value) & "#,"
            SQLstring = SQLstring & Table1.Fields("Butterfat").Value
            SQLstring = SQLstring & "," & Table1.Fields("Protein").Value
            SQLstring = SQLstring & "," & Table1.Fields("Lactose").Value
            SQLstring = SQLstring & "," & Table1.Fields("Cell Count").Value
            SQLstring = SQLstring & "," & Table1.Fields("Bacterial Count").Value & ")"

            cn.Execute(SQLstring)

            Update_ProgressBar()
            Table1.MoveNext()
        Loop

        Table1.Close()
    End Sub

    ''' <summary>
    ''' Copies Monthly Averages as 17 values: Month, then six Quantity/Value pairs, then Times
    ''' Served, Total Served, FCI and Total FCI.
    ''' </summary>
    Private Sub Update_MonthlyAverages()
        Dim Index As Short
        Dim SQLstring As String

        Table1.Open("SELECT * FROM [Monthly Averages]", cn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

        Show_ProgressBar("Monthly Averages")
        Do Until Table1.EOF
            SQLstring = "INSERT INTO [Monthly Averages] ([Month]"
            For Index = 1 To 6
                ' Each pass adds a pair, so the names run Quantity 1, Value 1, Quantity 2, Value 2
                ' and so on to Value 6. The values loop reads the fields in the same interleaved
                ' order.
                SQLstring = SQLstring & ",[Quantity" & Str(Index) & "],[Value" & Str(Index) & "]"
            Next Index
            SQLstring = SQLstring & ",[Times Served],[Total Served],[FCI],[Total FCI])"
            SQLstring = SQLstring & " VALUES (" & Table1.Fields("Month").Value
            For Index = 1 To 6
                SQLstring = SQLstring & "," & Table1.Fields("Quantity" & Str(Index)).Value _
                  & "," & Table1.Fields("Value" & Str(Index)).Value
            Next Index
            SQLstring = SQLstring & "," & Table1.Fields("Times Served").Value _
              & "," & Table1.Fields("Total Served").Value _
              & "," & Table1.Fields("FCI").Value _
              & "," & Table1.Fields("Total FCI").Value & ")"

            cn.Execute(SQLstring)

            Update_ProgressBar()
            Table1.MoveNext()
        Loop

        Table1.Close()
    End Sub

    Private Sub Update_MonthlyFigures()
        Dim Index As Short
        Dim SQLstring As String

        ' Each feed type yields four columns. For "Other Feeds" these are Total Other Feeds, Cost
        ' of Other Feeds, ME of Other Feeds and DM of Other Feeds. Using the same array in both
        ' loops keeps names and values aligned.
        Dim FeedTypes As String() = {"Concs", "Other Concs", "Other Feeds"}

        Table1.Open("SELECT * FROM [Monthly Figures]", cn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

        Show_ProgressBar("Monthly Figures")
        Do Until Table1.EOF
            ' The column list is 17 fixed columns, from Year to Bacterial Count, followed by the
            ' 12 feed columns, 29 in all. The VALUES part below follows the same order.
            SQLstring = "INSERT INTO [Monthly Figures] ([Year],[Month],[Sequence]"
            SQLstring = SQLstring & ",[Total Cows],[Total in Milk],[Total Culled],[Total Purchased]"
            SQLstring = SQLstring & ",[Total Calvings],[Total Milk],[Total Other Milk],[Milk Quota]"
            SQLstring = SQLstring & ",[Milk Price],[Butterfat],[Protein],[Lactose],[Cell Count]"
            SQLstring = SQLstring & ",[Bacterial Count]"
            For Index = 0 To 2
                SQLstring = SQLstring & ",[Total " & FeedTypes(Index) & "],[Cost of " & FeedTypes(Index) & "]"
                SQLstring = SQLstring & ",[ME of " & FeedTypes(Index) & "],[DM of " & FeedTypes(Index) & "]"
            Next Index
            SQLstring = SQLstring & ") VALUES (" & Table1.Fields("Year").Value & "," _
                               & Table1.Fields("Month").Value
            SQLstring = SQLstring & "," & Table1.Fields("Sequence").Value
            SQLstring = SQLstring & "," & Table1.Fields("Total Cows").Value
            SQLstring = SQLstring & "," & Table1.Fields("Total in Milk").Value
            SQLstring = SQLstring & "," & Table1.Fields("Total Culled").Value
            SQLstring = SQLstring & "," & Table1.Fields("Total Purchased").Value
            SQLstring = SQLstring & "," & Table1.Fields("Total Calvings").Value
            SQLstring = SQLstring & "," & Table1.Fields("Total Milk").Value
            SQLstring = SQLstring & "," & Table1.Fields("Total Other Milk").Value
            SQLstring = SQLstring & "," & Table1.Fields("Milk Quota").Value
            SQLstring = SQLstring & "," & Table1.Fields("Milk Price").Value
            SQLstring = SQLstring & "," & Table1.Fields("Butterfat").Value
            SQLstring = SQLstring & "," & Table1.Fields("Protein").Value
            SQLstring = SQLstring & "," & Table1.Fields("Lactose").Value
            SQLstring = SQLstring & "," & Table1.Fields("Cell Count").Value
            SQLstring = SQLstring & "," & Table1.Fields("Bacterial Count").Value
            For Index = 0 To 2
                SQLstring = SQLstring & "," & Table1.Fields("Total " & FeedTypes(Index)).Value
                SQLstring = SQLstring & "," & Table1.Fields("Cost of " & FeedTypes(Index)).Value
                SQLstring = SQLstring & "," & Table1.Fields("ME of " & FeedTypes(Index)).Value
                SQLstring = SQLstring & "," & Table1.Fields("DM of " & FeedTypes(Index)).Value
            Next Index
            SQLstring = SQLstring & ")"

            cn.Execute(SQLstring)

            Update_ProgressBar()
            Table1.MoveNext()
        Loop

        Table1.Close()
    End Sub

    ''' <summary>
    ''' Copies Monthly Performance as 160 numbered value columns plus a Dummy column.
    ''' </summary>
    Private Sub Update_MonthlyPerformance()
        Dim SQLstring As String
        Dim Item As Short

        Call Table1.Open("SELECT * FROM [Monthly Performance]", cn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

        Call Show_ProgressBar("Monthly Performance")

        Do Until Table1.EOF
            SQLstring = "INSERT INTO [Monthly Performance] ("
            For Item = 1 To 160
                SQLstring = SQLstring & "[Value" & Str(Item) & "],"
            Next Item
            SQLstring = SQLstring & "[Dummy]) VALUES ("

            For Item = 1 To 160
                ' Nulls are replaced with 0 on the source row before use.
                If IsDBNull(Table1.Fields("Value" & Str(Item)).Value) Then Table1.Fields("Value" & Str(Item)).Value = 0
                ' Because of the replacement above, a field that was null reads as 0 here, so each
                ' of the 160 slots receives a number.
                SQLstring = SQLstring & Table1.Fields("Value" & Str(Item)).Value & ","
            Next Item
            ' Dummy is the only text value in this table and is quoted through Check_String.
            SQLstring = SQLstring & "'" & Check_String(Table1.Fields("Dummy").Value & "") & "')"

            Call cn.Execute(SQLstring)

            Call Update_ProgressBar()

            Call Table1.MoveNext()
        Loop

        Call Table1.Close()

    End Sub

    ''' <summary>
    ''' Copies Quota as four bare numbers: year, month, quota and price.
    ''' </summary>
    Private Sub Update_Quota()
        Dim sSQL As String
        sSQL = "SELECT * FROM [Quota]"
        Table1.Open(sSQL, cn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        Call Show_ProgressBar("Quota")
        Do While Not Table1.EOF
            sSQL = "INSERT INTO [Quota] ([Year],[Month],[Quota],[Price])"
            sSQL = sSQL & " VALUES (" & Table1.Fields("Year").Value
            sSQL = sSQL & "," & Table1.Fields("Month").Value
            sSQL = sSQL & "," & Table1.Fields("Quota").Value
            sSQL = sSQL & "," & Table1.Fields("Price").Value & ")"
            cn.Execute(sSQL)
            Call Update_ProgressBar()
            Table1.MoveNext()
        Loop
        Table1.Close()
    End Sub

    ''' <summary>
    ''' Copies Weekly Statistics as a date followed by Value 1 to Value 56.
    ''' </summary>
    Private Sub Update_WeeklyStatistics()
        Table1.Open("SELECT * FROM [Weekly Statistics]", cn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        Show_ProgressBar("Weekly Statistics")
        Do While Table1.EOF = False
            Dim strSql As String = "INSERT INTO [Weekly Statistics] ([Date]"
            For vbCnt As Short = 1 To 56
                strSql = strSql & ",[Value" & Str(vbCnt) & "]"
            Next
            ' The VALUES list opens with the date literal, then reads the 56 fields in the same
            ' order as the names.
            strSql = strSql & ") VALUES (#" & Format_Date(Table1.Fields("Date").Value) & "#"
            For vbCnt As Short = 1 To 56
                strSql = strSql & "," & Table1.Fields("Value" & Str(vbCnt)).Value
            Next
            strSql &= ")"
            cn.Execute(strSql)
            Update_ProgressBar()
            Table1.MoveNext()
        Loop

        Table1.Close()
    End Sub

    Private Sub Update_YieldBreakdowns()
        ' The target table is emptied on cn before copying, so afterwards it holds only the rows
        ' read from the source.
        cn.Execute("DELETE * FROM [Yield Breakdowns]")
        Table1.Open("SELECT * FROM [Yield Breakdowns]", cn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        Show_ProgressBar("Yield Breakdowns")
        Do While Table1.EOF = False
            ' total is declared with an initializer inside the loop, so it restarts at 0 for each
            ' row.
            Dim total As Single = 0
            Dim strSql As String = "INSERT INTO [Yield Breakdowns] ([Set Number],[Type],[Sequence]"
            For vbCnt As Short = 1 To 12
                strSql = strSql & ",[Value" & Str(vbCnt) & "]"
            Next
            strSql &= ",[Total Value])"
            ' Set Number goes in quoted through Check_String, while Type and Sequence go in
            ' unquoted.
            strSql = strSql & " VALUES ('" & Check_String("" & Table1.Fields("Set Number").Value) & "'," & Table1.Fields("Type").Value
            strSql = strSql & "," & Table1.Fields("Sequence").Value
            For vbCnt As Short = 1 To 12
                strSql = strSql & "," & Table1.Fields("Value" & Str(vbCnt)).Value
                ' The total is worked out here rather than copied; older files have none.
                total = total + Table1.Fields("Value" & Str(vbCnt)).Value
            Next
            ' Total Value is the sum of the twelve values, rounded to two decimals. For example,
            ' 1.234 + 2.345 = 3.579 is stored as 3.58.
            strSql = strSql & "," & CStr(Math.Round(total, 2)) & ")"
            cn.Execute(strSql)
            Update_ProgressBar()
            Table1.MoveNext()
        Loop

        Table1.Close()
    End Sub

    ''' <summary>
    ''' Copies one of the yield prediction tables: Type, Sequence and Mx value columns (Value 1 to
    ''' Value Mx).
    ''' </summary>
    Private Sub Update_Yields(ByVal TableX As String, ByVal Mx As Short, ByVal Options As Short)
        ' As with Yield Breakdowns, the target table is emptied first. Mx sets how many value
        ' columns are copied: with Mx = 3, the statement lists Value 1 to Value 3 and reads the
        ' same three fields.
        cn.Execute("DELETE * FROM [" & TableX & "]")
        Table1.Open("SELECT * FROM [" & TableX & "]", cn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        Show_ProgressBar(TableX)
        Do While Table1.EOF = False
            Dim strSql As String = "INSERT INTO [" & TableX & "] ([Type],[Sequence]"
            For vbCnt As Short = 1 To Mx
                strSql = strSql & ",[Value" & Str(vbCnt) & "]"
            Next
            ' Type and Sequence go in unquoted, ahead of the Mx values.
            strSql = strSql & ") VALUES (" & Table1.Fields("Type").Value & "," & Table1.Fields("Sequence").Value
            For vbCnt As Short = 1 To Mx
                strSql = strSql & "," & Table1.Fields("Value" & Str(vbCnt)).Value
            Next
            strSql &= ")"
            cn.Execute(strSql)
            Update_ProgressBar()
            Table1.MoveNext()
        Loop
        Table1.Close()
    End Sub

End Class
