' Copies each row of an animal table, or of the Replacements table, read through cn2 into the
' same-named table through cn, one INSERT statement per row. Each row's text values pass through
' Check_String inside single quotes, and dates pass through Format_Date inside # marks. Both
' routines share the Table1 recordset: they open it, step through it row by row, and close it at
' the end, so one copy must finish before another starts. Show_ProgressBar is called before each
' loop and Update_ProgressBar once per row.
Imports ADODB
Imports System.Windows.Forms.Application

Partial Public Class frmConversion13
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only "Cow Records", "Calf Records" and "Bull Records" get extra columns; any other table
    ''' name gets the shared columns plus the breeding columns that non-bull tables receive.
    ''' </summary>
    Private Sub Update_Records(ByVal TableX As String)

        Dim strSQL As String
        Dim Counter As Short
        Dim FieldX As String

        Dim Has_Herd_Book_No As Boolean
        Dim Has_Year_Letter_Sequence As Boolean

        ' The column checks run once per table, not per row, and decide how the Herd Book No and
        ' Horn values are filled for every row of this table.
        Has_Herd_Book_No = IsColumn_Present(TableX, "Herd Book No", TEMP_FILE)
        Has_Year_Letter_Sequence = IsColumn_Present(TableX, "Year Letter Sequence", TEMP_FILE)

        ' Rows are read through cn2 and written through cn, so the source recordset is a separate
        ' static snapshot that the inserts do not change while the loop runs.
        Table1.Open("Select * FROM [" & TableX & "]", cn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

        ' now show progress bar

        Show_ProgressBar(TableX)

        Do Until Table1.EOF

            ' The column list built here must match the VALUES list built from the "Ear Number"
            ' value onward, in the same order and the same branches. A column added to one half
            ' without the other, in the same position, misaligns every value after it.
            strSQL = "INSERT INTO [" & TableX & "] ([Ear Number],[Live Flag],[Date of Birth]"

            strSQL = strSQL & ",[Genetic Sire],[Genetic Sire Tag],[Genetic Dam],[Genetic Dam Tag]"

            strSQL = strSQL & ",[Surrogate Dam],[Surrogate Dam Tag], [Breed], [Colour],[Animal Number]"

            strSQL = strSQL & ",[Official Tag],[Electronic Tag], [Name], [Comment],[Current Location]"
            strSQL = strSQL & ",[Date Moved],[Current Group],[Date Grouped],[Last Claimed],[Last Health]"

            strSQL = strSQL & ",[Last PD],[Last ReTagged],[Last Weighed],[Date Bought],[Bought From]"
            strSQL = strSQL & ",[Purchase Price],[Purchase Invoice Number],[Passport Type],[Method Used]"

            strSQL = strSQL & ",[Premium Status],[CCD Number],[Date Registered],[First Premium Date]"
            strSQL = strSQL & ",[First Premium Value],[Second Premium Date],[Second Premium Value]"
            strSQL = strSQL & ",[Herd Book No], [Horn],[Date Sold],[Sale Type],[Cull Code]"

            strSQL = strSQL & ",[Sold To],[Dead Weight],[Sale Price],[Sales Invoice Number]"
            strSQL = strSQL & ", [Grade],[Replaced By],[Date Replaced],[Slaughter Premium Claimed]"
            strSQL = strSQL & ",[Slaughter Premium Date],[Slaughter Premium Value], [Status]"

            strSQL = strSQL & ",[Sub Status],[Dried Off]"

            ' Table-specific columns come after the shared ones, and the matching Select Case
            ' further down appends their values in the same order.
            Select Case TableX

                Case "Cow Records"

                    strSQL = strSQL & ",[Lactation Number],[Lactation Week],[First Calved],[Last Calved]"
                    strSQL = strSQL & ",[Condition Score],[Current Recording],[Previous Recording]"

                    strSQL = strSQL & ",[Current Concentrates],[Previous Concentrates],[Milk Input]"

                    strSQL = strSQL & ",[Peak Yield],[Total Yield],[305 Day Yield], [Butterfat], [Protein]"
                    strSQL = strSQL & ", [Lactose],[Cell Count],[Current MOPF],[Previous MOPF],[4 Weeks MOPF]"

                    strSQL = strSQL & ",[Current Kg / Litre],[Previous Kg / Litre],[Weeks < Par]"

                Case "Calf Records"

                    strSQL = strSQL & ", [Sex],[Date Castrated]"

                Case "Bull Records"

                    strSQL = strSQL & ",[Bull Type], [Gestation],[Current Stock],[Stock Price]"

                    ' Counter 1 gives the ten "Total " columns and counter 2 the ten "Current "
                    ' columns, for twenty in all. The value loop for bulls repeats this order
                    ' exactly.
                    For Counter = 1 To 2

                        If Counter = 1 Then
                            FieldX = "Total "
                        Else
                            FieldX = "Current "
                        End If

                        strSQL = strSQL & ",[" & FieldX & "Services],[" & FieldX & "Positives],[" & FieldX & "Negatives]"
                        strSQL = strSQL & ",[" & FieldX & "Wastes],[" & FieldX & "Males],[" & FieldX & "Females]"
                        strSQL = strSQL & ",[" & FieldX & "Male Twins],[" & FieldX & "Female Twins]"
                        strSQL = strSQL & ",[" & FieldX & "Other Twins],[" & FieldX & "Stillborns]"

                    Next Counter

                    ' For bulls this is the last column. The closing bracket is added with its
                    ' value, because the breeding block below is skipped for bulls.
                    strSQL = strSQL & ",[Omit from Occurrences]"

            End Select

            ' ignore Bull records

            If TableX <> "Bull Records" Then

                ' Every table except bulls gets the breeding columns. The closing bracket for
                ' these tables is written together with the Claimed value.
                strSQL = strSQL & ",[Times Served],[First Oestrus],[Last Oestrus],[First Served],[Last Served]"
                strSQL = strSQL & ",[Bull Used],[Inseminator Used],[Calving Due], [Claimed]"

            End If

            ' The VALUES list starts here and follows the column list above field for field.
            strSQL = strSQL & ") VALUES ('" & Check_String(Table1.Fields("Ear Number").Value) & "'"

            strSQL = strSQL & ",'" & Check_String(Table1.Fields("Live Flag").Value) & "'"
            strSQL = strSQL & ",#" & Format_Date(Table1.Fields("Date of Birth").Value) & "#"

            strSQL = strSQL & ",'" & Check_String(Table1.Fields("Genetic Sire").Value) & "'"
            strSQL = strSQL & ",'" & Check_String(Table1.Fields("Genetic Sire Tag").Value) & "'"
            strSQL = strSQL & ",'" & Check_String(Table1.Fields("Genetic Dam").Value) & "'"
            strSQL = strSQL & ",'" & Check_String(Table1.Fields("Genetic Dam Tag").Value) & "'"
            strSQL = strSQL & ",'" & Check_String(Table1.Fields("Surrogate Dam").Value) & "'"
            strSQL = strSQL & ",'" & Check_String(Table1.Fields("Surrogate Dam Tag").Value) & "'"

            strSQL = strSQL & ",'" & Check_String(Table1.Fields("Breed").Value) & "'"
            strSQL = strSQL & ",'" & Check_String(Table1.Fields("Colour").Value) & "'"

            ' Numeric fields such as Animal Number go in unquoted, exactly as their values convert
            ' to text.
            strSQL = strSQL & "," & Table1.Fields("Animal Number").Value

            strSQL = strSQL & ",'" & Check_String(Table1.Fields("Official Tag").Value) & "'"

            strSQL = strSQL & ",'" & Check_String(Table1.Fields("Electronic Tag").Value) & "'"
            strSQL = strSQL & ",'" & Check_String(Table1.Fields("Name").Value) & "'"
            strSQL = strSQL & ",'" & Check_String(Table1.Fields("Comment").Value) & "'"
            strSQL = strSQL & ",'" & Check_String(Table1.Fields("Current Location").Value) & "'"

            strSQL = strSQL & ",#" & Format_Date(Table1.Fields("Date Moved").Value) & "#"
            strSQL = strSQL & ",'" & Check_String(Table1.Fields("Current Group").Value) & "'"

            ' A null Date Grouped is replaced with a fixed default date by writing it into the
            ' source row's field. That same value is then formatted below.
            If IsDBNull(Table1.Fields("Date Grouped").Value) Then Table1.Fields("Date Grouped").Value = "01/01/1980"
            strSQL = strSQL & ",#" & Format_Date(Table1.Fields("Date Grouped").Value) & "#"

            strSQL = strSQL & ",#" & Format_Date(Table1.Fields("Last Claimed").Value) & "#"
            strSQL = strSQL & ",#" & Format_Date(Table1.Fields("Last Health").Value) & "#"

            strSQL = strSQL & ",#" & Format_Date(Table1.Fields("Last PD").Value) & "#"
            strSQL = strSQL & ",#" & Format_Date(Table1.Fields("Last ReTagged").Value) & "#"
            strSQL = strSQL & ",#" & Format_Date(Table1.Fields("Last Weighed").Value) & "#"

            strSQL = strSQL & ",#" & Format_Date(Table1.Fields("Date Bought").Value) & "#"
            strSQL = strSQL & ",'" & Check_String(Table1.Fields("Bought From").Value) & "'"

            strSQL = strSQL & "," & Table1.Fields("Purchase Price").Value
            strSQL = strSQL & ",'" & Check_String(Table1.Fields("Purchase Invoice Number").Value) & "'"

            strSQL = strSQL & "," & Table1.Fields("Passport Type").Value
            strSQL = strSQL & "," & Table1.Fields("Method Used").Value
            strSQL = strSQL & "," & Table1.Fields("Premium Status").Value

            strSQL = strSQL & ",'" & Check_String(Table1.Fields("CCD Number").Value) & "'"

            strSQL = strSQL & ",#" & Format_Date(Table1.Fields("Date Registered").Value) & "#"

            strSQL = strSQL & ",#" & Format_Date(Table1.Fields("First Premium Date").Value) & "#"

            strSQL = strSQL & "," & Table1.Fields("First Premium Value").Value

            strSQL = strSQL & ",#" & Format_Date(Table1.Fields("Second Premium Date").Value) & "#"

            strSQL = strSQL & "," & Table1.Fields("Second Premium Value").Value

            ' When the source table has a Herd Book No column, its value is used. Otherwise a Year
            ' Letter Sequence column, if present, fills the Herd Book No value, and in both cases
            ' Horn is copied.
            If Has_Herd_Book_No Or Has_Year_Letter_Sequence Then

                ' fields present - use contents

                If Has_Herd_Book_No Then

                    strSQL = strSQL & ",'" & Check_String(Table1.Fields("Herd Book No").Value) & "'"

                Else

                    ' LSet pads or cuts the value to exactly 20 characters, so "AB12" becomes
                    ' "AB12" followed by 16 spaces.
                    strSQL = strSQL & ",'" & Check_String(LSet(Table1.Fields("Year Letter Sequence").Value, 20)) & "'"

                End If

                strSQL = strSQL & "," & Table1.Fields("Horn").Value

            Else

                ' When neither column exists, Herd Book No gets 20 spaces and Horn gets 0. The
                ' width matches the padded form used above.
                strSQL = strSQL & ",'" & Space(20) & "',0"

            End If

            ' The values from Date Sold to Dried Off are common to all three tables and must keep
            ' the column order used above.
            strSQL = strSQL & ",#" & Format_Date(Table1.Fields("Date Sold").Value) & "#"
            strSQL = strSQL & ",'" & Check_String(Table1.Fields("Sale Type").Value) & "'"
            strSQL = strSQL & ",'" & Check_String(Table1.Fields("Cull Code").Value) & "'"

            strSQL = strSQL & ",'" & Check_String(Table1.Fields("Sold To").Value) & "'"
            strSQL = strSQL & "," & Table1.Fields("Dead Weight").Value
            strSQL = strSQL & "," & Table1.Fields("Sale Price").Value
            strSQL = strSQL & ",'" & Check_String(Table1.Fields("Sales Invoice Number").Value) & "'"
            strSQL = strSQL & ",'" & Check_String(Table1.Fields("Grade").Value) & "'"

            strSQL = strSQL & ",'" & Check_String(Table1.Fields("Replaced By").Value) & "'"
            strSQL = strSQL & ",#" & Format_Date(Table1.Fields("Date Replaced").Value) & "#"

            strSQL = strSQL & "," & Table1.Fields("Slaughter Premium Claimed").Value

            strSQL = strSQL & ",#" & Format_Date(Table1.Fields("Slaughter Premium Date").Value) & "#"
            strSQL = strSQL & "," & Table1.Fields("Slaughter Premium Value").Value
            strSQL = strSQL & "," & Table1.Fields("Status").Value

            strSQL = strSQL & "," & Table1.Fields("Sub Status").Value
            strSQL = strSQL & ",#" & Format_Date(Table1.Fields("Dried Off").Value) & "#"

            ' This appends values for the same table-specific columns, in the same order, that the
            ' first Select Case added.
            Select Case TableX

                Case "Cow Records"

                    strSQL = strSQL & "," & Table1.Fields("Lactation Number").Value
                    strSQL = strSQL & "," & Table1.Fields("Lactation Week").Value

                    strSQL = strSQL & ",#" & Format_Date(Table1.Fields("First Calved").Value) & "#"
                    strSQL = strSQL & ",#" & Format_Date(Table1.Fields("Last Calved").Value) & "#"

                    strSQL = strSQL & "," & Table1.Fields("Condition Score").Value

                    strSQL = strSQL & "," & Table1.Fields("Current Recording").Value
                    strSQL = strSQL & "," & Table1.Fields("Previous Recording").Value

                    strSQL = strSQL & "," & Table1.Fields("Current Concentrates").Value
                    strSQL = strSQL & "," & Table1.Fields("Previous Concentrates").Value
                    strSQL = strSQL & "," & Table1.Fields("Milk Input").Value

                    strSQL = strSQL & "," & Table1.Fields("Peak Yield").Value
                    strSQL = strSQL & "," & Table1.Fields("Total Yield").Value
                    strSQL = strSQL & "," & Table1.Fields("305 Day Yield").Value
                    strSQL = strSQL & "," & Table1.Fields("Butterfat").Value
                    strSQL = strSQL & "," & Table1.Fields("Protein").Value

                    strSQL = strSQL & "," & Table1.Fields("Lactose").Value
                    strSQL = strSQL & "," & Table1.Fields("Cell Count").Value

                    strSQL = strSQL & "," & Table1.Fields("Current MOPF").Value
                    strSQL = strSQL & "," & Table1.Fields("Previous MOPF").Value
                    strSQL = strSQL & "," & Table1.Fields("4 Weeks MOPF").Value

                    strSQL = strSQL & "," & Table1.Fields("Current Kg / Litre").Value
                    strSQL = strSQL & "," & Table1.Fields("Previous Kg / Litre").Value

                    strSQL = strSQL & "," & Table1.Fields("Weeks < Par").Value

                Case "Calf Records"

                    strSQL = strSQL & "," & Table1.Fields("Sex").Value
                    strSQL = strSQL & ",#" & Format_Date(Table1.Fields("Date Castrated").Value) & "#"

                Case "Bull Records"

                    ' Bull Type and Gestation are appended together on one line, which keeps the
                    ' order of the column list.
                    strSQL = strSQL & "," & Table1.Fields("Bull Type").Value & "," & Table1.Fields("Gestation").Value
                    strSQL = strSQL & "," & Table1.Fields("Current Stock").Value
                    strSQL = strSQL & "," & Table1.Fields("Stock Price").Value

                    ' This repeats the Total then Current pattern of the column loop so that the
                    ' twenty counters line up with their columns.
                    For Counter = 1 To 2

                        If Counter = 1 Then
                            FieldX = "Total "
                        Else
                            FieldX = "Current "
                        End If

                        strSQL = strSQL & "," & Table1.Fields(FieldX & "Services").Value
                        strSQL = strSQL & "," & Table1.Fields(FieldX & "Positives").Value
                        strSQL = strSQL & "," & Table1.Fields(FieldX & "Negatives").Value
                        strSQL = strSQL & "," & Table1.Fields(FieldX & "Wastes").Value
                        strSQL = strSQL & "," & Table1.Fields(FieldX & "Males").Value
                        strSQL = strSQL & "," & Table1.Fields(FieldX & "Females").Value
                        strSQL = strSQL & "," & Table1.Fields(FieldX & "Male Twins").Value
                        strSQL = strSQL & "," & Table1.Fields(FieldX & "Female Twins").Value
                        strSQL = strSQL & "," & Table1.Fields(FieldX & "Other Twins").Value
                        strSQL = strSQL & "," & Table1.Fields(FieldX & "Stillborns").Value

                    Next Counter

                    ' The statement closes here for bulls, since the non-bull block below is
                    ' skipped.
                    strSQL = strSQL & "," & Table1.Fields("Omit from Occurrences").Value & ")"

            End Select

            ' This matches the earlier test on table name. The Times Served value leads off the
            ' breeding values.
            If TableX <> "Bull Records" Then

                strSQL = strSQL & "," & Table1.Fields("Times Served").Value
                strSQL = strSQL & ",#" & Format_Date(Table1.Fields("First Oestrus").Value) & "#"
                strSQL = strSQL & ",#" & Format_Date(Table1.Fields("Last Oestrus").Value) & "#"

                strSQL = strSQL & ",#" & Format_Date(Table1.Fields("First Served").Value) & "#"
                strSQL = strSQL & ",#" & Format_Date(Table1.Fields("Last Served").Value) & "#"
                strSQL = strSQL & "," & Table1.Fields("Bull Used").Value
                strSQL = strSQL & ",'" & Check_String(Table1.Fields("Inseminator Used").Value) & "'"

                ' Calving Due is not copied; it is worked out again. If Times Served is above 0,
                ' it is Last Served plus 283 days, so a cow served on day 0 is due on day 283.
                ' Otherwise it gets the same fixed default date used for Date Grouped.
                If Table1.Fields("Times Served").Value > 0 Then

                    strSQL = strSQL & ",#" & Format_Date(DateAdd(DateInterval.Day, 283, _
                                                                 CDate(Table1.Fields("Last Served").Value))) & "#"

                Else

                    strSQL = strSQL & ",#01/01/1980#"

                End If

                ' Claimed is the last value for non-bull tables and closes the statement.
                strSQL = strSQL & "," & Table1.Fields("Claimed").Value & ")"

            End If

            ' Each row is inserted as soon as its statement is built, so the rows before a failing
            ' statement are already written.
            cn.Execute(strSQL)

            Update_ProgressBar()
            ' Advancing after the insert and progress update moves the loop toward EOF. Without
            ' this step the same row would be inserted again and again.
            Table1.MoveNext()

        Loop

        ' Closing Table1 lets the next table or Update_Replacements open the shared recordset
        ' again.
        Table1.Close()

    End Sub

    ''' <summary>
    ''' Copies Replacements rows with the same read, insert and progress pattern as Update_Records,
    ''' but with a fixed six-column statement.
    ''' </summary>
    Private Sub Update_Replacements()

        Dim strSQL As String

        ' Sorting by Animal Number, Date and Sequence makes the rows insert in that order.
        strSQL = "SELECT * FROM [Replacements] ORDER BY [Animal Number],[Date],[Sequence]"

        Table1.Open(strSQL, cn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

        ' can't check original number as deleted animals are missed

        Show_ProgressBar("Replacements")

        Do Until Table1.EOF

            strSQL = "INSERT INTO [Replacements] ([Animal Number],[Date],[Sequence]"

            strSQL = strSQL & ",[Replaced By],[Last Claimed],[Comment])"

            ' Animal Number and Sequence go in unquoted as numbers, and Date and Last Claimed go
            ' in as # date literals.
            strSQL = strSQL & " VALUES (" & Table1.Fields("Animal Number").Value

            strSQL = strSQL & ",#" & Format_Date(Table1.Fields("Date").Value) & "#"

            strSQL = strSQL & "," & Table1.Fields("Sequence").Value

            strSQL = strSQL & ",'" & Check_String(Table1.Fields("Replaced By").Value) & "'"

            strSQL = strSQL & ",#" & Format_Date(Table1.Fields("Last Claimed").Value) & "#"

            ' The Comment value closes both the value list and the statement.
            strSQL = strSQL & ",'" & Check_String(Table1.Fields("Comment").Value) & "')"

            cn.Execute(strSQL)

            Update_ProgressBar()
            Table1.MoveNext()

        Loop

        ' Table1 is closed so that it can be opened again afterwards.
        Table1.Close()

    End Sub

End Class
