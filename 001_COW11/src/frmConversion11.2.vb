' Copies data table by table from the connection cn2 into the connection cn by building one
' Jet-style SQL statement per source row and executing it on cn. Each method opens the shared
' recordset Table1 on cn2, walks it, and closes it again, so the methods must run one after
' another and each expects Table1 to be closed when it starts. Text values go through SQL_Text to
' double their quotes, and dates go through Format_Date inside # delimiters. Every table copy
' opens the progress bar under the table's name and advances it once per row.
Imports ADODB

Partial Public Class frmConversion11
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Copies the parameter settings with a single UPDATE that has no WHERE clause, so every row
    ''' already in the destination table receives the values of the first source row. Only the
    ''' current row of a forward-only cursor is read, so the source table needs at least one row.
    ''' </summary>
    Private Sub Update_BCMSParameters()

        Dim SQLstmt As String

        SQLstmt = "SELECT * FROM [BCMS Parameters]"
        Table1.Open(SQLstmt, cn2, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockOptimistic)
        ' Numeric and Boolean fields are concatenated without quotes or conversion, so their
        ' default string form goes straight into the SQL text.
        SQLstmt = "UPDATE [BCMS Parameters] SET [Method Used] = " & Table1.Fields("Method Used").Value
        SQLstmt = SQLstmt & ",[BCMS ID] = '" & SQL_Text(Table1.Fields("BCMS ID").Value) & "'"
        SQLstmt = SQLstmt & ",[BCMS Password] = '" & SQL_Text(Table1.Fields("BCMS Password").Value) & "'"
        SQLstmt = SQLstmt & ",[SIS Number] = '" & SQL_Text(Table1.Fields("SIS Number").Value) & "'"
        SQLstmt = SQLstmt & ",[SMTP Mail Server] = '" & SQL_Text(Table1.Fields("SMTP Mail Server").Value) & "'"
        SQLstmt = SQLstmt & ",[Authentication Required] = " & Table1.Fields("Authentication Required").Value
        SQLstmt = SQLstmt & ",[Username] = '" & SQL_Text(Table1.Fields("Username").Value) & "'"
        SQLstmt = SQLstmt & ",[Password] = '" & SQL_Text(Table1.Fields("Password").Value) & "'"
        SQLstmt = SQLstmt & ",[SIS Source Address] = '" & SQL_Text(Table1.Fields("SIS Source Address").Value) & "'"
        SQLstmt = SQLstmt & ",[SIS Destination Address] = '" & SQL_Text(Table1.Fields("SIS Destination Address").Value) & "'"
        SQLstmt = SQLstmt & ",[SIS Carbon Copy Address] = '" & SQL_Text(Table1.Fields("SIS Carbon Copy Address").Value) & "'"
        SQLstmt = SQLstmt & ",[Last Movement Notified] = #" & Format_Date(Table1.Fields("Last Movement Notified").Value) & "#"
        SQLstmt = SQLstmt & ",[Last Movement Number] = " & Table1.Fields("Last Movement Number").Value
        SQLstmt = SQLstmt & ",[Last Passport Notified] = #" & Format_Date(Table1.Fields("Last Passport Notified").Value) & "#"
        SQLstmt = SQLstmt & ",[Last Passport Number] = " & Table1.Fields("Last Passport Number").Value
        SQLstmt = SQLstmt & ",[Last Premium Claimed] = #" & Format_Date(Table1.Fields("Last Premium Claimed").Value) & "#"
        SQLstmt = SQLstmt & ",[Last Premium Number] = " & Table1.Fields("Last Premium Number").Value
        ' The two death columns are included only when IsColumn_Present finds "Last Death
        ' Notified" in the table it checks against TEMP_FILE. This keeps the statement valid
        ' whether or not that column exists.
        If IsColumn_Present("BCMS Parameters", "Last Death Notified", TEMP_FILE) Then
            SQLstmt = SQLstmt & ",[Last Death Notified] = #" & Format_Date(Table1.Fields("Last Death Notified").Value) & "#"
            SQLstmt = SQLstmt & ",[Last Death Number] =" & Table1.Fields("Last Death Number").Value
        End If
        SQLstmt = SQLstmt & ",[Directory for BCMS Files] = '" & SQL_Text(Table1.Fields("Directory for BCMS Files").Value) & "'"
        SQLstmt = SQLstmt & ",[Automatically Send Valid Files] =" & Table1.Fields("Automatically Send Valid Files").Value
        cn.Execute(SQLstmt)
        Table1.Close()

    End Sub

    ''' <summary>
    ''' Appends every source row to the destination without deleting anything first, unlike
    ''' Update_Code, so any rows already in the destination table stay there.
    ''' </summary>
    Private Sub Update_BullPerformance()

        Dim SQLstmt As String
        Dim Counter As Short

        Table1.Open("SELECT * FROM [Bull Performance]", cn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        Show_ProgressBar("Bull Performance")
        Do While Not Table1.EOF
            SQLstmt = "INSERT INTO [Bull Performance] ([Animal Number]"
            ' Str puts a leading space before positive numbers, so Counter = 3 gives the column
            ' name [Value 3], not [Value3]. The source field name on the value side is built the
            ' same way, so both lists line up.
            For Counter = 1 To 10
                SQLstmt = SQLstmt & ",[Value" & Str(Counter) & "]"
            Next Counter
            SQLstmt = SQLstmt & " ) VALUES ("
            SQLstmt = SQLstmt & Table1.Fields("Animal Number").Value
            For Counter = 1 To 10
                SQLstmt = SQLstmt & "," & Table1.Fields("Value" & Str(Counter)).Value
            Next Counter
            SQLstmt = SQLstmt & ")"
            cn.Execute(SQLstmt)
            Update_ProgressBar()
            Table1.MoveNext()
        Loop
        Table1.Close()

    End Sub

    ''' <summary>
    ''' The ORDER BY makes the rows insert grouped by animal and then in date and sequence order.
    ''' </summary>
    Private Sub Update_Calvings()

        Dim SQLstmt As String
        Dim Counter As Short

        SQLstmt = "SELECT * FROM [Calvings] ORDER BY [Animal Number],[Date],[Sequence]"
        Table1.Open(SQLstmt, cn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        Show_ProgressBar("Calvings")
        Do While Not Table1.EOF
            SQLstmt = "INSERT INTO [Calvings] ([Animal Number],[Date],[Sequence]"
            SQLstmt = SQLstmt & ",[No of Calves],[Score Code],[Bull Used]"
            ' The three calf blocks follow the same Str spacing, so the names come out as [Calf 1
            ' ID] through [Calf 3 Status]. The five names here must stay in the same order as the
            ' five values added in the loop below.
            For Counter = 1 To 3
                Dim CalfX As String = Str(Counter)
                SQLstmt = SQLstmt & ",[Calf" & CalfX & " ID]"
                SQLstmt = SQLstmt & ",[Calf" & CalfX & " Tag]"
                SQLstmt = SQLstmt & ",[Calf" & CalfX & " Sex]"
                SQLstmt = SQLstmt & ",[Calf" & CalfX & " Colour]"
                SQLstmt = SQLstmt & ",[Calf" & CalfX & " Status]"
            Next Counter
            SQLstmt = SQLstmt & ",[Peak Yield],[Total Yield],[305 Day Yield],[Butterfat],[Protein]"
            SQLstmt = SQLstmt & ",[Lactose],[Cell Count],[Times Milked],[Production Index],[Dried Off])"
            SQLstmt = SQLstmt & " VALUES ("
            SQLstmt = SQLstmt & Table1.Fields("Animal Number").Value
            SQLstmt = SQLstmt & ",#" & Format_Date(Table1.Fields("Date").Value) & "#"
            SQLstmt = SQLstmt & "," & Table1.Fields("Sequence").Value & "," & Table1.Fields("No of Calves").Value
            SQLstmt = SQLstmt & ",'" & SQL_Text(Table1.Fields("Score Code").Value) & "'," & Table1.Fields("Bull Used").Value
            For Counter = 1 To 3
                Dim CalfX As String = "Calf" & Str(Counter)
                ' A null calf ID is replaced in Table1's field by 10 spaces, and a null tag by 20,
                ' before Check_String reads them. Each insert therefore gets padded blanks rather
                ' than a null in these columns.
                If IsDBNull(Table1.Fields(CalfX & " ID").Value) Then Table1.Fields(CalfX & " ID").Value = Space(10)
                SQLstmt = SQLstmt & ",'" & Check_String(Table1.Fields(CalfX & " ID").Value) & "'"
                If IsDBNull(Table1.Fields(CalfX & " Tag").Value) Then Table1.Fields(CalfX & " Tag").Value = Space(20)
                SQLstmt = SQLstmt & ",'" & Check_String(Table1.Fields(CalfX & " Tag").Value) & "'"
                ' Sex and Status are written unquoted; a database null becomes the SQL keyword
                ' Null, and any other value is concatenated as it stands.
                SQLstmt = SQLstmt & "," & If(IsDBNull(Table1.Fields(CalfX & " Sex").Value), "Null", Table1.Fields(CalfX & " Sex").Value)
                ' Colour goes through SQL_Text, which quotes it, so a null colour is written as a
                ' quoted empty string rather than as Null.
                SQLstmt = SQLstmt & ",'" & SQL_Text(Table1.Fields(CalfX & " Colour").Value) & "'"
                SQLstmt = SQLstmt & "," & If(IsDBNull(Table1.Fields(CalfX & " Status").Value), "Null", Table1.Fields(CalfX & " Status").Value)
            Next Counter
            SQLstmt = SQLstmt & "," & Table1.Fields("Peak Yield").Value & "," & Table1.Fields("Total Yield").Value
            SQLstmt = SQLstmt & "," & Table1.Fields("305 Day Yield").Value & "," & Table1.Fields("Butterfat").Value
            SQLstmt = SQLstmt & "," & Table1.Fields("Protein").Value & "," & Table1.Fields("Lactose").Value
            SQLstmt = SQLstmt & "," & Table1.Fields("Cell Count").Value & "," & Table1.Fields("Times Milked").Value
            SQLstmt = SQLstmt & "," & Table1.Fields("Production Index").Value
            SQLstmt = SQLstmt & ",#" & Format_Date(Table1.Fields("Dried Off").Value) & "#)"
            cn.Execute(SQLstmt)
            Update_ProgressBar()
            Table1.MoveNext()
        Loop
        Table1.Close()

    End Sub

    ''' <summary>
    ''' Empties the named destination table on cn and then refills it from the same table on cn2.
    ''' RecType 0 quotes Code as text and adds the [Omit from Occurrences] column; any other RecType
    ''' writes Code unquoted and leaves that column out. Options picks the extra column set. A value
    ''' with no matching Case, such as 0, adds only Code and Desc.
    ''' </summary>
    Private Sub Update_Code(ByVal TableX As String, ByVal RecType As Short, ByVal Options As Short)

        Dim SQLstmt As String
        Dim Counter As Short

        cn.Execute("DELETE * FROM [" & TableX & "]")
        Table1.Open("SELECT * FROM [" & TableX & "]", cn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        Show_ProgressBar(TableX)
        Do While Not Table1.EOF
            SQLstmt = "INSERT INTO [" & TableX & "] ([Code],[Desc]"
            ' This Select Case builds the column list, and the one after VALUES builds the
            ' matching values. A case added or changed in one must be mirrored in the other in the
            ' same order, or the values will land in the wrong columns.
            Select Case Options
                Case 1 '	unit code, batch number, expiry date, beef and milk withdrawal
                    SQLstmt = SQLstmt & ",[Unit Code],[Batch Number],[Expiry],[Beef Withdrawal]"
                    SQLstmt = SQLstmt & ",[Milk Withdrawal]"
                Case 2 '	milking parlour concentrates and other concentrates.
                    SQLstmt = SQLstmt & ",[Times Milked],[Parlour Concs for Heifers],[Parlour Concs for Cows]"
                    SQLstmt = SQLstmt & ",[Total Milk],[Total Cows],[Total Concs],[Cost of Concs]"
                    SQLstmt = SQLstmt & ",[Total Other Concs],[Cost of Other Concs],[Milk Correction]"
                    SQLstmt = SQLstmt & ",[Parlour Concs],[Parlour Concs Value],[Other Concs],[Other Concs Value]"
                Case 3 '	inseminator code and dates, total services, positives, negatives, wastes and performance
                    SQLstmt = SQLstmt & ",[Start Date],[Total Services],[Total Positives],[Total Negatives]"
                    SQLstmt = SQLstmt & ",[Total Wastes],[Total PD Positives],[Total PD Negatives],[Comment]"
                Case 4 '	location name and address
                    ' As with Str elsewhere, this produces [Address 1] through [Address 4].
                    For Counter = 1 To 4
                        SQLstmt = SQLstmt & ",[Address" & Str(Counter) & "]"
                    Next Counter
                    SQLstmt = SQLstmt & ",[Holding Number],[Herd Number],[Location Type]"
                Case 5 '	unit code
                    SQLstmt = SQLstmt & ",[Units]"
                Case 6 '	SPS eligibility
                    SQLstmt = SQLstmt & ",[Eligible for SPS]"
                Case 7
                    SQLstmt = SQLstmt & ",[Vehicle Number]"
            End Select
            'Herd Numbers will always have OFO=0
            If RecType = 0 Then SQLstmt = SQLstmt & ",[Omit from Occurrences]"
            SQLstmt = SQLstmt & ") VALUES ("
            ' Example: with RecType 0, a code of AB is written as 'AB'; with RecType 1, a code of
            ' 12 is written as the bare number 12.
            If RecType = 0 Then SQLstmt = SQLstmt & "'" & SQL_Text(Table1.Fields("Code").Value) & "'" Else SQLstmt = SQLstmt & Table1.Fields("Code").Value
            SQLstmt = SQLstmt & ",'" & Check_String(Table1.Fields("Desc").Value) & "'"
            Select Case Options
                Case 1 '	unit code, batch number, expiry date, beef and milk withdrawal
                    SQLstmt = SQLstmt & ",'" & SQL_Text(Table1.Fields("Unit Code").Value) & "'"
                    SQLstmt = SQLstmt & ",'" & SQL_Text(Table1.Fields("Batch Number").Value) & "'"
                    SQLstmt = SQLstmt & ",#" & Format_Date(Table1.Fields("Expiry").Value) & "#"
                    SQLstmt = SQLstmt & "," & Table1.Fields("Beef Withdrawal").Value
                    SQLstmt = SQLstmt & "," & Table1.Fields("Milk Withdrawal").Value
                Case 2 '	milking parlour concentrates and other concentrates.
                    SQLstmt = SQLstmt & "," & Table1.Fields("Times Milked").Value
                    SQLstmt = SQLstmt & "," & Table1.Fields("Parlour Concs for Heifers").Value
                    SQLstmt = SQLstmt & "," & Table1.Fields("Parlour Concs for Cows").Value
                    SQLstmt = SQLstmt & "," & Table1.Fields("Total Milk").Value
                    SQLstmt = SQLstmt & "," & Table1.Fields("Total Cows").Value
                    SQLstmt = SQLstmt & "," & Table1.Fields("Total Concs").Value
                    SQLstmt = SQLstmt & "," & Table1.Fields("Cost of Concs").Value
                    SQLstmt = SQLstmt & "," & Table1.Fields("Total Other Concs").Value
                    SQLstmt = SQLstmt & "," & Table1.Fields("Cost of Other Concs").Value
                    SQLstmt = SQLstmt & "," & Table1.Fields("Milk Correction").Value
                    SQLstmt = SQLstmt & "," & Table1.Fields("Parlour Concs").Value
                    SQLstmt = SQLstmt & "," & Table1.Fields("Parlour Concs Value").Value
                    SQLstmt = SQLstmt & "," & Table1.Fields("Other Concs").Value
                    SQLstmt = SQLstmt & "," & Table1.Fields("Other Concs Value").Value
                Case 3 '	inseminator code and dates, total services, positives, negatives, wastes and performance
                    SQLstmt = SQLstmt & ",#" & Format_Date(Table1.Fields("Start Date").Value) & "#"
                    SQLstmt = SQLstmt & "," & Table1.Fields("Total Services").Value
                    SQLstmt = SQLstmt & "," & Table1.Fields("Total Positives").Value
                    SQLstmt = SQLstmt & "," & Table1.Fields("Total Negatives").Value
                    SQLstmt = SQLstmt & "," & Table1.Fields("Total Wastes").Value
                    SQLstmt = SQLstmt & "," & Table1.Fields("Total PD Positives").Value
                    SQLstmt = SQLstmt & "," & Table1.Fields("Total PD Negatives").Value
                    SQLstmt = SQLstmt & ",'" & SQL_Text(Table1.Fields("Comment").Value) & "'"
                Case 4 '	location name and address
                    For Counter = 1 To 4
                        SQLstmt = SQLstmt & ",'" & Check_String(Table1.Fields("Address" & Str(Counter)).Value) & "'"
                    Next Counter
                    SQLstmt = SQLstmt & ",'" & SQL_Text(Table1.Fields("Holding Number").Value) & "',"
                    ' Herd Number and Location Type are inserted as bare values, so both must hold
                    ' numbers for the statement to parse.
                    SQLstmt = SQLstmt & Table1.Fields("Herd Number").Value & ","
                    SQLstmt = SQLstmt & Table1.Fields("Location Type").Value
                Case 5 '	unit code
                    SQLstmt = SQLstmt & ",'" & SQL_Text(Table1.Fields("Units").Value) & "'"
                Case 6 '	SPS eligibility
                    ' A null SPS flag is set to 0 in Table1 before it is read, so the column never
                    ' receives an empty value that would break the statement.
                    If IsDBNull(Table1.Fields("Eligible for SPS").Value) Then Table1.Fields("Eligible for SPS").Value = 0
                    SQLstmt = SQLstmt & "," & Table1.Fields("Eligible for SPS").Value
                Case 7
                    SQLstmt = SQLstmt & ",'" & SQL_Text(Table1.Fields("Vehicle Number").Value) & "'"
            End Select
            'Herd Numbers will always have OFO=0
            If RecType = 0 Then SQLstmt = SQLstmt & "," & Table1.Fields("Omit from Occurrences").Value
            SQLstmt = SQLstmt & ")"
            cn.Execute(SQLstmt)
            Update_ProgressBar()
            Table1.MoveNext()
        Loop
        Table1.Close()

    End Sub

    ''' <summary>
    ''' Rebuilds each code table in turn; every Update_Code call empties its destination table
    ''' first. Herd Numbers is the only call with RecType 1, so its Code is numeric and it has no
    ''' omit-from-occurrences column. Cull, Drug, Group, Inseminator and Location tables take option
    ''' sets 6, 1, 2, 3 and 4; the rest copy only Code, Desc and the omit flag.
    ''' </summary>
    Private Sub Update_Codes()

        Update_Code("Breed Codes", 0, 0)
        Update_Code("Calving Codes", 0, 0)
        Update_Code("Colour Codes", 0, 0)
        Update_Code("Cull Codes", 0, 6)
        Update_Code("Drug Codes", 0, 1)
        Update_Code("Group Codes", 0, 2)
        Update_Code("Health Codes", 0, 0)
        Update_Code("Herd Numbers", 1, 0)
        Update_Code("Inseminator Records", 0, 3)
        Update_Code("Location Codes", 0, 4)
        Update_Code("Unit Codes", 0, 0)

    End Sub

    ''' <summary>
    ''' Appends each daily total as a date literal followed by two unquoted numbers. Nothing is
    ''' deleted from the destination first.
    ''' </summary>
    Private Sub Update_DailyMilk()

        Dim SQLstmt As String

        Table1.Open("SELECT * FROM [Daily Milk]", cn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        Show_ProgressBar("Daily Milk")
        Do While Not Table1.EOF
            SQLstmt = "INSERT INTO [Daily Milk] ([Date],[Total Milk],[Total Concs])"
            SQLstmt = SQLstmt & " VALUES (#" & Format_Date(Table1.Fields("Date").Value) & "#"
            SQLstmt = SQLstmt & "," & Table1.Fields("Total Milk").Value & "," & Table1.Fields("Total Concs").Value & ")"
            cn.Execute(SQLstmt)
            Update_ProgressBar()
            Table1.MoveNext()
        Loop
        Table1.Close()

    End Sub

    ''' <summary>
    ''' Appends feed analysis rows; Code is quoted as text, while Analysis Code and Value are
    ''' written as bare numbers.
    ''' </summary>
    Private Sub Update_FeedAnalysis()

        Dim SQLstmt As String

        Table1.Open("SELECT * FROM [Feed Analysis]", cn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        Show_ProgressBar("Feed Analysis")
        Do While Not Table1.EOF
            SQLstmt = "INSERT INTO [Feed Analysis] ([Code],[Analysis Code],[Value])"
            SQLstmt = SQLstmt & " VALUES ('" & SQL_Text(Table1.Fields("Code").Value) & "'"
            SQLstmt = SQLstmt & "," & Table1.Fields("Analysis Code").Value
            SQLstmt = SQLstmt & "," & Table1.Fields("Value").Value & ")"
            cn.Execute(SQLstmt)
            Update_ProgressBar()
            Table1.MoveNext()
        Loop
        Table1.Close()

    End Sub

    ''' <summary>
    ''' Turns any field value into SQL string-literal content by doubling each single quote, so
    ''' O'Brien becomes O''Brien and stays inside the surrounding quotes. Convert.ToString turns
    ''' Nothing and DBNull into an empty string, which is why null text fields are written as ''.
    ''' </summary>
    Private Function SQL_Text(ByVal Value As Object) As String

        Return Convert.ToString(Value).Replace("'", "''")

    End Function

End Class
