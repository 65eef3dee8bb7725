Imports ADODB

''' <summary>
''' The copy routines for the code tables the user keeps (the new database is seeded from
''' CATCODE.DAT, and these replace the seed with the business's own codes) and the lists built on
''' them: feeds, feed plans, health plans, startup checks, yield breakdown sets, breed societies and
''' the pharmacy stock.
''' </summary>
Partial Public Class frmConversion
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Copies one code table from the old database (cn2) into the new one (cn). Options picks extra
    ''' columns by table, and the column list and VALUES list must add them in the same order.
    ''' RecType 0 means a text Code plus [Omit from Occurrences]; 1 means a numeric Code.
    ''' </summary>
    Private Sub Update_Code(ByVal TableX As String, ByVal RecType As Short, ByVal Options As Short)
        Dim X As Short
        Dim Z As String

        ' The target table is emptied first, so each call replaces the seeded rows, and calling it
        ' again still leaves a single copy of the old rows.
        cn.Execute("DELETE * FROM [" & TableX & "]")
        ' Table1 must be closed on entry. It is opened on the old connection and closed at the
        ' end.
        Table1.Open("SELECT * FROM [" & TableX & "]", cn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

        Show_ProgressBar(TableX)

        Do While Not Table1.EOF
            ' Every code table starts with Code and Desc.
            Z = "INSERT INTO [" & TableX & "] ([Code],[Desc]"
            ' Options 0, or any value without a case, adds no columns. The insert then has Code,
            ' Desc and, for RecType 0, Omit from Occurrences.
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
                    ' Str gives the names [Address 1] to [Address 4].
                    For X = 1 To 4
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
                    ' Calving Score is new in version 14.
                    Z = Z & ",[Calving Ease],[Calving Score]"
            End Select
            ' Omit from Occurrences comes after the option columns, so its value is appended last,
            ' after the second Select.
            If RecType = 0 Then Z = Z & ",[Omit from Occurrences]"
            Z = Z & ") VALUES ("
            If RecType = 0 Then
                ' A text code has "" appended, goes through Check_String and is quoted.
                Z = Z & "'" & Check_String(Table1.Fields("Code").Value & "") & "'"
            Else
                ' Herd Numbers is the only caller with RecType 1. Its Code goes in unquoted as a
                ' number.
                Z = Z & Table1.Fields("Code").Value
            End If
            ' Desc is always the second value.
            Z = Z & ",'" & Check_String(Table1.Fields("Desc").Value & "") & "'"
            Select Case Options
                Case 1
                    ' Unit Code and Batch Number are quoted text, Expiry is a date literal, and
                    ' the withdrawals are written raw.
                    Z = Z & ",'" & Check_String(Table1.Fields("Unit Code").Value & "") & "'"
                    Z = Z & ",'" & Check_String(Table1.Fields("Batch Number").Value & "") & "'"
                    Z = Z & ",#" & Format_Date(Table1.Fields("Expiry").Value) & "#"
                    Z = Z & "," & Table1.Fields("Beef Withdrawal").Value
                    Z = Z & "," & Table1.Fields("Milk Withdrawal").Value
                    ' Cost is never copied and always starts at 0 in the new table.
                    Z = Z & ",0"
                Case 2
                    ' Case 2 writes its fourteen group figures raw, two per line, in the same
                    ' order as the column list.
                    Z = Z & "," & Table1.Fields("Times Milked").Value & "," & Table1.Fields("Parlour Concs for Heifers").Value
                    Z = Z & "," & Table1.Fields("Parlour Concs for Cows").Value & "," & Table1.Fields("Total Milk").Value
                    Z = Z & "," & Table1.Fields("Total Cows").Value & "," & Table1.Fields("Total Concs").Value
                    Z = Z & "," & Table1.Fields("Cost of Concs").Value & "," & Table1.Fields("Total Other Concs").Value
                    Z = Z & "," & Table1.Fields("Cost of Other Concs").Value & "," & Table1.Fields("Milk Correction").Value
                    Z = Z & "," & Table1.Fields("Parlour Concs").Value & "," & Table1.Fields("Parlour Concs Value").Value
                    Z = Z & "," & Table1.Fields("Other Concs").Value & "," & Table1.Fields("Other Concs Value").Value
                Case 3
                    ' Start Date is a date literal, the totals are raw, and Comment is quoted
                    ' last.
                    Z = Z & ",#" & Format_Date(Table1.Fields("Start Date").Value) & "#," & Table1.Fields("Total Services").Value
                    Z = Z & "," & Table1.Fields("Total Positives").Value & "," & Table1.Fields("Total Negatives").Value
                    Z = Z & "," & Table1.Fields("Total Wastes").Value & "," & Table1.Fields("Total PD Positives").Value
                    Z = Z & "," & Table1.Fields("Total PD Negatives").Value & ",'" & Check_String(Table1.Fields("Comment").Value & "") & "'"
                Case 4
                    For X = 1 To 4
                        Z = Z & ",'" & Check_String(Table1.Fields("Address" & Str(X)).Value & "") & "'"
                    Next X
                    ' Holding Number is quoted text; Herd Number and Location Type are written
                    ' raw.
                    Z = Z & ",'" & Check_String(Table1.Fields("Holding Number").Value & "") & "'," & Table1.Fields("Herd Number").Value
                    Z = Z & "," & Table1.Fields("Location Type").Value
                Case 5
                    Z = Z & ",'" & Check_String(Table1.Fields("Units").Value & "") & "'"
                Case 6
                    ' A Null Eligible for SPS is set to 0 in the old row before it is written.
                    If IsDBNull(Table1.Fields("Eligible for SPS").Value) Then Table1.Fields("Eligible for SPS").Value = 0
                    Z = Z & "," & Table1.Fields("Eligible for SPS").Value
                    ' Older files have no Disposal Reason. Their cull codes get "UR" padded by
                    ' LSet to six characters, "UR    ".
                    If IsColumn_Present("Cull Codes", "Disposal Reason", TEMP_FILE) Then
                        ' The column checks here and in case 8 name Cull Codes and Calving Codes
                        ' outright, not TableX, so Options 6 and 8 fit only those tables. The
                        ' checks run again for every row and give the same answer each time.
                        Z = Z & ",'" & Check_String(Table1.Fields("Disposal Reason").Value & "") & "'"
                    Else
                        Z = Z & ",'" & LSet("UR", 6) & "'"
                    End If
                Case 7
                    Z = Z & ",'" & Check_String(Table1.Fields("Vehicle Number").Value & "") & "'"
                Case 8
                    ' Older files have no Calving Ease, so it defaults to 0; the same for Calving
                    ' Score.
                    If IsColumn_Present("Calving Codes", "Calving Ease", TEMP_FILE) Then
                        ' When present, Calving Ease is written raw; Calving Score below is
                        ' handled the same way.
                        Z = Z & "," & Table1.Fields("Calving Ease").Value
                    Else
                        Z = Z & ",0"
                    End If
                    If IsColumn_Present("Calving Codes", "Calving Score", TEMP_FILE) Then
                        Z = Z & "," & Table1.Fields("Calving Score").Value
                    Else
                        Z = Z & ",0"
                    End If
            End Select
            ' The Omit value is written raw and closes the VALUES list.
            If RecType = 0 Then Z = Z & "," & Table1.Fields("Omit from Occurrences").Value
            Z = Z & ")"
            cn.Execute(Z)
            Update_ProgressBar()
            Table1.MoveNext()
        Loop

        Table1.Close()

    End Sub

    ''' <summary>
    ''' The second argument is RecType and the third picks the column set in Update_Code. A table
    ''' added here needs a matching Options case in both Select blocks.
    ''' </summary>
    Private Sub Update_Codes()
        ' Each call empties its table in the new database and refills it from the old one. The
        ' Options 0 tables (Breed, Colour, Health and Unit Codes) carry only Code, Desc and Omit
        ' from Occurrences.
        Call Update_Code("Breed Codes", 0, 0)
        Call Update_Code("Calving Codes", 0, 8)
        Call Update_Code("Colour Codes", 0, 0)
        Call Update_Code("Cull Codes", 0, 6)
        Call Update_Code("Drug Codes", 0, 1)
        Call Update_Code("Group Codes", 0, 2)
        Call Update_Code("Haulier Codes", 0, 7)
        Call Update_Code("Health Codes", 0, 0)
        ' Herd Numbers uses RecType 1, so it has no Omit from Occurrences column.
        Call Update_Code("Herd Numbers", 1, 0)
        ' Inseminator Records takes the service totals of case 3, and Location Codes takes the
        ' address columns of case 4.
        Call Update_Code("Inseminator Records", 0, 3)
        Call Update_Code("Location Codes", 0, 4)
        Call Update_Code("Unit Codes", 0, 0)
    End Sub

    Private Sub Update_FeedPlan()
        Dim Z As String

        ' Files without a Feed Plan table skip this step entirely, with no progress bar.
        If IsTable_Present("Feed Plan", TEMP_FILE) Then
            ' Feed Plan has no DELETE, so the old rows are added to whatever the new table already
            ' holds.
            Table1.Open("SELECT * FROM [Feed Plan]", cn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

            Show_ProgressBar("Feed Plan")

            Do While Not Table1.EOF
                Z = "INSERT INTO [Feed Plan] ([Code],[Desc],[Omit from Occurrences])"
                ' Code and Desc are quoted text; Omit from Occurrences is written raw.
                Z = Z & " VALUES ('" & Check_String(Table1.Fields("Code").Value & "") & "'"
                Z = Z & ",'" & Check_String(Table1.Fields("Desc").Value & "") & "',"
                ' Unlike Feeds, a Null Omit from Occurrences is not replaced here.
                Z = Z & Table1.Fields("Omit from Occurrences").Value & ")"
                cn.Execute(Z)
                Update_ProgressBar()
                Table1.MoveNext()
            Loop

            Table1.Close()
        End If
    End Sub

    Private Sub Update_Feeds()
        ' Feeds is opened with no check that the table exists, unlike Feed Plan, and no rows are
        ' deleted first.
        Table1.Open("SELECT * FROM [Feeds]", cn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

        Show_ProgressBar("Feeds")

        Do While Not Table1.EOF
            Dim Sql As String = "INSERT INTO [Feeds] ([Code],[Desc],[Feed Type],[Analysis Type]"
            Sql &= ",[Price],[Omit from Occurrences])"
            Sql &= " VALUES ('" & Check_String(Table1.Fields("Code").Value & "") & "','" & Check_String(Table1.Fields("Desc").Value & "") & "'"
            ' Feed Type and Analysis Type are put in quotes as they stand, without Check_String.
            Sql &= ",'" & Table1.Fields("Feed Type").Value & "','" & Table1.Fields("Analysis Type").Value & "'"
            ' A Null Omit from Occurrences is set to 0 in the old row before it is written.
            If IsDBNull(Table1.Fields("Omit from Occurrences").Value) Then Table1.Fields("Omit from Occurrences").Value = 0
            ' Price is written raw as a number.
            Sql &= "," & Table1.Fields("Price").Value & "," & Table1.Fields("Omit from Occurrences").Value & ")"
            cn.Execute(Sql)
            Update_ProgressBar()
            Table1.MoveNext()
        Loop
        Table1.Close()
    End Sub

    Private Sub Update_HealthPlan()
        Dim SQLstring As String

        ' Health Plan rows are read in Code order and appended without a prior DELETE.
        SQLstring = "SELECT * FROM [Health Plan] ORDER BY [Code]"
        Table1.Open(SQLstring, cn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

        Show_ProgressBar("Health Plan")
        Do Until Table1.EOF
            SQLstring = "INSERT INTO [Health Plan] ([Code],[Desc],[Occurrence],[Cows]," &
              "[Calfs],[Bulls],[Start Date],[End Date],[Omit from Occurrences])" &
              " VALUES ('" & Check_String(Table1.Fields("Code").Value & "") & "'"
            SQLstring = SQLstring & ",'" & Check_String(Table1.Fields("Desc").Value & "") & "'"
            ' Occurrence and the Cows, Calfs and Bulls values are written raw.
            SQLstring = SQLstring & "," & Table1.Fields("Occurrence").Value
            SQLstring = SQLstring & "," & Table1.Fields("Cows").Value
            SQLstring = SQLstring & "," & Table1.Fields("Calfs").Value
            SQLstring = SQLstring & "," & Table1.Fields("Bulls").Value
            SQLstring = SQLstring & ",#" & Format_Date(Table1.Fields("Start Date").Value) & "#"
            SQLstring = SQLstring & ",#" & Format_Date(Table1.Fields("End Date").Value) & "#"
            ' A Null Omit from Occurrences is set to 0 in the old row before it is written.
            If IsDBNull(Table1.Fields("Omit from Occurrences").Value) Then Table1.Fields("Omit from Occurrences").Value = 0
            SQLstring = SQLstring & "," & Table1.Fields("Omit from Occurrences").Value & ")"
            cn.Execute(SQLstring)

            Update_ProgressBar()
            Table1.MoveNext()
        Loop

        Table1.Close()
    End Sub

    Private Sub Update_HealthPlanDetails()
        Dim SQLstring As String

        ' Detail rows are read in Plan Code order and appended without a prior DELETE.
        SQLstring = "SELECT * FROM [Health Plan Details] ORDER BY [Plan Code]"
        Table1.Open(SQLstring, cn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

        Show_ProgressBar("Health Plan Details")
        Do Until Table1.EOF
            SQLstring = "INSERT INTO [Health Plan Details] ([Plan Code],[Sequence],[Health Code]"
            SQLstring = SQLstring & ",[Drug Code],[Quantity],[Administered],[Cost]"
            SQLstring = SQLstring & ",[Batch ID],[Batch Number]"
            SQLstring = SQLstring & ",[Expiry],[Beef Withdrawal],[Milk Withdrawal]"
            SQLstring = SQLstring & ",[Person],[Comment])"
            ' Plan Code is quoted text; Sequence follows raw.
            SQLstring = SQLstring & " VALUES ('" & Check_String(Table1.Fields("Plan Code").Value & "") & "'"
            SQLstring = SQLstring & "," & Table1.Fields("Sequence").Value
            SQLstring = SQLstring & ",'" & Check_String(Table1.Fields("Health Code").Value & "") & "'"
            SQLstring = SQLstring & ",'" & Check_String(Table1.Fields("Drug Code").Value & "") & "'"
            SQLstring = SQLstring & "," & Table1.Fields("Quantity").Value
            ' Quantity, Administered, Cost and Batch ID are all written raw.
            SQLstring = SQLstring & "," & Table1.Fields("Administered").Value
            SQLstring = SQLstring & "," & Table1.Fields("Cost").Value
            SQLstring = SQLstring & "," & Table1.Fields("Batch ID").Value
            SQLstring = SQLstring & ",'" & Check_String(Table1.Fields("Batch Number").Value & "") & "'"
            SQLstring = SQLstring & ",#" & Format_Date(Table1.Fields("Expiry").Value) & "#"
            SQLstring = SQLstring & "," & Table1.Fields("Beef Withdrawal").Value
            SQLstring = SQLstring & "," & Table1.Fields("Milk Withdrawal").Value
            SQLstring = SQLstring & ",'" & Check_String(Table1.Fields("Person").Value & "") & "'"
            SQLstring = SQLstring & ",'" & Check_String(Table1.Fields("Comment").Value & "") & "')"

            cn.Execute(SQLstring)

            Update_ProgressBar()
            Table1.MoveNext()
        Loop

        Table1.Close()
    End Sub

    Private Sub Update_Pharmacy()
        Dim SQLstring As String
        ' The Comment column came in after version 11; older rows get 30 spaces.
        Dim Has_Comment As Boolean = IsColumn_Present("Pharmacy", "Comment", TEMP_FILE)

        ' Pharmacy rows are read with no ORDER BY.
        Call Table1.Open("SELECT * FROM [Pharmacy]", cn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

        Call Show_ProgressBar("Pharmacy")

        Do Until Table1.EOF
            SQLstring = "INSERT INTO [Pharmacy] ([Drug Code],[Date],[Sequence]"
            SQLstring = SQLstring & ",[Quantity Purchased],[Current Stock],[Cost],[Batch Number]"
            SQLstring = SQLstring & ",[Expiry],[Beef Withdrawal],[Milk Withdrawal],[Expired]"
            SQLstring = SQLstring & ",[Supplier],[Comment])"

            ' Drug Code is quoted text, Date is a date literal, and Sequence is raw.
            SQLstring = SQLstring & " VALUES ('" & Check_String(Table1.Fields("Drug Code").Value & "") & "'"
            SQLstring = SQLstring & ",#" & Format_Date(Table1.Fields("Date").Value) & "#"
            SQLstring = SQLstring & "," & Table1.Fields("Sequence").Value

            ' The stock and cost figures are written raw.
            SQLstring = SQLstring & "," & Table1.Fields("Quantity Purchased").Value
            SQLstring = SQLstring & "," & Table1.Fields("Current Stock").Value
            SQLstring = SQLstring & "," & Table1.Fields("Cost").Value
            SQLstring = SQLstring & ",'" & Check_String(Table1.Fields("Batch Number").Value & "") & "'"
            SQLstring = SQLstring & ",#" & Format_Date(Table1.Fields("Expiry").Value) & "#"
            SQLstring = SQLstring & "," & Table1.Fields("Beef Withdrawal").Value
            SQLstring = SQLstring & "," & Table1.Fields("Milk Withdrawal").Value
            ' Expired is written raw; Supplier follows as quoted text.
            SQLstring = SQLstring & "," & Table1.Fields("Expired").Value
            SQLstring = SQLstring & ",'" & Check_String(Table1.Fields("Supplier").Value & "") & "'"
            If Has_Comment Then
                SQLstring = SQLstring & ",'" & Check_String(Table1.Fields("Comment").Value & "") & "')"
            Else
                SQLstring = SQLstring & ",'" & Space(30) & "')"
            End If

            Call cn.Execute(SQLstring)

            Call Update_ProgressBar()

            Call Table1.MoveNext()
        Loop

        Call Table1.Close()

    End Sub

    Private Sub Update_SocietyDetails()
        ' The step runs only when the old file has the table, and nothing is deleted from the new
        ' one first.
        If IsTable_Present("Society Details", TEMP_FILE) = True Then
            ' Older files may have no Horn column, so 0 is written in its place.
            Dim Has_Horn As Boolean = IsColumn_Present("Society Details", "Horn", TEMP_FILE)

            ' Rows are read in ascending Breed Code order.
            Table1.Open("SELECT * FROM [Society Details] ORDER BY [Breed Code] ASC", cn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            Show_ProgressBar("Society Details")
            Do While Table1.EOF = False
                Dim strSql As String = "INSERT INTO [Society Details] ([Breed Code],[Method Used],[Member ID]"
                strSql = strSql & ",[Member Prefix],[Year Letter],[Horn],[Directory for Society Files]"
                strSql = strSql & ",[Last Registration Notified],[Last Registration Number]"
                strSql = strSql & ",[Last Weighing Notified],[Last Weighing Number]"
                strSql = strSql & ",[Automatically Send Valid Files])"
                strSql = strSql & " VALUES ('" & Check_String("" & Table1.Fields("Breed Code").Value) & "'"
                ' Method Used is written raw; Member ID, Member Prefix and Year Letter are quoted
                ' text.
                strSql = strSql & "," & Table1.Fields("Method Used").Value
                strSql = strSql & ",'" & Check_String("" & Table1.Fields("Member ID").Value) & "'"
                strSql = strSql & ",'" & Check_String("" & Table1.Fields("Member Prefix").Value) & "'"
                strSql = strSql & ",'" & Check_String("" & Table1.Fields("Year Letter").Value) & "'"
                If Has_Horn Then
                    strSql = strSql & "," & Table1.Fields("Horn").Value
                Else
                    strSql = strSql & ",0"
                End If
                strSql = strSql & ",'" & Check_String("" & Table1.Fields("Directory for Society Files").Value) & "'"
                ' Both notification dates are date literals through Format_Date; the last numbers
                ' are written raw.
                strSql = strSql & ",#" & Format_Date(Table1.Fields("Last Registration Notified").Value) & "#"
                strSql = strSql & "," & Table1.Fields("Last Registration Number").Value
                strSql = strSql & ",#" & Format_Date(Table1.Fields("Last Weighing Notified").Value) & "#"
                strSql = strSql & "," & Table1.Fields("Last Weighing Number").Value
                ' The Automatically Send Valid Files flag is written raw and closes the VALUES
                ' list.
                strSql = strSql & "," & Table1.Fields("Automatically Send Valid Files").Value & ")"
                cn.Execute(strSql)
                Update_ProgressBar()
                Table1.MoveNext()
            Loop

            Table1.Close()
        End If
    End Sub

    Private Sub Update_StartupChecks()
        If IsTable_Present("Startup Checks", TEMP_FILE) = True Then
            ' The seeded checks are replaced only when the old file has its own.
            cn.Execute("DELETE * FROM [Startup Checks]")
            ' Rows are read in ascending Code order.
            Table1.Open("SELECT * FROM [Startup Checks] ORDER BY [Code] ASC", cn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            Show_ProgressBar("Startup Checks")
            Do While Table1.EOF = False
                Dim strSql As String = "INSERT INTO [Startup Checks] ([Code],[Desc],[Limit]"
                strSql = strSql & ",[Period],[Male],[Female],[Bull],[Active])"
                ' Code is numeric here and goes in unquoted, unlike the text codes in Update_Code.
                strSql = strSql & " VALUES (" & Table1.Fields("Code").Value
                strSql = strSql & ",'" & Check_String("" & Table1.Fields("Desc").Value) & "'"
                strSql = strSql & "," & Table1.Fields("Limit").Value
                strSql = strSql & "," & Table1.Fields("Period").Value
                ' The Male, Female, Bull and Active values are written raw.
                strSql = strSql & "," & Table1.Fields("Male").Value
                strSql = strSql & "," & Table1.Fields("Female").Value
                strSql = strSql & "," & Table1.Fields("Bull").Value
                strSql = strSql & "," & Table1.Fields("Active").Value & ")"
                cn.Execute(strSql)
                Update_ProgressBar()
                Table1.MoveNext()
            Loop

            Table1.Close()
        End If
    End Sub

    Private Sub Update_YieldBreakdownSets()
        ' The DELETE runs with no IsTable_Present check, so the old file must have a Yield
        ' Breakdown Sets table or the Open below fails after the new table has been emptied.
        cn.Execute("DELETE * FROM [Yield Breakdown Sets]")
        Table1.Open("SELECT * FROM [Yield Breakdown Sets]", cn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        Show_ProgressBar("Yield Breakdown Sets")
        Do While Table1.EOF = False
            Dim strSql As String = "INSERT INTO [Yield Breakdown Sets] ([Set Number],[Desc],[Omit from Occurrences])"
            ' Set Number is copied as quoted text, and Desc as quoted text through Check_String.
            strSql = strSql & " VALUES ('" & Check_String("" & Table1.Fields("Set Number").Value) & "','" & Check_String("" & Table1.Fields("Desc").Value) & "'"
            ' Omit from Occurrences is written raw, with no Null check.
            strSql = strSql & "," & Table1.Fields("Omit from Occurrences").Value & ")"
            cn.Execute(strSql)
            Update_ProgressBar()
            Table1.MoveNext()
        Loop

        Table1.Close()
    End Sub

End Class
