' Copies the data of several herd-management tables from one open ADO connection (cn2) into
' another (cn). For each table, a Private method opens the shared recordset Table1 over cn2 and
' builds a literal SQL INSERT (or UPDATE) statement from each row. It runs that statement on cn,
' then closes Table1 so the next method can reopen it. Text values pass through Escape_SQLText and
' dates are wrapped in # delimiters, while numbers are appended as they stand. Tables with many
' rows also drive a progress bar, started once per table and advanced once per copied row.
Imports ADODB

Partial Public Class frmConversion13
    Inherits System.Windows.Forms.Form

    Dim Animals As Recordset

    ''' <summary>
    ''' Concatenating onto an empty string turns the field value into text, and doubling each single
    ''' quote keeps it inside a quoted SQL literal, for example O'Brien becomes O''Brien.
    ''' </summary>
    Private Function Escape_SQLText(ByVal Value As Object) As String
        Return Replace("" & Value, "'", "''")
    End Function

    ''' <summary>
    ''' Health Plan rows are inserted in ascending Code order; each row becomes one INSERT of nine
    ''' values, in the same order as the column list.
    ''' </summary>
    Private Sub Update_HealthPlan()
        Dim SQLstring As String

        SQLstring = "SELECT * FROM [Health Plan] ORDER BY [Code]"
        ' Table1 is shared by every method in this class, so it must be closed before this Open,
        ' and the Close at the end of each method keeps that true.
        Table1.Open(SQLstring, cn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

        Show_ProgressBar("Health Plan")
        Do Until Table1.EOF
            SQLstring = "INSERT INTO [Health Plan] ([Code],[Desc],[Occurrence],[Cows]," & _
              "[Calfs],[Bulls],[Start Date],[End Date],[Omit from Occurrences])" & _
              " VALUES ('" & Escape_SQLText(Table1.Fields("Code").Value) & "'"
            SQLstring = SQLstring & ",'" & Escape_SQLText(Table1.Fields("Desc").Value) & "'"
            SQLstring = SQLstring & "," & Table1.Fields("Occurrence").Value
            SQLstring = SQLstring & "," & Table1.Fields("Cows").Value
            SQLstring = SQLstring & "," & Table1.Fields("Calfs").Value
            SQLstring = SQLstring & "," & Table1.Fields("Bulls").Value
            ' Both dates go between # delimiters, the date-literal syntax of the target SQL, after
            ' formatting by Format_Date.
            SQLstring = SQLstring & ",#" & Format_Date(Table1.Fields("Start Date").Value) & "#"
            SQLstring = SQLstring & ",#" & Format_Date(Table1.Fields("End Date").Value) & "#"
            ' A null here would add nothing after the comma and leave the statement ending in
            ' ",)", so zero is written into the recordset field before it is read.
            If IsDBNull(Table1.Fields("Omit from Occurrences").Value) Then Table1.Fields("Omit from Occurrences").Value = 0
            SQLstring = SQLstring & "," & Table1.Fields("Omit from Occurrences").Value & ")"
            cn.Execute(SQLstring)

            Update_ProgressBar()
            Table1.MoveNext()
        Loop

        Table1.Close()
    End Sub

    ''' <summary>
    ''' Builds one fourteen-column INSERT per detail row, ordered by Plan Code. Codes, batch number,
    ''' person and comment are quoted and escaped; Sequence, quantities, cost, Batch ID and
    ''' withdrawal figures go in unquoted.
    ''' </summary>
    Private Sub Update_HealthPlanDetails()
        Dim SQLstring As String

        SQLstring = "SELECT * FROM [Health Plan Details] ORDER BY [Plan Code]"
        Table1.Open(SQLstring, cn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

        Show_ProgressBar("Health Plan Details")
        Do Until Table1.EOF
            SQLstring = "INSERT INTO [Health Plan Details] ([Plan Code],[Sequence],[Health Code]"
            SQLstring = SQLstring & ",[Drug Code],[Quantity],[Administered],[Cost]"
            SQLstring = SQLstring & ",[Batch ID],[Batch Number]"
            SQLstring = SQLstring & ",[Expiry],[Beef Withdrawal],[Milk Withdrawal]"
            SQLstring = SQLstring & ",[Person],[Comment])"
            SQLstring = SQLstring & " VALUES ('" & Escape_SQLText(Table1.Fields("Plan Code").Value) & "'"
            SQLstring = SQLstring & "," & Table1.Fields("Sequence").Value
            SQLstring = SQLstring & ",'" & Escape_SQLText(Table1.Fields("Health Code").Value) & "'"
            SQLstring = SQLstring & ",'" & Escape_SQLText(Table1.Fields("Drug Code").Value) & "'"
            SQLstring = SQLstring & "," & Table1.Fields("Quantity").Value
            SQLstring = SQLstring & "," & Table1.Fields("Administered").Value
            SQLstring = SQLstring & "," & Table1.Fields("Cost").Value
            SQLstring = SQLstring & "," & Table1.Fields("Batch ID").Value
            SQLstring = SQLstring & ",'" & Escape_SQLText(Table1.Fields("Batch Number").Value) & "'"
            ' Expiry is the only date in the row and gets the same #...# treatment as the Health
            ' Plan dates.
            SQLstring = SQLstring & ",#" & Format_Date(Table1.Fields("Expiry").Value) & "#"
            SQLstring = SQLstring & "," & Table1.Fields("Beef Withdrawal").Value
            SQLstring = SQLstring & "," & Table1.Fields("Milk Withdrawal").Value
            SQLstring = SQLstring & ",'" & Escape_SQLText(Table1.Fields("Person").Value) & "'"
            SQLstring = SQLstring & ",'" & Escape_SQLText(Table1.Fields("Comment").Value) & "')"

            cn.Execute(SQLstring)

            Update_ProgressBar()
            Table1.MoveNext()
        Loop

        Table1.Close()
    End Sub

    ''' <summary>
    ''' Each analysis row becomes one INSERT: a # delimited date followed by five unquoted numeric
    ''' readings.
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
    ''' The source table is treated as a single settings row. Only the current row after Open is
    ''' read, and it is never advanced.
    ''' </summary>
    Private Sub Update_IACSParameters()
        Dim SQLstring As String

        Table1.Open("SELECT * FROM [IACS Parameters]", cn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

        ' The UPDATE has no WHERE clause, so the eleven values are written over every row of the
        ' target [IACS Parameters] table rather than inserted as a new row.
        SQLstring = "UPDATE [IACS Parameters] SET [Density Limit] = " & Table1.Fields("Density Limit").Value
        SQLstring = SQLstring & ",[LUs for Cows] = " & Table1.Fields("LUs for Cows").Value
        SQLstring = SQLstring & ",[LUs for Males under 2] = " & Table1.Fields("LUs for Males under 2").Value
        SQLstring = SQLstring & ",[LUs for Males over 2] = " & Table1.Fields("LUs for Males over 2").Value
        SQLstring = SQLstring & ",[LUs for Heifers under 2] = " & Table1.Fields("LUs for Heifers under 2").Value
        SQLstring = SQLstring & ",[LUs for Heifers over 2] = " & Table1.Fields("LUs for Heifers over 2").Value
        SQLstring = SQLstring & ",[LUs for Sheep] = " & Table1.Fields("LUs for Sheep").Value
        SQLstring = SQLstring & ",[Sheep Claimed] = " & Table1.Fields("Sheep Claimed").Value
        SQLstring = SQLstring & ",[LUs for Dairy Cows] = " & Table1.Fields("LUs for Dairy Cows").Value
        SQLstring = SQLstring & ",[Dairy Cows Claimed] = " & Table1.Fields("Dairy Cows Claimed").Value
        SQLstring = SQLstring & ",[Forage Area] = " & Table1.Fields("Forage Area").Value

        cn.Execute(SQLstring)

        Table1.Close()
    End Sub

    ''' <summary>
    ''' Each milk-recording row maps to an INSERT with four identifying columns followed by three
    ''' numbered recording columns.
    ''' </summary>
    Private Sub Update_MilkRecordings()
        Dim Index As Short
        Dim SQLstring As String

        Table1.Open("SELECT * FROM [Milk Recordings]", cn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

        Show_ProgressBar("Milk Recordings")
        Do Until Table1.EOF
            SQLstring = "INSERT INTO [Milk Recordings] ([Ear Number],[Official Tag],[Animal Number],[Group Code]"
            For Index = 1 To 3
                ' Str puts a leading space before a positive number, so Str(1) gives " 1" and the
                ' column name becomes [Recording 1]. The same spelling is used for the field
                ' lookup below, which keeps names and values aligned.
                SQLstring = SQLstring & ",[Recording" & Str(Index) & "]"
            Next Index
            SQLstring = SQLstring & ") VALUES ('" & Escape_SQLText(Table1.Fields("Ear Number").Value) & "'"
            SQLstring = SQLstring & ",'" & Escape_SQLText(Table1.Fields("Official Tag").Value) & "'"
            SQLstring = SQLstring & "," & Table1.Fields("Animal Number").Value
            SQLstring = SQLstring & ",'" & Escape_SQLText(Table1.Fields("Group Code").Value) & "'"
            For Index = 1 To 3
                SQLstring = SQLstring & "," & Table1.Fields("Recording" & Str(Index)).Value
            Next Index
            SQLstring = SQLstring & ")"
            cn.Execute(SQLstring)

            Update_ProgressBar()
            Table1.MoveNext()
        Loop

        Table1.Close()
    End Sub

    ''' <summary>
    ''' Copies the single settings row of [Misc Values] into the target as one UPDATE without a
    ''' WHERE clause. Nothing is executed when the source table is empty.
    ''' </summary>
    Private Sub Update_MiscValues()
        Dim SQLstring As String

        Dim Index As Short
        Dim SexAbbrevs As String() = {"Male", "Female", "Bull"}

        Table1.Open("SELECT * FROM [Misc Values]", cn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

        If Not Table1.EOF Then
            SQLstring = "UPDATE [Misc Values] SET "
            ' For each of the three prefixes the loop emits four assignments, twelve in all. Index
            ' 0 gives "[Male Calf Weight] = ...,[Male Calf Value] = ...,[Male DLWG] = ...,[Male
            ' Kill Out] = ...".
            For Index = 0 To 2
                ' The first assignment follows "SET " directly, so only later prefixes need a
                ' leading comma. Every fixed assignment after the loop starts with its own comma.
                If Index > 0 Then SQLstring = SQLstring & ","
                SQLstring = SQLstring & "[" & SexAbbrevs(Index) & " Calf Weight] = " & Table1.Fields(SexAbbrevs(Index) & " Calf Weight").Value
                SQLstring = SQLstring & ",[" & SexAbbrevs(Index) & " Calf Value] = " & Table1.Fields(SexAbbrevs(Index) & " Calf Value").Value
                SQLstring = SQLstring & ",[" & SexAbbrevs(Index) & " DLWG] = " & Table1.Fields(SexAbbrevs(Index) & " DLWG").Value
                SQLstring = SQLstring & ",[" & SexAbbrevs(Index) & " Kill Out] = " & Table1.Fields(SexAbbrevs(Index) & " Kill Out").Value
            Next Index
            SQLstring = SQLstring & ",[Pence Kg LWG] = " & Table1.Fields("Pence Kg LWG").Value
            SQLstring = SQLstring & ",[Cow Value] = " & Table1.Fields("Cow Value").Value
            SQLstring = SQLstring & ",[Bull Value] = " & Table1.Fields("Bull Value").Value
            SQLstring = SQLstring & ",[Verify Official Tags] = " & Table1.Fields("Verify Official Tags").Value
            SQLstring = SQLstring & ",[Show Official Tags on Reports] = " & Table1.Fields("Show Official Tags on Reports").Value
            SQLstring = SQLstring & ",[Sort Animals By Official Tag] = " & Table1.Fields("Sort Animals By Official Tag").Value
            SQLstring = SQLstring & ",[Double Spaced SRP] = " & Table1.Fields("Double Spaced SRP").Value
            SQLstring = SQLstring & ",[Stock Control in Pharmacy] = " & Table1.Fields("Stock Control in Pharmacy").Value
            SQLstring = SQLstring & ",[Go Direct to Animal Records] = " & Table1.Fields("Go Direct to Animal Records").Value
            SQLstring = SQLstring & ",[Generate Official Tags in Calvings] = " & Table1.Fields("Generate Official Tags in Calvings").Value

            SQLstring = SQLstring & ",[Enable Management Groups] = "
            ' When IsColumn_Present reports that the column exists, the value comes from the
            ' source row. Otherwise the statement falls back to the registry setting of the same
            ' name.
            If IsColumn_Present("Misc Values", "Enable Management Groups", TEMP_FILE) Then
                SQLstring = SQLstring & Table1.Fields("Enable Management Groups").Value
            Else
                ' Val returns 0 for an empty or non-numeric registry value, so the assignment
                ' always receives a number.
                SQLstring = SQLstring & Val(Get_RegistryKey("Enable Management Groups"))
            End If

            SQLstring = SQLstring & ",[Produce Reports By Group] = " & Table1.Fields("Produce Reports by Group").Value
            SQLstring = SQLstring & ",[Milk Flag] = " & Table1.Fields("Milk Flag").Value

            cn.Execute(SQLstring)
        End If

        Table1.Close()
    End Sub

    ''' <summary>
    ''' Each monthly-average row becomes an INSERT of seventeen values: Month, six Quantity/Value
    ''' pairs, then four service and FCI totals.
    ''' </summary>
    Private Sub Update_MonthlyAverages()
        Dim Index As Short
        Dim SQLstring As String

        Table1.Open("SELECT * FROM [Monthly Averages]", cn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

        Show_ProgressBar("Monthly Averages")
        Do Until Table1.EOF
            SQLstring = "INSERT INTO [Monthly Averages] ([Month]"
            For Index = 1 To 6
                ' Str again adds a leading space, so Index 2 yields [Quantity 2],[Value 2]. The
                ' values loop below must interleave fields in exactly this pair order.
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

    ''' <summary>
    ''' Each monthly-figures row becomes an INSERT of twenty-nine values: seventeen fixed columns
    ''' from Year to Bacterial Count, then four columns for each of the three feed types.
    ''' </summary>
    Private Sub Update_MonthlyFigures()
        Dim Index As Short
        Dim SQLstring As String

        Dim FeedTypes As String() = {"Concs", "Other Concs", "Other Feeds"}

        Table1.Open("SELECT * FROM [Monthly Figures]", cn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

        Show_ProgressBar("Monthly Figures")
        Do Until Table1.EOF
            SQLstring = "INSERT INTO [Monthly Figures] ([Year],[Month],[Sequence]"
            SQLstring = SQLstring & ",[Total Cows],[Total in Milk],[Total Culled],[Total Purchased]"
            SQLstring = SQLstring & ",[Total Calvings],[Total Milk],[Total Other Milk],[Milk Quota]"
            SQLstring = SQLstring & ",[Milk Price],[Butterfat],[Protein],[Lactose],[Cell Count]"
            SQLstring = SQLstring & ",[Bacterial Count]"
            For Index = 0 To 2
                ' Index 1 produces [Total Other Concs],[Cost of Other Concs],[ME of Other
                ' Concs],[DM of Other Concs]. Both feed loops walk FeedTypes in the same order, so
                ' the values match the columns.
                SQLstring = SQLstring & ",[Total " & FeedTypes(Index) & "],[Cost of " & FeedTypes(Index) & "]"
                SQLstring = SQLstring & ",[ME of " & FeedTypes(Index) & "],[DM of " & FeedTypes(Index) & "]"
            Next Index
            ' The value list must follow the column list exactly, because the INSERT matches
            ' values to columns by position, not by name.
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
            ' Same four-per-feed order as the column loop above. Reordering either loop alone
            ' would put values into the wrong columns.
            For Index = 0 To 2
                SQLstring = SQLstring & "," & Table1.Fields("Total " & FeedTypes(Index)).Value
                SQLstring = SQLstring & "," & Table1.Fields("Cost of " & FeedTypes(Index)).Value
                SQLstring = SQLstring & "," & Table1.Fields("ME of " & FeedTypes(Index)).Value
                SQLstring = SQLstring & "," & Table1.Fields("DM of " & FeedTypes(Index)).Value
            Next Index
            SQLstring = SQLstring & ")"

            ' The whole statement is sent to the target connection cn, while Table1 stays
            ' positioned on the source row until MoveNext.
            cn.Execute(SQLstring)

            Update_ProgressBar()
            Table1.MoveNext()
        Loop

        Table1.Close()
    End Sub

End Class
