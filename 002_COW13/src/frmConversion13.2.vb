' Copies rows from tables read through cn2 into the matching tables behind cn, one table at a
' time. Each source row is read through the shared Table1 recordset and becomes a hand-built Jet
' SQL INSERT or UPDATE executed on cn. Each routine opens Table1, shows a progress bar named after
' the table, calls Update_ProgressBar once per row and closes Table1 so the next routine can
' reopen it. Quote_Text and Check_String turn text into SQL literals, Format_Date output is
' wrapped in # for dates, and numbers are concatenated as they are. IsTable_Present and
' IsColumn_Present against TEMP_FILE decide which tables and columns are read and which get
' defaults.
Partial Public Class frmConversion13
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Turns any value into a single-quoted SQL text literal. Nothing or DBNull becomes '' and each
    ''' embedded quote is doubled, so it's becomes 'it''s'.
    ''' </summary>
    Private Function Quote_Text(ByVal Value As Object) As String
        Dim S As String = ""
        If Not (Value Is Nothing OrElse IsDBNull(Value)) Then S = CStr(Value)
        Return "'" & S.Replace("'", "''") & "'"
    End Function
    ''' <summary>
    ''' Empties TableX through cn, then re-inserts every row of the same-named table read through
    ''' cn2. With RecType 0, Code is quoted and the [Omit from Occurrences] column is added; with
    ''' any other value, Code is written unquoted and that column is left out. Options 1 to 8 add a
    ''' table-specific set of columns; with 0 or any other value, only Code and Desc are copied.
    ''' </summary>
    Private Sub Update_Code(ByVal TableX As String, ByVal RecType As Short, ByVal Options As Short)
        Dim X As Short
        Dim Z As String

        ' Because the table is cleared first, running this routine twice still leaves one copy of
        ' each row rather than duplicates.
        cn.Execute("DELETE * FROM [" & TableX & "]")
        Table1.Open("SELECT * FROM [" & TableX & "]", cn2, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

        Show_ProgressBar(TableX)

        Do While Not Table1.EOF
            ' The column list is built in the same Select Case order as the VALUES list below, and
            ' the two must stay in step, or values land in the wrong columns.
            Z = "INSERT INTO [" & TableX & "] ([Code],[Desc]"
            Select Case Options
                Case 1
                    Z = Z & ",[Unit Code],[Batch Number],[Expiry],[Beef Withdrawal]"
                    Z = Z & ",[Milk Withdrawal],[Cost]"
                Case 2
                    Z = Z & ",[Times Milked],[Parlour Concs for Heifers],[Parlour Concs for Cows]"
                    Z = Z & ",[Total Milk],[Total Cows],[Total Concs],[Cost of Concs]"
                    Z = Z & ",[Total Other Concs],[Cost of Other Concs],[Milk Correction]"
                    Z = Z & ",[Parlour Concs],[Parlour Concs Value],[Other Concs],[Other Concs Value]"
                Case 3
                    Z = Z & ",[Start Date],[Total Services],[Total Positives],[Total Negatives]"
                    Z = Z & ",[Total Wastes],[Total PD Positives],[Total PD Negatives],[Comment]"
                Case 4
                    For X = 1 To 4
                        ' Str puts a leading space before positive numbers, so X = 1 gives the
                        ' column [Address 1], not [Address1]. The VALUES loop below builds the
                        ' source field name with the same Str form.
                        Z = Z & ",[Address" & Str(X) & "]"
                    Next X
                    Z = Z & ",[Holding Number],[Herd Number],[Location Type]"
                Case 5
                    Z = Z & ",[Units]"
                Case 6
                    Z = Z & ",[Eligible for SPS],[Disposal Reason]"
                Case 7
                    Z = Z & ",[Vehicle Number]"
                Case 8
                    Z = Z & ",[Calving Ease]"
            End Select
            ' This trailing column pairs with the trailing value appended after the VALUES Select
            ' Case, so both depend on the same RecType test.
            If RecType = 0 Then Z = Z & ",[Omit from Occurrences]"
            Z = Z & ") VALUES ("
            If RecType = 0 Then
                Z = Z & Quote_Text(Table1.Fields("Code").Value)
            Else
                ' With RecType 1 the code is inserted without quotes, so the source value must
                ' already read as a valid SQL literal, such as a number.
                Z = Z & Table1.Fields("Code").Value
            End If
            Z = Z & ",'" & Check_String(Table1.Fields("Desc").Value) & "'"
            Select Case Options
                Case 1
                    Z = Z & "," & Quote_Text(Table1.Fields("Unit Code").Value)
                    Z = Z & "," & Quote_Text(Table1.Fields("Batch Number").Value)
                    ' The Format_Date result is wrapped in # so Jet reads it as a date literal.
                    Z = Z & ",#" & Format_Date(Table1.Fields("Expiry").Value) & "#"
                    Z = Z & "," & Table1.Fields("Beef Withdrawal").Value
                    Z = Z & "," & Table1.Fields("Milk Withdrawal").Value
                    ' Cost is not read from the source; every row copied with option 1 gets a cost
                    ' of 0.
                    Z = Z & ",0"
                Case 2
                    ' All group totals and costs are concatenated unquoted, so each source value
                    ' appears in the SQL exactly as its string conversion gives it.
                    Z = Z & "," & Table1.Fields("Times Milked").Value & "," & Table1.Fields("Parlour Concs for Heifers").Value
                    Z = Z & "," & Table1.Fields("Parlour Concs for Cows").Value & "," & Table1.Fields("Total Milk").Value
                    Z = Z & "," & Table1.Fields("Total Cows").Value & "," & Table1.Fields("Total Concs").Value
                    Z = Z & "," & Table1.Fields("Cost of Concs").Value & "," & Table1.Fields("Total Other Concs").Value
                    Z = Z & "," & Table1.Fields("Cost of Other Concs").Value & "," & Table1.Fields("Milk Correction").Value
                    Z = Z & "," & Table1.Fields("Parlour Concs").Value & "," & Table1.Fields("Parlour Concs Value").Value
                    Z = Z & "," & Table1.Fields("Other Concs").Value & "," & Table1.Fields("Other Concs Value").Value
                Case 3
                    Z = Z & ",#" & Format_Date(Table1.Fields("Start Date").Value) & "#," & Table1.Fields("Total Services").Value
                    Z = Z & "," & Table1.Fields("Total Positives").Value & "," & Table1.Fields("Total Negatives").Value
                    Z = Z & "," & Table1.Fields("Total Wastes").Value & "," & Table1.Fields("Total PD Positives").Value
                    Z = Z & "," & Table1.Fields("Total PD Negatives").Value & "," & Quote_Text(Table1.Fields("Comment").Value)
                Case 4
                    For X = 1 To 4
                        Z = Z & ",'" & Check_String(Table1.Fields("Address" & Str(X)).Value) & "'"
                    Next X
                    Z = Z & "," & Quote_Text(Table1.Fields("Holding Number").Value) & "," & Table1.Fields("Herd Number").Value
                    Z = Z & "," & Table1.Fields("Location Type").Value
                Case 5
                    Z = Z & "," & Quote_Text(Table1.Fields("Units").Value)
                Case 6
                    ' A null eligibility flag is replaced with 0 in the Table1 field before
                    ' concatenation, so that position in the VALUES list is never empty.
                    If IsDBNull(Table1.Fields("Eligible for SPS").Value) Then Table1.Fields("Eligible for SPS").Value = 0
                    Z = Z & "," & Table1.Fields("Eligible for SPS").Value
                    ' When the Cull Codes table in TEMP_FILE has no Disposal Reason column, the
                    ' reason defaults to UR padded by LSet to six characters, that is, UR followed
                    ' by four spaces.
                    If IsColumn_Present("Cull Codes", "Disposal Reason", TEMP_FILE) Then
                        Z = Z & "," & Quote_Text(Table1.Fields("Disposal Reason").Value)
                    Else
                        Z = Z & ",'" & LSet("UR", 6) & "'"
                    End If
                Case 7
                    Z = Z & "," & Quote_Text(Table1.Fields("Vehicle Number").Value)
                Case 8
                    ' Calving ease defaults to 0 when the Calving Codes table in TEMP_FILE lacks
                    ' that column.
                    If IsColumn_Present("Calving Codes", "Calving Ease", TEMP_FILE) Then
                        Z = Z & "," & Table1.Fields("Calving Ease").Value
                    Else
                        Z = Z & ",0"
                    End If
            End Select
            If RecType = 0 Then Z = Z & "," & Table1.Fields("Omit from Occurrences").Value
            Z = Z & ")"
            ' Each row is sent as its own statement, so a failing row stops the loop after the
            ' earlier rows are already inserted.
            cn.Execute(Z)
            Update_ProgressBar()
            Table1.MoveNext()
        Loop

        ' Closing frees the shared Table1 so the next routine can call Open on it again.
        Table1.Close()

    End Sub
    ''' <summary>
    ''' Runs Update_Code once per code table, pairing each table with its record type and column
    ''' option. Only Herd Numbers uses RecType 1, so its Code is inserted unquoted and it has no
    ''' Omit from Occurrences column.
    ''' </summary>
    Private Sub Update_Codes()
        Call Update_Code("Breed Codes", 0, 0)
        Call Update_Code("Calving Codes", 0, 8)
        Call Update_Code("Colour Codes", 0, 0)
        Call Update_Code("Cull Codes", 0, 6)
        Call Update_Code("Drug Codes", 0, 1)
        Call Update_Code("Group Codes", 0, 2)
        Call Update_Code("Haulier Codes", 0, 7)
        Call Update_Code("Health Codes", 0, 0)
        Call Update_Code("Herd Numbers", 1, 0)
        Call Update_Code("Inseminator Records", 0, 3)
        Call Update_Code("Location Codes", 0, 4)
        Call Update_Code("Unit Codes", 0, 0)
    End Sub
    ''' <summary>
    ''' Copies each Daily Milk row, with its date and two totals, from cn2 into the table behind cn.
    ''' Unlike Update_Code, this routine issues no DELETE first, so the rows are added to whatever
    ''' the target already holds.
    ''' </summary>
    Private Sub Update_DailyMilk()
        Dim Z As String

        Table1.Open("SELECT * FROM [Daily Milk]", cn2, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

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
    ''' <summary>
    ''' When TEMP_FILE has an Email Parameters table, replaces the target's rows with a full copy of
    ''' it. Otherwise, fills in the target's existing default row from the BCMS Parameters settings.
    ''' </summary>
    Private Sub Update_EmailParameters()
        Dim Z As String

        If IsTable_Present("Email Parameters", TEMP_FILE) Then
            cn.Execute("DELETE * FROM [Email Parameters]")
            ' Rows are read, and so inserted, in ascending Breed Code order.
            Table1.Open("SELECT * FROM [Email Parameters] ORDER BY [Breed Code] ASC", cn2, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

            Show_ProgressBar("Email Parameters")

            Do While Not Table1.EOF
                Z = "INSERT INTO [Email Parameters] ([Breed Code],[Email Documents]"
                Z = Z & ",[SMTP Mail Server],[Authentication Required],[Username]"
                Z = Z & ",[Password],[Port Number],[Encryption Method],[Source Address]"
                Z = Z & ",[Destination Address],[Carbon Copy Address])"
                Z = Z & " VALUES (" & Quote_Text(Table1.Fields("Breed Code").Value)
                ' Email Documents, Authentication Required, Port Number and Encryption Method are
                ' written as raw numbers; the remaining fields are quoted text.
                Z = Z & "," & Table1.Fields("Email Documents").Value
                Z = Z & "," & Quote_Text(Table1.Fields("SMTP Mail Server").Value)
                Z = Z & "," & Table1.Fields("Authentication Required").Value
                Z = Z & "," & Quote_Text(Table1.Fields("Username").Value)
                Z = Z & "," & Quote_Text(Table1.Fields("Password").Value)
                Z = Z & "," & Table1.Fields("Port Number").Value
                Z = Z & "," & Table1.Fields("Encryption Method").Value
                Z = Z & "," & Quote_Text(Table1.Fields("Source Address").Value)
                Z = Z & "," & Quote_Text(Table1.Fields("Destination Address").Value)
                Z = Z & "," & Quote_Text(Table1.Fields("Carbon Copy Address").Value) & ")"
                cn.Execute(Z)
                Update_ProgressBar()
                Table1.MoveNext()
            Loop

            Table1.Close()
        Else
            ' Only the first BCMS Parameters row is read, so a forward-only cursor is enough here.
            Table1.Open("SELECT * FROM [BCMS Parameters]", cn2, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)
            Z = "UPDATE [Email Parameters] SET [SMTP Mail Server] = " & Quote_Text(Table1.Fields("SMTP Mail Server").Value)
            Z = Z & ",[Authentication Required] = " & Table1.Fields("Authentication Required").Value
            Z = Z & ",[Username] = " & Quote_Text(Table1.Fields("Username").Value)
            Z = Z & ",[Password] = " & Quote_Text(Table1.Fields("Password").Value)
            ' The SIS-prefixed source fields fill the unprefixed address columns of the target.
            Z = Z & ",[Source Address] = " & Quote_Text(Table1.Fields("SIS Source Address").Value)
            Z = Z & ",[Destination Address] = " & Quote_Text(Table1.Fields("SIS Destination Address").Value)
            Z = Z & ",[Carbon Copy Address] = " & Quote_Text(Table1.Fields("SIS Carbon Copy Address").Value)
            ' Only the row whose Breed Code is six spaces is updated. If no such row exists, the
            ' UPDATE changes nothing.
            Z = Z & " WHERE [Breed Code] = '" & Space(6) & "'"
            cn.Execute(Z)
            Table1.Close()
        End If
    End Sub
    Private Sub Update_FeedAnalysis()
        Dim Feed1 As String
        Dim Z As String

        Feed1 = ""
        ' If the Feed Analysis table in TEMP_FILE has a [Feed Code] column, Feed1 becomes "Feed "
        ' and the field read is "Feed " & "Code", that is, Feed Code. Otherwise the field read is
        ' plain Code. Either way, the value goes into the target's [Feed Code].
        If IsColumn_Present("Feed Analysis", "Feed Code", TEMP_FILE) Then Feed1 = "Feed "

        Table1.Open("SELECT * FROM [Feed Analysis]", cn2, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

        Show_ProgressBar("Feed Analysis")

        Do While Not Table1.EOF
            Z = "INSERT INTO [Feed Analysis] ([Feed Code],[Analysis Code],[Value])"
            Z = Z & " VALUES (" & Quote_Text(Table1.Fields(Feed1 & "Code").Value) & ","
            Z = Z & Table1.Fields("Analysis Code").Value & "," & Table1.Fields("Value").Value & ")"
            cn.Execute(Z)
            Update_ProgressBar()
            Table1.MoveNext()
        Loop

        Table1.Close()
    End Sub
    ''' <summary>
    ''' Copies every Feed Budgets row. Group Code and Feed Code are quoted, while Sequence, both
    ''' quantities and Price are passed as raw numbers.
    ''' </summary>
    Private Sub Update_FeedBudgets()
        Dim Z As String

        Table1.Open("SELECT * FROM [Feed Budgets]", cn2, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

        Show_ProgressBar("Feed Budgets")

        Do While Not Table1.EOF
            Z = "INSERT INTO [Feed Budgets] ([Group Code],[Sequence],[Feed Code]"
            Z = Z & ",[Actual Quantity],[Budget Quantity],[Price])"
            Z = Z & " VALUES (" & Quote_Text(Table1.Fields("Group Code").Value) & "," & Table1.Fields("Sequence").Value
            Z = Z & "," & Quote_Text(Table1.Fields("Feed Code").Value) & "," & Table1.Fields("Actual Quantity").Value
            Z = Z & "," & Table1.Fields("Budget Quantity").Value & "," & Table1.Fields("Price").Value & ")"
            cn.Execute(Z)
            Update_ProgressBar()
            Table1.MoveNext()
        Loop

        Table1.Close()
    End Sub
    ''' <summary>
    ''' Copies the milk and feed totals from the first Feed Parameters row only. The UPDATE has no
    ''' WHERE clause, so it sets these columns on every row of the target table.
    ''' </summary>
    Private Sub Update_FeedParameters()
        Dim Z As String

        Table1.Open("SELECT * FROM [Feed Parameters]", cn2, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

        ' An empty source table leaves the target untouched.
        If Not Table1.EOF Then
            Z = "UPDATE [Feed Parameters] SET [Milk Price] = "
            Z = Z & Table1.Fields("Milk Price").Value & ",[Total Milk] = "
            Z = Z & Table1.Fields("Total Milk").Value & ",[Total Concs] = "
            Z = Z & Table1.Fields("Total Concs").Value & ",[Cost of Concs] = "
            Z = Z & Table1.Fields("Cost of Concs").Value & ",[Total Other Concs] = "
            Z = Z & Table1.Fields("Total Other Concs").Value & ",[Cost of Other Concs] = "
            Z = Z & Table1.Fields("Cost of Other Concs").Value & ",[Total Other Feeds] = "
            Z = Z & Table1.Fields("Total Other Feeds").Value & ",[Cost of Other Feeds] = "
            Z = Z & Table1.Fields("Cost of Other Feeds").Value
            cn.Execute(Z)
        End If

        Table1.Close()

    End Sub
    ''' <summary>
    ''' Copies Feed Plan rows only when TEMP_FILE has that table; otherwise the target is left as it
    ''' is. Unlike Update_Code, no DELETE runs first.
    ''' </summary>
    Private Sub Update_FeedPlan()
        Dim Z As String

        If IsTable_Present("Feed Plan", TEMP_FILE) Then
            Table1.Open("SELECT * FROM [Feed Plan]", cn2, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

            Show_ProgressBar("Feed Plan")

            Do While Not Table1.EOF
                Z = "INSERT INTO [Feed Plan] ([Code],[Desc],[Omit from Occurrences])"
                ' Code and Desc both go through Quote_Text, while Omit from Occurrences is written
                ' unquoted.
                Z = Z & " VALUES (" & Quote_Text(Table1.Fields("Code").Value)
                Z = Z & "," & Quote_Text(Table1.Fields("Desc").Value) & ","
                Z = Z & Table1.Fields("Omit from Occurrences").Value & ")"
                cn.Execute(Z)
                Update_ProgressBar()
                Table1.MoveNext()
            Loop

            Table1.Close()
        End If
    End Sub
End Class
