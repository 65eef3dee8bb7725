Option Explicit On

Imports ADODB

Partial Public Class frmConversion11
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Copies every row of the Feed Budgets table read through cn2 into the same-named table
    ''' through cn, one INSERT per row, stepping the progress bar after each. Table1 is a shared
    ''' recordset, so it must be closed before this opens it, and it is closed again before
    ''' returning so the next copy routine can reuse it.
    ''' </summary>
    Private Sub Update_FeedBudgets()
        Table1.Open("SELECT * FROM [Feed Budgets]", cn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

        Show_ProgressBar("Feed Budgets")

        Do While Not Table1.EOF
            ' Group Code and Feed Code are wrapped in single quotes as text, while Sequence, the
            ' two quantities and Price go in unquoted as numbers.
            Dim Sql As String = "INSERT INTO [Feed Budgets] ([Group Code],[Sequence],[Feed Code]"
            Sql &= ",[Actual Quantity],[Budget Quantity],[Price])"
            Sql &= " VALUES ('" & Table1.Fields("Group Code").Value & "'," & Table1.Fields("Sequence").Value
            Sql &= ",'" & Table1.Fields("Feed Code").Value & "'," & Table1.Fields("Actual Quantity").Value
            Sql &= "," & Table1.Fields("Budget Quantity").Value & "," & Table1.Fields("Price").Value & ")"
            cn.Execute(Sql)
            Update_ProgressBar()
            Table1.MoveNext()
        Loop
        Table1.Close()
    End Sub

    ''' <summary>
    ''' Only the first source row is read. The UPDATE has no WHERE clause, so every row already in
    ''' the destination Feed Parameters table takes that row's eight values.
    ''' </summary>
    Private Sub Update_FeedParameters()
        Table1.Open("SELECT * FROM [Feed Parameters]", cn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

        If Not Table1.EOF Then 'changed so that if blank - error not generated
            Dim Sql As String = "UPDATE [Feed Parameters] SET [Milk Price] = " & Table1.Fields("Milk Price").Value
            Sql &= ",[Total Milk] = " & Table1.Fields("Total Milk").Value
            Sql &= ",[Total Concs] = " & Table1.Fields("Total Concs").Value
            Sql &= ",[Cost of Concs] = " & Table1.Fields("Cost of Concs").Value
            Sql &= ",[Total Other Concs] = " & Table1.Fields("Total Other Concs").Value
            Sql &= ",[Cost of Other Concs] = " & Table1.Fields("Cost of Other Concs").Value
            Sql &= ",[Total Other Feeds] = " & Table1.Fields("Total Other Feeds").Value
            Sql &= ",[Cost of Other Feeds] = " & Table1.Fields("Cost of Other Feeds").Value
            cn.Execute(Sql)
        End If
        Table1.Close()
    End Sub

    ''' <summary>
    ''' Copies the Feeds table row by row. Desc is the only value passed through Check_String before
    ''' being quoted.
    ''' </summary>
    Private Sub Update_Feeds()
        Table1.Open("SELECT * FROM [Feeds]", cn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

        Show_ProgressBar("Feeds")

        Do While Not Table1.EOF
            Dim Sql As String = "INSERT INTO [Feeds] ([Code],[Desc],[Feed Type],[Analysis Type]"
            Sql &= ",[Price],[Omit from Occurrences])"
            Sql &= " VALUES ('" & Table1.Fields("Code").Value & "','" & Check_String(Table1.Fields("Desc").Value) & "'"
            Sql &= ",'" & Table1.Fields("Feed Type").Value & "','" & Table1.Fields("Analysis Type").Value & "'"
            ' A null Omit from Occurrences is overwritten with 0 in the open source row. The next
            ' line reads the field back, so a number always sits in that position of the VALUES
            ' list.
            If IsDBNull(Table1.Fields("Omit from Occurrences").Value) Then Table1.Fields("Omit from Occurrences").Value = 0
            Sql &= "," & Table1.Fields("Price").Value & "," & Table1.Fields("Omit from Occurrences").Value & ")"
            cn.Execute(Sql)
            Update_ProgressBar()
            Table1.MoveNext()
        Loop
        Table1.Close()
    End Sub

    ''' <summary>
    ''' Copies Feed Statistics rows, nine columns each, with Group Code as the only quoted text
    ''' value.
    ''' </summary>
    Private Sub Update_FeedStatistics()
        Table1.Open("SELECT * FROM [Feed Statistics]", cn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

        Show_ProgressBar("Feed Statistics")

        Do While Not Table1.EOF
            Dim Sql As String = "INSERT INTO [Feed Statistics] ([Date],[Group Code],[Total Cows],[Total Milk]"
            Sql &= ",[Total Concs],[Cost of Concs],[Total Other Feeds],[Cost of Other Feeds]"
            Sql &= ",[Milk Value])"
            ' The formatted date is wrapped in # characters, the date-literal delimiter of the SQL
            ' dialect used here. The same pattern is used for every date column in this class.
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
    ''' Copies Feed Usage rows. Feed Code is quoted; the other four values, including the stored
    ''' Value, are passed as numbers.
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
    ''' Copies Fertility Statistics rows, each with 84 numbered value columns plus a text Dummy
    ''' column, which gives 85 columns per INSERT.
    ''' </summary>
    Private Sub Update_FertilityStatistics()
        Table1.Open("SELECT * FROM [Fertility Statistics]", cn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

        Show_ProgressBar("Fertility Statistics")

        Do While Not Table1.EOF
            Dim Sql As String = "INSERT INTO [Fertility Statistics] ("
            For Field_No As Short = 1 To 84
                ' Str puts a leading space before a positive number, so Field_No 1 yields "[Value
                ' 1],". The source field lookup on the next loop uses the same Str form, so both
                ' sides name the column "Value 1".
                Sql &= "[Value" & Str(Field_No) & "],"
            Next
            Sql &= "[Dummy]) VALUES ("
            For Field_No As Short = 1 To 84
                ' Each numbered value is appended unquoted with a trailing comma. The Dummy value
                ' that follows closes the list, so no trailing comma is left over.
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
    ''' When the source table has a row, copies its twelve monthly values into Forage Parameters.
    ''' The UPDATE has no WHERE clause, so every destination row receives them.
    ''' </summary>
    Private Sub Update_ForageParameters()
        Table1.Open("SELECT * FROM [Forage Parameters]", cn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

        If Not Table1.EOF Then
        Dim Sql As String = "UPDATE [Forage Parameters] SET "
        For I As Short = 1 To 12
            Sql &= "[Month" & Str(I) & "] = " & Table1.Fields("Month" & Str(I)).Value
            ' A comma is added only between assignments, giving "[Month 1] = a, … ,[Month 12] = l"
            ' with nothing after the twelfth value.
            If I < 12 Then Sql &= ","
        Next
        cn.Execute(Sql)
        End If

        Table1.Close()
    End Sub

    Private Sub Update_Groups()
        ' Rows are read, and therefore inserted, in Animal Number, Date, Sequence order.
        Dim Sql As String = "SELECT * FROM [Groups] ORDER BY [Animal Number],[Date],[Sequence]"
        Table1.Open(Sql, cn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

        Show_ProgressBar("Groups")

        Do While Not Table1.EOF
            Sql = "INSERT INTO [Groups] ([Animal Number],[Date],[Sequence]"
            Sql &= ",[Moved From],[Moved To],[Haulier],[Vehicle Number],[Registered],[Comment])"
            Sql &= " VALUES (" & Table1.Fields("Animal Number").Value
            Sql &= ",#" & Format_Date(Table1.Fields("Date").Value) & "#"
            Sql &= "," & Table1.Fields("Sequence").Value
            Sql &= ",'" & Table1.Fields("Moved From").Value & "','" & Table1.Fields("Moved To").Value & "'"
            ' Haulier and Vehicle Number are not taken from the source. They are filled with 6 and
            ' 15 spaces respectively.
            Sql &= ",'" & Space(6) & "','" & Space(15) & "'"
            Sql &= "," & Table1.Fields("Registered").Value & ",'" & Check_String(Table1.Fields("Comment").Value) & "')"
            cn.Execute(Sql)
            Update_ProgressBar()
            Table1.MoveNext()
        Loop
        Table1.Close()
    End Sub

    ''' <summary>
    ''' Copies Group Statistics rows: a date, a quoted group code and three numeric totals.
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
    ''' Copies the first Headings row, if any, onto every destination row, since there is no WHERE
    ''' clause. All six text values pass through SQL_Text before quoting.
    ''' </summary>
    Private Sub Update_Headings()
        Table1.Open("SELECT * FROM [Headings]", cn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

        If Not Table1.EOF Then
            Dim Sql As String = "UPDATE [Headings] SET "
            For I As Short = 1 To 5
                Sql &= "[Heading" & Str(I) & "] = '" & SQL_Text(Table1.Fields("Heading" & Str(I)).Value) & "',"
            Next
            Sql &= "[Copyright] = '" & SQL_Text(Table1.Fields("Copyright").Value) & "'"
            cn.Execute(Sql)
        End If
        Table1.Close()
    End Sub

    ''' <summary>
    ''' Copies Health rows in Animal Number, Date, Sequence order. Two destination columns are
    ''' filled from values other than a matching source field.
    ''' </summary>
    Private Sub Update_Health()
        Dim Sql As String = "SELECT * FROM [Health] ORDER BY [Animal Number],[Date],[Sequence]"
        Table1.Open(Sql, cn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

        Show_ProgressBar("Health")

        Do While Not Table1.EOF
            Sql = "INSERT INTO [Health] ([Animal Number],[Date],[Sequence]"
            Sql &= ",[Health Code],[Drug Code],[Quantity],[Duration],[Total Quantity]"
            Sql &= ",[Cost],[Batch ID],[Batch Number],[Expiry],[Beef Withdrawal]"
            Sql &= ",[Milk Withdrawal],[Person],[Comment])"
            Sql &= " VALUES (" & Table1.Fields("Animal Number").Value
            Sql &= ",#" & Format_Date(Table1.Fields("Date").Value) & "#"
            Sql &= "," & Table1.Fields("Sequence").Value
            Sql &= ",'" & Table1.Fields("Health Code").Value & "'"
            ' Duration is always written as the literal 1.
            Sql &= ",'" & Table1.Fields("Drug Code").Value & "'," & Table1.Fields("Quantity").Value & ",1"
            ' Total Quantity receives the source Quantity again. With Duration fixed at 1, this
            ' keeps Total Quantity equal to Quantity × Duration.
            Sql &= "," & Table1.Fields("Quantity").Value
            Sql &= "," & Table1.Fields("Cost").Value
            Sql &= "," & Table1.Fields("Batch ID").Value
            Sql &= ",'" & Check_String(Table1.Fields("Batch Number").Value) & "'"
            ' Expiry goes through the same Format_Date and # delimiters as the record date.
            Sql &= ",#" & Format_Date(Table1.Fields("Expiry").Value) & "#"
            Sql &= "," & Table1.Fields("Beef Withdrawal").Value & "," & Table1.Fields("Milk Withdrawal").Value
            Sql &= ",'" & Check_String(Table1.Fields("Person").Value) & "'"
            Sql &= ",'" & Check_String(Table1.Fields("Comment").Value) & "')"
            cn.Execute(Sql)
            Update_ProgressBar()
            Table1.MoveNext()
        Loop
        Table1.Close()
    End Sub

    ''' <summary>
    ''' Copies Health Plan rows only when IsTable_Present reports that table in TEMP_FILE. When it
    ''' is absent, the routine does nothing and Table1 is never opened.
    ''' </summary>
    Private Sub Update_HealthPlan()
        If IsTable_Present("Health Plan", TEMP_FILE) Then
            Dim Sql As String = "SELECT * FROM [Health Plan] ORDER BY [Code]"
            Table1.Open(Sql, cn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

            Show_ProgressBar("Health Plan")

            Do While Not Table1.EOF
                Sql = "INSERT INTO [Health Plan] ([Code],[Desc],[Occurrence],[Cows],[Calfs]"
                Sql &= ",[Bulls],[Start Date],[End Date],[Omit from Occurrences])"
                Sql &= " VALUES ('" & Table1.Fields("Code").Value & "'"
                Sql &= ",'" & SQL_Text(Table1.Fields("Desc").Value) & "'"
                Sql &= "," & Table1.Fields("Occurrence").Value
                Sql &= "," & Table1.Fields("Cows").Value
                Sql &= "," & Table1.Fields("Calfs").Value
                Sql &= "," & Table1.Fields("Bulls").Value
                Sql &= ",#" & Format_Date(Table1.Fields("Start Date").Value) & "#"
                Sql &= ",#" & Format_Date(Table1.Fields("End Date").Value) & "#"
                ' As in the Feeds copy, a null Omit from Occurrences is set to 0 in the source row
                ' so that a number is written.
                If IsDBNull(Table1.Fields("Omit from Occurrences").Value) Then Table1.Fields("Omit from Occurrences").Value = 0
                Sql &= "," & Table1.Fields("Omit from Occurrences").Value & ")"
                cn.Execute(Sql)
                Update_ProgressBar()
                Table1.MoveNext()
            Loop
            ' Closing stays inside the If because Table1 is opened only in that branch.
            Table1.Close()
        End If
    End Sub

End Class
