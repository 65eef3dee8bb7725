' Copies animal records and replacement history from tables reached through cn2 into tables of the
' same name reached through cn, executing one INSERT statement per source row. Both routines share
' the form-level recordset Table1. Each one opens it on cn2, walks it to EOF and closes it, so
' they must run one after the other and never while Table1 is already open. For every row, text
' fields become quoted literals via Check_String, dates become #...# literals via Format_Date, and
' numbers are concatenated as they are. Show_ProgressBar is called once before each loop and
' Update_ProgressBar once per inserted row.
Imports ADODB

Partial Public Class frmConversion11
    Inherits Form

    ''' <summary>
    ''' Builds the INSERT column list and the VALUES list separately, so the two must stay in step.
    ''' The 53 columns shared by every table come first, then a block chosen by TableX, then the
    ''' eight service and oestrus columns for every table except Bull Records. For Calf Records that
    ''' gives 53 + 2 + 8 = 63 columns, for Bull Records 53 + 4 + 20 + 1 = 78, and for Cow Records 53
    ''' + 23 + 8 = 84. Any other table name gets only the shared and service columns.
    ''' </summary>
    Private Sub Update_Records(ByVal TableX As String)
        ' ****************************************************************************************************************
        ' * Incoming parameter are as follows:                                                                           *
        ' *                                                                                                              *
        ' * TableX  - name of table which will be updated                                                                *
        ' ****************************************************************************************************************

        ' * Open relevant table in database Cows.mdb for updating

        Table1.Open("SELECT * FROM [" & TableX & "]", cn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

        ' Called after the Open and before the first insert, and paired with one
        ' Update_ProgressBar call per row inside the loop.
        Show_ProgressBar(TableX)

        ' * Add records to tables

        Do While Not Table1.EOF

            ' StrSQL is declared inside the loop and rebuilt from scratch for every source row; i
            ' drives the two passes over the counter columns in both Bull Records branches.
            Dim StrSQL As String, i As Short

            ' * Create SQL string into table MDB.2 for updating

            StrSQL = "INSERT INTO [" & TableX & "] ([Ear Number],[Live Flag],[Date of Birth],[Genetic Sire]"
            StrSQL &= ",[Genetic Sire Tag],[Genetic Dam],[Genetic Dam Tag],[Surrogate Dam]"
            StrSQL &= ",[Surrogate Dam Tag],[Breed],[Colour],[Animal Number],[Official Tag]"
            StrSQL &= ",[Electronic Tag],[Name],[Comment],[Current Location],[Date Moved]"
            StrSQL &= ",[Current Group],[Date Grouped],[Last Claimed],[Last Health],[Last ReTagged]"
            StrSQL &= ",[Last Weighed],[Date Bought],[Bought From],[Purchase Price]"
            StrSQL &= ",[Purchase Invoice Number],[Passport Type],[Method Used],[Premium Status]"
            StrSQL &= ",[CCD Number],[Date Registered],[First Premium Date],[First Premium Value]"
            StrSQL &= ",[Second Premium Date],[Second Premium Value],[Date Sold],[Sale Type]"
            StrSQL &= ",[Cull Code],[Sold To],[Dead Weight],[Sale Price],[Sales Invoice Number]"
            StrSQL &= ",[Grade],[Replaced By],[Date Replaced],[Slaughter Premium Claimed]"
            StrSQL &= ",[Slaughter Premium Date],[Slaughter Premium Value],[Status],[Sub Status]"
            StrSQL &= ",[Dried Off]"

            ' Only these three names add columns, and the matching Select Case further down must
            ' add values for the same names in the same order.
            Select Case TableX
                Case "Cow Records"

                    StrSQL &= ",[Lactation Number],[Lactation Week],[First Calved],[Last Calved]"
                    StrSQL &= ",[Condition Score],[Current Recording],[Previous Recording]"
                    StrSQL &= ",[Current Concentrates],[Previous Concentrates],[Milk Input]"
                    StrSQL &= ",[Peak Yield],[Total Yield],[305 Day Yield],[Butterfat],[Protein]"
                    StrSQL &= ",[Lactose],[Cell Count],[Current MOPF],[Previous MOPF],[4 Weeks MOPF]"
                    StrSQL &= ",[Current Kg / Litre],[Previous Kg / Litre],[Weeks < Par]"

                Case "Calf Records"

                    StrSQL &= ",[Sex],[Date Castrated]"

                Case "Bull Records"

                    StrSQL &= ",[Bull Type],[Gestation],[Current Stock],[Stock Price]"

                    ' Pass 1 adds the ten counter columns with the Total prefix and pass 2 the
                    ' same ten with the Current prefix, giving 20 columns whose order the VALUES
                    ' loop below repeats.
                    For i = 1 To 2

                        ' * Set result record field

                        Dim TotFld As String

                        If i = 1 Then
                            TotFld = "Total "
                        Else
                            TotFld = "Current "
                        End If

                        StrSQL = StrSQL & ",[" & TotFld & "Services],[" & TotFld & "Positives],[" & TotFld & "Negatives]"
                        StrSQL = StrSQL & ",[" & TotFld & "Wastes],[" & TotFld & "Males],[" & TotFld & "Females]"
                        StrSQL = StrSQL & ",[" & TotFld & "Male Twins],[" & TotFld & "Female Twins]"
                        StrSQL = StrSQL & ",[" & TotFld & "Other Twins],[" & TotFld & "Stillborns]"
                    Next

                    StrSQL &= ",[Omit from Occurrences]"

            End Select

            ' Every table except Bull Records also takes these eight columns, and the VALUES part
            ' tests the same condition so the counts match.
            If TableX <> "Bull Records" Then

                StrSQL &= ",[Times Served],[First Oestrus],[Last Oestrus],[First Served],[Last Served]"
                StrSQL &= ",[Bull Used],[Inseminator Used],[Claimed]"

            End If

            ' The closing bracket here ends the column list, and from here on each value must sit
            ' at the same position as its column. Text values go through Check_String inside
            ' single quotes, and dates go through Format_Date inside the # delimiters Jet SQL uses
            ' for date literals.
            StrSQL &= ") VALUES ('" & Check_String(Table1.Fields("Ear Number").Value) & "'"
            StrSQL &= ",'" & Check_String(Table1.Fields("Live Flag").Value) & "'"
            ' CDate must be able to convert the field value, so each date read this way is
            ' expected to hold a date in the source row.
            StrSQL &= ",#" & Format_Date(CDate(Table1.Fields("Date of Birth").Value)) & "#"
            StrSQL &= ",'" & Check_String(Table1.Fields("Genetic Sire").Value) & "'"
            StrSQL &= ",'" & Check_String(Table1.Fields("Genetic Sire Tag").Value) & "'"
            StrSQL &= ",'" & Check_String(Table1.Fields("Genetic Dam").Value) & "'"
            StrSQL &= ",'" & Check_String(Table1.Fields("Genetic Dam Tag").Value) & "'"
            StrSQL &= ",'" & Check_String(Table1.Fields("Surrogate Dam").Value) & "'"
            StrSQL &= ",'" & Check_String(Table1.Fields("Surrogate Dam Tag").Value) & "'"
            StrSQL &= ",'" & Check_String(Table1.Fields("Breed").Value) & "'"
            StrSQL &= ",'" & Check_String(Table1.Fields("Colour").Value) & "'"
            ' The first unquoted numeric value; numeric fields are appended as returned by the
            ' recordset, with no quotes or formatting.
            StrSQL &= "," & Table1.Fields("Animal Number").Value
            StrSQL &= ",'" & Check_String(Table1.Fields("Official Tag").Value) & "'"
            StrSQL &= ",'" & Check_String(Table1.Fields("Electronic Tag").Value) & "'"
            StrSQL &= ",'" & Check_String(Table1.Fields("Name").Value) & "'"
            StrSQL &= ",'" & Check_String(Table1.Fields("Comment").Value) & "'"
            StrSQL &= ",'" & Check_String(Table1.Fields("Current Location").Value) & "'"
            StrSQL &= ",#" & Format_Date(CDate(Table1.Fields("Date Moved").Value)) & "#"
            StrSQL &= ",'" & Check_String(Table1.Fields("Current Group").Value) & "'"

            ' Date Grouped is the only date given a default here: a null becomes 01/01/1980 before
            ' CDate reads it. The default is written into Table1's own field, so on this updatable
            ' optimistic cursor ADO saves it back to the source row when MoveNext leaves the
            ' record.
            If IsDBNull(Table1.Fields("Date Grouped").Value) Then Table1.Fields("Date Grouped").Value = "01/01/1980"

            StrSQL &= ",#" & Format_Date(CDate(Table1.Fields("Date Grouped").Value)) & "#"
            StrSQL &= ",#" & Format_Date(CDate(Table1.Fields("Last Claimed").Value)) & "#"
            StrSQL &= ",#" & Format_Date(CDate(Table1.Fields("Last Health").Value)) & "#"
            StrSQL &= ",#" & Format_Date(CDate(Table1.Fields("Last ReTagged").Value)) & "#"
            StrSQL &= ",#" & Format_Date(CDate(Table1.Fields("Last Weighed").Value)) & "#"
            StrSQL &= ",#" & Format_Date(CDate(Table1.Fields("Date Bought").Value)) & "#"
            StrSQL &= ",'" & Check_String(Table1.Fields("Bought From").Value) & "'"
            StrSQL &= "," & Table1.Fields("Purchase Price").Value
            StrSQL &= ",'" & Check_String(Table1.Fields("Purchase Invoice Number").Value) & "'"
            StrSQL &= "," & Table1.Fields("Passport Type").Value
            StrSQL &= "," & Table1.Fields("Method Used").Value
            StrSQL &= "," & Table1.Fields("Premium Status").Value
            StrSQL &= ",'" & Check_String(Table1.Fields("CCD Number").Value) & "'"
            StrSQL &= ",#" & Format_Date(CDate(Table1.Fields("Date Registered").Value)) & "#"
            StrSQL &= ",#" & Format_Date(CDate(Table1.Fields("First Premium Date").Value)) & "#"
            StrSQL &= "," & Table1.Fields("First Premium Value").Value
            StrSQL &= ",#" & Format_Date(CDate(Table1.Fields("Second Premium Date").Value)) & "#"
            StrSQL &= "," & Table1.Fields("Second Premium Value").Value
            StrSQL &= ",#" & Format_Date(CDate(Table1.Fields("Date Sold").Value)) & "#"
            StrSQL &= ",'" & Check_String(Table1.Fields("Sale Type").Value) & "'"
            StrSQL &= ",'" & Check_String(Table1.Fields("Cull Code").Value) & "'"
            StrSQL &= ",'" & Check_String(Table1.Fields("Sold To").Value) & "'"
            StrSQL &= "," & Table1.Fields("Dead Weight").Value
            StrSQL &= "," & Table1.Fields("Sale Price").Value
            StrSQL &= ",'" & Check_String(Table1.Fields("Sales Invoice Number").Value) & "'"
            StrSQL &= ",'" & Check_String(Table1.Fields("Grade").Value) & "'"
            StrSQL &= ",'" & Check_String(Table1.Fields("Replaced By").Value) & "'"
            ' Unlike its neighbours, this value reaches Format_Date without CDate, so it is passed
            ' as whatever type the field holds.
            StrSQL &= ",#" & Format_Date(Table1.Fields("Date Replaced").Value) & "#"
            StrSQL &= "," & Table1.Fields("Slaughter Premium Claimed").Value
            StrSQL &= ",#" & Format_Date(CDate(Table1.Fields("Slaughter Premium Date").Value)) & "#"
            StrSQL &= "," & Table1.Fields("Slaughter Premium Value").Value
            StrSQL &= "," & Table1.Fields("Status").Value
            StrSQL &= "," & Table1.Fields("Sub Status").Value
            StrSQL &= ",#" & Format_Date(CDate(Table1.Fields("Dried Off").Value)) & "#"

            ' Appends values for the same three names, in the order their columns were listed in
            ' the first Select Case.
            Select Case TableX
                Case "Cow Records"

                    StrSQL &= "," & Table1.Fields("Lactation Number").Value
                    StrSQL &= "," & Table1.Fields("Lactation Week").Value
                    StrSQL &= ",#" & Format_Date(CDate(Table1.Fields("First Calved").Value)) & "#"
                    StrSQL &= ",#" & Format_Date(CDate(Table1.Fields("Last Calved").Value)) & "#"
                    StrSQL &= "," & Table1.Fields("Condition Score").Value
                    StrSQL &= "," & Table1.Fields("Current Recording").Value
                    StrSQL &= "," & Table1.Fields("Previous Recording").Value
                    StrSQL &= "," & Table1.Fields("Current Concentrates").Value
                    StrSQL &= "," & Table1.Fields("Previous Concentrates").Value
                    StrSQL &= "," & Table1.Fields("Milk Input").Value
                    StrSQL &= "," & Table1.Fields("Peak Yield").Value
                    StrSQL &= "," & Table1.Fields("Total Yield").Value
                    StrSQL &= "," & Table1.Fields("305 Day Yield").Value
                    StrSQL &= "," & Table1.Fields("Butterfat").Value
                    StrSQL &= "," & Table1.Fields("Protein").Value
                    StrSQL &= "," & Table1.Fields("Lactose").Value
                    StrSQL &= "," & Table1.Fields("Cell Count").Value
                    StrSQL &= "," & Table1.Fields("Current MOPF").Value
                    StrSQL &= "," & Table1.Fields("Previous MOPF").Value
                    StrSQL &= "," & Table1.Fields("4 Weeks MOPF").Value
                    StrSQL &= "," & Table1.Fields("Current Kg / Litre").Value
                    StrSQL &= "," & Table1.Fields("Previous Kg / Litre").Value
                    StrSQL &= "," & Table1.Fields("Weeks < Par").Value

                Case "Calf Records"

                    StrSQL &= "," & Table1.Fields("Sex").Value
                    StrSQL &= ",#" & Format_Date(CDate(Table1.Fields("Date Castrated").Value)) & "#"

                Case "Bull Records"

                    ' Bull Type and Gestation come first, matching the column order at the top of
                    ' the Bull Records branch above.
                    StrSQL &= "," & Table1.Fields("Bull Type").Value & "," & Table1.Fields("Gestation").Value
                    StrSQL &= "," & Table1.Fields("Current Stock").Value
                    StrSQL &= "," & Table1.Fields("Stock Price").Value

                    ' Same two passes as the column loop: the ten Total values, then the ten
                    ' Current values, each read by building the field name from the prefix.
                    For i = 1 To 2

                        ' * Set result record field

                        Dim TotFld As String

                        If i = 1 Then
                            TotFld = "Total "
                        Else
                            TotFld = "Current "
                        End If

                        StrSQL = StrSQL & "," & Table1.Fields(TotFld & "Services").Value
                        StrSQL = StrSQL & "," & Table1.Fields(TotFld & "Positives").Value
                        StrSQL = StrSQL & "," & Table1.Fields(TotFld & "Negatives").Value
                        StrSQL = StrSQL & "," & Table1.Fields(TotFld & "Wastes").Value
                        StrSQL = StrSQL & "," & Table1.Fields(TotFld & "Males").Value
                        StrSQL = StrSQL & "," & Table1.Fields(TotFld & "Females").Value
                        StrSQL = StrSQL & "," & Table1.Fields(TotFld & "Male Twins").Value
                        StrSQL = StrSQL & "," & Table1.Fields(TotFld & "Female Twins").Value
                        StrSQL = StrSQL & "," & Table1.Fields(TotFld & "Other Twins").Value
                        StrSQL = StrSQL & "," & Table1.Fields(TotFld & "Stillborns").Value
                    Next

                    ' For Bull Records the statement is closed here, because the block below is
                    ' skipped for this table.
                    StrSQL &= "," & Table1.Fields("Omit from Occurrences").Value & ")"

            End Select

            ' For every other table the closing bracket is added after Claimed instead, so each
            ' statement gets exactly one closing bracket.
            If TableX <> "Bull Records" Then

                StrSQL &= "," & Table1.Fields("Times Served").Value
                StrSQL &= ",#" & Format_Date(CDate(Table1.Fields("First Oestrus").Value)) & "#"
                StrSQL &= ",#" & Format_Date(CDate(Table1.Fields("Last Oestrus").Value)) & "#"
                StrSQL &= ",#" & Format_Date(CDate(Table1.Fields("First Served").Value)) & "#"
                StrSQL &= ",#" & Format_Date(CDate(Table1.Fields("Last Served").Value)) & "#"
                StrSQL &= "," & Table1.Fields("Bull Used").Value
                StrSQL &= ",'" & Check_String(Table1.Fields("Inseminator Used").Value) & "'"
                StrSQL &= "," & Table1.Fields("Claimed").Value & ")"

            End If

            ' * Execute SQL string into database MDB.2

            cn.Execute(StrSQL)

            ' Reached only after cn.Execute returns, so the bar counts rows actually inserted. If
            ' Execute raises an error, neither this call nor the Close below runs.
            Update_ProgressBar()

            ' * Move on to next record

            Table1.MoveNext()

        Loop

        ' * Close relevant table in database MDB.2

        Table1.Close()

    End Sub

    ''' <summary>
    ''' Copies the Replacements table row by row with a fixed six-column list, using the same
    ''' Table1, quoting and progress pattern as Update_Records. The ORDER BY on Animal Number, Date
    ''' and Sequence sets the order in which rows are inserted into the target.
    ''' </summary>
    Private Sub Update_Replacements()

        ' Holds the SELECT first and is then reused inside the loop for each INSERT.
        Dim StrSQL As String

        ' * SQL string to retrieve records from Replacements table

        StrSQL = "SELECT * FROM [Replacements] ORDER BY [Animal Number],[Date],[Sequence]"

        '   And open relevant table for updating

        Table1.Open(StrSQL, cn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

        Show_ProgressBar("Replacements")

        ' An empty source table skips the loop, and Table1 is closed without any insert or
        ' progress step.
        Do While Not Table1.EOF

            ' * Copy data to Replacement table in database MDB.2

            StrSQL = "INSERT INTO [Replacements] ([Animal Number],[Date],[Sequence]"

            StrSQL &= ",[Replaced By],[Last Claimed],[Comment])"

            StrSQL &= " VALUES ("

            ' The first value has no leading comma because it directly follows the opening bracket
            ' of VALUES, and it is unquoted like the other numbers.
            StrSQL &= Table1.Fields("Animal Number").Value

            StrSQL &= ",#" & Format_Date(CDate(Table1.Fields("Date").Value)) & "#"
            StrSQL &= "," & Table1.Fields("Sequence").Value
            StrSQL &= ",'" & Check_String(Table1.Fields("Replaced By").Value) & "'"
            StrSQL &= ",#" & Format_Date(CDate(Table1.Fields("Last Claimed").Value)) & "#"
            ' The closing quote and bracket end the statement, with Comment as the last of the six
            ' columns.
            StrSQL &= ",'" & Check_String(Table1.Fields("Comment").Value) & "')"

            cn.Execute(StrSQL)

            Update_ProgressBar()

            Table1.MoveNext()

        Loop

        ' * Close relevant table in database MDB.2

        Table1.Close()

    End Sub
End Class
