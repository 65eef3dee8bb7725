' Copies rows of several tables from the database behind cn2 into the same-named tables behind cn.
' Each routine opens the shared recordset Table1 on one source table, builds a literal SQL
' statement by string concatenation for each row, runs it on cn, then closes Table1 so the next
' routine can open it again. Text values have single quotes doubled, dates pass through CDate and
' Format_Date inside # delimiters, and numbers are appended as they stand. List tables are
' appended row by row with progress reported through Show_ProgressBar and Update_ProgressBar,
' while the settings tables copy one row through an UPDATE.
Partial Public Class frmConversion11
    Inherits System.Windows.Forms.Form

    Private Sub Update_HealthPlanDetails()

        Dim SQL As String

        ' Older databases may lack this table, so its presence in TEMP_FILE is checked first.
        If IsTable_Present("Health Plan Details", TEMP_FILE) Then

            ' Ordering by Plan Code inserts the rows grouped by plan, in plan-code order.
            SQL = "SELECT * FROM [Health Plan Details] ORDER BY [Plan Code]"
            ' Table1 is shared by every routine here, and ADO raises an error when an open
            ' recordset is opened again, so each routine must reach Table1.Close before the next
            ' one runs.
            Table1.Open(SQL, cn2, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            Show_ProgressBar("Health Plan Details")

            ' One INSERT is built and executed per source row; an empty source table leaves the
            ' loop at once and inserts nothing.
            Do While Not Table1.EOF

                SQL = "INSERT INTO [Health Plan Details] ([Plan Code],[Sequence],[Health Code]"
                SQL = SQL & ",[Drug Code],[Quantity],[Administered],[Cost],[Batch ID],[Batch Number]"
                SQL = SQL & ",[Expiry],[Beef Withdrawal],[Milk Withdrawal],[Person],[Comment])"
                ' Appending an empty string turns a Null field into an empty string before Replace
                ' doubles each quote, so Bob's becomes 'Bob''s' and the literal stays closed.
                SQL = SQL & " VALUES ('" & Replace(Table1.Fields("Plan Code").Value & "", "'", "''") & "'"
                ' Numeric fields go in unquoted, and every value must keep the same position as
                ' its column in the list above.
                SQL = SQL & "," & Table1.Fields("Sequence").Value
                SQL = SQL & ",'" & Replace(Table1.Fields("Health Code").Value & "", "'", "''") & "'"
                SQL = SQL & ",'" & Replace(Table1.Fields("Drug Code").Value & "", "'", "''") & "'"
                SQL = SQL & "," & Table1.Fields("Quantity").Value
                SQL = SQL & "," & Table1.Fields("Administered").Value
                SQL = SQL & "," & Table1.Fields("Cost").Value
                SQL = SQL & "," & Table1.Fields("Batch ID").Value
                SQL = SQL & ",'" & Replace(Table1.Fields("Batch Number").Value & "", "'", "''") & "'"
                ' CDate converts the stored value to a Date before Format_Date renders it, and the
                ' # signs mark the result as a date literal in this SQL dialect.
                SQL = SQL & ",#" & Format_Date(CDate(Table1.Fields("Expiry").Value)) & "#"
                SQL = SQL & "," & Table1.Fields("Beef Withdrawal").Value
                SQL = SQL & "," & Table1.Fields("Milk Withdrawal").Value
                SQL = SQL & ",'" & Replace(Table1.Fields("Person").Value & "", "'", "''") & "'"
                SQL = SQL & ",'" & Replace(Table1.Fields("Comment").Value & "", "'", "''") & "')"
                ' Reads come from cn2 through Table1, but the insert runs on cn, so the
                ' destination table is the one reached through cn.
                cn.Execute(SQL)

                ' Called once per copied row, after Show_ProgressBar was given this table's name.
                Update_ProgressBar()
                Table1.MoveNext()
            Loop

            Table1.Close()
        End If

    End Sub

    Private Sub Update_HerdMilkAnalysis()

        Dim SQL As String

        ' Unlike Health Plan Details, there is no presence check, so this table is expected to
        ' exist in the source.
        Table1.Open("SELECT * FROM [Herd Milk Analysis]", cn2, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Show_ProgressBar("Herd Milk Analysis")

        Do While Not Table1.EOF

            SQL = "INSERT INTO [Herd Milk Analysis] ([Date],[Butterfat],[Protein],[Lactose]"
            SQL = SQL & ",[Cell Count],[Bacterial Count])"
            ' The Date column is first in both lists and is passed as a # delimited literal after
            ' CDate and Format_Date.
            SQL = SQL & " VALUES (#" & Format_Date(CDate(Table1.Fields("Date").Value)) & "#"
            SQL = SQL & "," & Table1.Fields("Butterfat").Value
            SQL = SQL & "," & Table1.Fields("Protein").Value
            SQL = SQL & "," & Table1.Fields("Lactose").Value
            SQL = SQL & "," & Table1.Fields("Cell Count").Value
            SQL = SQL & "," & Table1.Fields("Bacterial Count").Value
            SQL = SQL & ")"
            cn.Execute(SQL)

            Update_ProgressBar()
            Table1.MoveNext()
        Loop

        ' Closing here frees Table1 for the next routine.
        Table1.Close()

    End Sub

    Private Sub Update_IACSParameters()

        Dim SQL As String

        Table1.Open("SELECT * FROM [IACS Parameters]", cn2, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

        ' Only the first source row is read; if the source is empty, the destination is left as it
        ' was.
        If Not Table1.EOF Then
        ' With no WHERE clause the UPDATE sets these eleven columns on every row of the
        ' destination table.
        SQL = "UPDATE [IACS Parameters] SET [Density Limit] = " & Table1.Fields("Density Limit").Value
        SQL = SQL & ",[LUs for Cows] = " & Table1.Fields("LUs for Cows").Value
        SQL = SQL & ",[LUs for Males under 2] = " & Table1.Fields("LUs for Males under 2").Value
        SQL = SQL & ",[LUs for Males over 2] = " & Table1.Fields("LUs for Males over 2").Value
        SQL = SQL & ",[LUs for Heifers under 2] = " & Table1.Fields("LUs for Heifers under 2").Value
        SQL = SQL & ",[LUs for Heifers over 2] = " & Table1.Fields("LUs for Heifers over 2").Value
        SQL = SQL & ",[LUs for Sheep] = " & Table1.Fields("LUs for Sheep").Value
        SQL = SQL & ",[Sheep Claimed] = " & Table1.Fields("Sheep Claimed").Value
        SQL = SQL & ",[LUs for Dairy Cows] = " & Table1.Fields("LUs for Dairy Cows").Value
        SQL = SQL & ",[Dairy Cows Claimed] = " & Table1.Fields("Dairy Cows Claimed").Value
        SQL = SQL & ",[Forage Area] = " & Table1.Fields("Forage Area").Value
        cn.Execute(SQL)
        End If

        Table1.Close()

    End Sub

    Private Sub Update_MilkRecordings()

        Dim SQL As String
        Dim X As Short

        Table1.Open("SELECT * FROM [Milk Recordings]", cn2, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Show_ProgressBar("Milk Recordings")

        Do While Not Table1.EOF

            SQL = "INSERT INTO [Milk Recordings] ([Ear Number],[Official Tag],[Animal Number],[Group Code]"
            ' Str puts a leading space before a positive number, so X = 1 gives the column
            ' [Recording 1]; the values loop builds the source field names the same way.
            For X = 1 To 3
                SQL = SQL & ",[Recording" & Str(X) & "]"
            Next X
            SQL = SQL & ") VALUES ('" & Replace(Table1.Fields("Ear Number").Value & "", "'", "''") & "'"
            SQL = SQL & ",'" & Replace(Table1.Fields("Official Tag").Value & "", "'", "''") & "'"
            SQL = SQL & "," & Table1.Fields("Animal Number").Value
            SQL = SQL & ",'" & Replace(Table1.Fields("Group Code").Value & "", "'", "''") & "'"
            ' Same 1 to 3 order as the column loop, so each recording value lines up with its
            ' column.
            For X = 1 To 3
                SQL = SQL & "," & Table1.Fields("Recording" & Str(X)).Value
            Next X
            SQL = SQL & ")"
            cn.Execute(SQL)

            Update_ProgressBar()
            Table1.MoveNext()
        Loop

        Table1.Close()

    End Sub

    Private Sub Update_MiscValues()

        Dim SQL As String
        Dim X As Short
        ' Each prefix supplies four columns, the calf weight, calf value, DLWG and kill-out
        ' figures for that class.
        Dim Prefix() As String = {"Male", "Female", "Bull"}

        Table1.Open("SELECT * FROM [Misc Values]", cn2, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

        If Not Table1.EOF Then
            SQL = "UPDATE [Misc Values] SET "
            ' Three passes of four columns give twelve assignments, from [Male Calf Weight] to
            ' [Bull Kill Out]; a comma is added only before the second and third passes so the
            ' list starts straight after SET.
            For X = 0 To 2
                If X > 0 Then
                    SQL = SQL & ","
                End If
                SQL = SQL & "[" & Prefix(X) & " Calf Weight] = " & Table1.Fields(Prefix(X) & " Calf Weight").Value
                SQL = SQL & ",[" & Prefix(X) & " Calf Value] = " & Table1.Fields(Prefix(X) & " Calf Value").Value
                SQL = SQL & ",[" & Prefix(X) & " DLWG] = " & Table1.Fields(Prefix(X) & " DLWG").Value
                SQL = SQL & ",[" & Prefix(X) & " Kill Out] = " & Table1.Fields(Prefix(X) & " Kill Out").Value
            Next X
            ' These fixed columns follow the loop output, so each begins with a comma.
            SQL = SQL & ",[Pence Kg LWG] = " & Table1.Fields("Pence Kg LWG").Value
            SQL = SQL & ",[Cow Value] = " & Table1.Fields("Cow Value").Value
            SQL = SQL & ",[Bull Value] = " & Table1.Fields("Bull Value").Value
            SQL = SQL & ",[Verify Official Tags] = " & Table1.Fields("Verify Official Tags").Value
            SQL = SQL & ",[Show Official Tags on Reports] = " & Table1.Fields("Show Official Tags on Reports").Value
            SQL = SQL & ",[Sort Animals By Official Tag] = " & Table1.Fields("Sort Animals By Official Tag").Value
            SQL = SQL & ",[Double Spaced SRP] = " & Table1.Fields("Double Spaced SRP").Value
            SQL = SQL & ",[Stock Control in Pharmacy] = " & Table1.Fields("Stock Control in Pharmacy").Value
            SQL = SQL & ",[Go Direct to Animal Records] = " & Table1.Fields("Go Direct to Animal Records").Value
            SQL = SQL & ",[Generate Official Tags in Calvings] = " & Table1.Fields("Generate Official Tags in Calvings").Value
            SQL = SQL & ",[Milk Flag] = " & Table1.Fields("Milk Flag").Value
            cn.Execute(SQL)
        End If

        Table1.Close()

    End Sub

    Private Sub Update_MonthlyAverages()

        Dim SQL As String
        Dim X As Short

        Table1.Open("SELECT * FROM [Monthly Averages]", cn2, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Show_ProgressBar("Monthly Averages")

        Do While Not Table1.EOF

            SQL = "INSERT INTO [Monthly Averages] ([Month]"
            ' Quantity and Value columns alternate, [Quantity 1],[Value 1] through [Quantity
            ' 6],[Value 6]; the values loop below must alternate the same way.
            For X = 1 To 6
                SQL = SQL & ",[Quantity" & Str(X) & "],[Value" & Str(X) & "]"
            Next X
            SQL = SQL & ",[Times Served],[Total Served],[FCI],[Total FCI])"
            ' Month is numeric and unquoted; with twelve paired columns and four totals the
            ' statement carries 17 columns.
            SQL = SQL & " VALUES (" & Table1.Fields("Month").Value
            For X = 1 To 6
                SQL = SQL & "," & Table1.Fields("Quantity" & Str(X)).Value
                SQL = SQL & "," & Table1.Fields("Value" & Str(X)).Value
            Next X
            SQL = SQL & "," & Table1.Fields("Times Served").Value
            SQL = SQL & "," & Table1.Fields("Total Served").Value
            SQL = SQL & "," & Table1.Fields("FCI").Value
            SQL = SQL & "," & Table1.Fields("Total FCI").Value
            SQL = SQL & ")"
            cn.Execute(SQL)

            Update_ProgressBar()
            Table1.MoveNext()
        Loop

        Table1.Close()

    End Sub

    Private Sub Update_MonthlyFigures()

        Dim SQL As String
        Dim X As Short
        ' Each prefix adds four columns, its total, cost, ME and DM.
        Dim Prefix() As String = {"Concs", "Other Concs", "Other Feeds"}

        Table1.Open("SELECT * FROM [Monthly Figures]", cn2, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Show_ProgressBar("Monthly Figures")

        Do While Not Table1.EOF

            SQL = "INSERT INTO [Monthly Figures] ([Year],[Month],[Sequence]"
            SQL = SQL & ",[Total Cows],[Total in Milk],[Total Culled],[Total Purchased]"
            SQL = SQL & ",[Total Calvings],[Total Milk],[Total Other Milk],[Milk Quota]"
            SQL = SQL & ",[Milk Price],[Butterfat],[Protein],[Lactose],[Cell Count]"
            SQL = SQL & ",[Bacterial Count]"
            ' Three prefixes times four columns add twelve, for example [Total Other Concs],[Cost
            ' of Other Concs],[ME of Other Concs],[DM of Other Concs], giving 29 columns with the
            ' 17 fixed ones.
            For X = 0 To 2
                SQL = SQL & ",[Total " & Prefix(X) & "],[Cost of " & Prefix(X) & "]"
                SQL = SQL & ",[ME of " & Prefix(X) & "],[DM of " & Prefix(X) & "]"
            Next X
            SQL = SQL & ") VALUES (" & Table1.Fields("Year").Value
            SQL = SQL & "," & Table1.Fields("Month").Value
            SQL = SQL & "," & Table1.Fields("Sequence").Value
            SQL = SQL & "," & Table1.Fields("Total Cows").Value
            SQL = SQL & "," & Table1.Fields("Total in Milk").Value
            SQL = SQL & "," & Table1.Fields("Total Culled").Value
            SQL = SQL & "," & Table1.Fields("Total Purchased").Value
            SQL = SQL & "," & Table1.Fields("Total Calvings").Value
            SQL = SQL & "," & Table1.Fields("Total Milk").Value
            SQL = SQL & "," & Table1.Fields("Total Other Milk").Value
            SQL = SQL & "," & Table1.Fields("Milk Quota").Value
            SQL = SQL & "," & Table1.Fields("Milk Price").Value
            SQL = SQL & "," & Table1.Fields("Butterfat").Value
            SQL = SQL & "," & Table1.Fields("Protein").Value
            SQL = SQL & "," & Table1.Fields("Lactose").Value
            SQL = SQL & "," & Table1.Fields("Cell Count").Value
            SQL = SQL & "," & Table1.Fields("Bacterial Count").Value

            ' Walks the prefixes in the same order as the column loop so the twelve values line up
            ' with their columns.
            For X = 0 To 2
                SQL = SQL & "," & Table1.Fields("Total " & Prefix(X)).Value
                SQL = SQL & "," & Table1.Fields("Cost of " & Prefix(X)).Value
                SQL = SQL & "," & Table1.Fields("ME of " & Prefix(X)).Value
                SQL = SQL & "," & Table1.Fields("DM of " & Prefix(X)).Value
            Next X
            SQL = SQL & ")"
            cn.Execute(SQL)

            Update_ProgressBar()
            Table1.MoveNext()
        Loop

        Table1.Close()

    End Sub

    Private Sub Update_MonthlyPerformance()

        Dim SQL As String
        Dim X As Short

        Table1.Open("SELECT * FROM [Monthly Performance]", cn2, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Show_ProgressBar("Monthly Performance")

        Do While Not Table1.EOF

            SQL = "INSERT INTO [Monthly Performance] ("
            ' Each of the 160 columns, [Value 1] to [Value 160], is written with a trailing comma,
            ' and [Dummy] closes the list so no comma is left dangling.
            For X = 1 To 160
                SQL = SQL & "[Value" & Str(X) & "],"
            Next X
            SQL = SQL & "[Dummy]) VALUES ("
            For X = 1 To 160
                ' Values follow the same 1 to 160 order, each with a trailing comma, leaving the
                ' quoted Dummy text as the last value.
                SQL = SQL & Table1.Fields("Value" & Str(X)).Value & ","
            Next X
            ' Dummy is the only text column here, so it alone is quoted and has its quotes
            ' doubled.
            SQL = SQL & "'" & Replace(Table1.Fields("Dummy").Value & "", "'", "''") & "')"
            cn.Execute(SQL)

            Update_ProgressBar()
            Table1.MoveNext()
        Loop

        Table1.Close()

    End Sub

End Class
