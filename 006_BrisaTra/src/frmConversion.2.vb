' Copies every row of one animal table from the source connection cn2 into the same-named table on
' cn, rebuilding each row as a single INSERT statement. The column list is fixed per table, but
' each value is either read from the source row or filled with a default, depending on
' Version_Number and MilkFlag. This lets older source layouts, with different or missing columns,
' load into the current layout. Show_ProgressBar is called once before the loop and
' Update_ProgressBar once after each inserted row. Table1 is shared form state: it is opened at
' the start of the routine and closed when the loop ends.
Imports ADODB
Imports Microsoft.SqlServer.Management.Smo
Imports Microsoft.SqlServer.Management.Common
Imports System.Net.Mail
Imports System.Security.Cryptography
Imports MailKit
Imports System.ServiceProcess
Imports System.Security.Cryptography.X509Certificates

Partial Public Class frmConversion
    Inherits System.Windows.Forms.Form

#Region "Modules used for Updating Herd Records and Cow Details"


    ''' <summary>
    ''' Converts all rows of TableX ("Cow Records", "Calf Records" or "Bull Records" get extra
    ''' columns; any other name gets only the shared columns and the breeding columns). Column order
    ''' in the INSERT list and value order in VALUES are built by two parallel sequences of
    ''' branches, so any column added to one must be added at the same position in the other.
    ''' </summary>
    Private Sub Update_Records(ByVal TableX As String)
      ' Table1 must be closed when this is called, because it is opened here and closed only after
      ' the loop. Optimistic locking lets the null-filling assignments further down edit fields of
      ' the current source row.
      Table1.Open("Select * FROM [" & TableX & "]", cn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
      ' The progress bar is sized for TableX before any row is read, and Update_ProgressBar
      ' advances it once per inserted row.
      Show_ProgressBar(TableX)

        'Loop Thru Records
        While Not Table1.EOF
            'Build SQL String to Add record to new table
            Dim SQL1 As String = "INSERT INTO [" & TableX & "] ([Ear Number],[Live Flag],[Date of Birth]"
            SQL1 &= ",[Genetic Sire],[Genetic Sire Tag],[Genetic Dam],[Genetic Dam Tag]"
            SQL1 &= ",[Surrogate Dam],[Surrogate Dam Tag], [Breed], [Colour],[Animal Number]"
            SQL1 &= ",[Official Tag],[Electronic Tag], [Name], [Comment],[Current Location]"
            SQL1 &= ",[Date Moved],[Current Group],[Date Grouped],[Last Claimed],[Last Health]"
            SQL1 &= ",[Last PD],[Last ReTagged],[Last Weighed],[Date Bought],[Bought From]"
            SQL1 &= ",[Purchase Price],[Purchase Invoice Number],[Passport Type],[Method Used]"
            SQL1 &= ",[Premium Status],[CCD Number],[Date Registered],[First Premium Date]"
            SQL1 &= ",[First Premium Value],[Second Premium Date],[Second Premium Value]"
            SQL1 &= ",[Herd Book No],[Horn],[Date Sold],[Sale Type],[Cull Code]"
            SQL1 &= ",[Sold To],[Dead Weight],[Sale Price],[Sales Invoice Number]"
            SQL1 &= ",[Grade],[Replaced By],[Date Replaced],[Slaughter Premium Claimed]"
            SQL1 &= ",[Slaughter Premium Date],[Slaughter Premium Value], [Status]"
            SQL1 &= ",[Sub Status],[Dried Off]"

            ' CountPrefix is reused in both bull loops so the column names and the source field
            ' names are built from the same two prefixes.
            Dim CountPrefix As String

            Select Case TableX
                Case "Cow Records"
                    SQL1 &= ",[Lactation Number],[Lactation Week],[First Calved],[Last Calved]"
                    SQL1 &= ",[Condition Score],[Current Recording],[Previous Recording]"
                    SQL1 &= ",[Current Concentrates],[Previous Concentrates],[Milk Input]"
                    SQL1 &= ",[Peak Yield],[Total Yield],[305 Day Yield], [Butterfat], [Protein]"
                    SQL1 &= ", [Lactose],[Cell Count],[Current MOPF],[Previous MOPF],[4 Weeks MOPF]"
                    SQL1 &= ",[Current Kg / Litre],[Previous Kg / Litre],[Weeks < Par]"
                Case "Calf Records"
                    SQL1 &= ", [Sex],[Date Castrated]"
                Case "Bull Records"
                    SQL1 &= ",[Bull Type], [Gestation],[Current Stock],[Stock Price]"
                    ' Two passes produce the ten bull counters twice, first with "Total " and then
                    ' with "Current ", for example [Total Services] ... [Total Stillborns], then
                    ' [Current Services] ... [Current Stillborns], which is 20 columns.
                    For I As Short = 1 To 2
                        If I = 1 Then
                            CountPrefix = "Total "
                        Else
                            CountPrefix = "Current "
                        End If
                        SQL1 &= ",[" & CountPrefix & "Services],[" & CountPrefix & "Positives],[" & CountPrefix & "Negatives]"
                        SQL1 &= ",[" & CountPrefix & "Wastes],[" & CountPrefix & "Males],[" & CountPrefix & "Females]"
                        SQL1 &= ",[" & CountPrefix & "Male Twins],[" & CountPrefix & "Female Twins]"
                        SQL1 &= ",[" & CountPrefix & "Other Twins],[" & CountPrefix & "Stillborns]"
                    Next
                    SQL1 &= ",[Omit from Occurrences]"
            End Select

            ' Bulls get no breeding columns. Every other table, including calves, gets Times
            ' Served through Claimed, and the bull branch closes its own parenthesis instead.
            If TableX <> "Bull Records" Then
                SQL1 &= ",[Times Served],[First Oestrus],[Last Oestrus],[First Served],[Last Served]"
                SQL1 &= ",[Bull Used],[Inseminator Used],[Calving Due], [Claimed]"
            End If

            ' Text values are wrapped in single quotes, and most free-text fields pass through
            ' Check_String first. Dates are wrapped in # marks, the date literal form of
            ' Jet/Access SQL.
            SQL1 &= ") VALUES ('" & Check_String(Table1.Fields("Ear Number").Value) & "'"
            SQL1 &= ",'" & Table1.Fields("Live Flag").Value & "'"
            SQL1 &= ",#" & Format_Date(Table1.Fields("Date of Birth").Value) & "#"

            ' Layouts with Version_Number 9 or below store the sire under "Sire" and "Sire Tag".
            ' Their values go into the Genetic Sire columns.
            If Version_Number > 9 Then
                SQL1 &= ",'" & Check_String(Table1.Fields("Genetic Sire").Value) & "'"
                SQL1 &= ",'" & Check_String(Table1.Fields("Genetic Sire Tag").Value) & "'"
            Else
                SQL1 &= ",'" & Check_String(Table1.Fields("Sire").Value) & "'"
                SQL1 &= ",'" & Check_String(Table1.Fields("Sire Tag").Value) & "'"
            End If

            SQL1 &= ",'" & Check_String(Table1.Fields("Genetic Dam").Value) & "'"
            SQL1 &= ",'" & Check_String(Table1.Fields("Genetic Dam Tag").Value) & "'"
            SQL1 &= ",'" & Check_String(Table1.Fields("Surrogate Dam").Value) & "'"
            SQL1 &= ",'" & Check_String(Table1.Fields("Surrogate Dam Tag").Value) & "'"
            ' LSet pads or truncates the code to exactly six characters, so a code such as "HF" is
            ' written as "HF" followed by four spaces.
            SQL1 &= ",'" & LSet(Table1.Fields("Breed").Value, 6) & "'"
            SQL1 &= ",'" & LSet(Table1.Fields("Colour").Value, 6) & "'"

            If Version_Number > 9 Then
                SQL1 &= "," & Table1.Fields("Animal Number").Value
                SQL1 &= ",'" & Table1.Fields("Official Tag").Value & "'"
            Else
                ' Older layouts have no animal number, so one is taken from Get_NextItemNumber on
                ' the destination connection for each row. The official tag is read from the older
                ' "Metal Tag" field.
                SQL1 &= "," & Get_NextItemNumber(cn, "Animal", True)
                SQL1 &= ",'" & Table1.Fields("Metal Tag").Value & "'"
            End If

            SQL1 &= ",'" & Check_String(Table1.Fields("Electronic Tag").Value) & "'"
            SQL1 &= ",'" & Check_String(Table1.Fields("Name").Value) & "'"
            SQL1 &= ",'" & Check_String(Table1.Fields("Comment").Value) & "'"
            SQL1 &= ",'" & LSet(Table1.Fields("Current Location").Value, 6) & "'"
            SQL1 &= ",#" & Format_Date(Table1.Fields("Date Moved").Value) & "#"

            ' When neither condition holds, the source has no group data. A six-space group code
            ' and the 01/01/1980 default date are written instead.
            If MilkFlag Or Version_Number > 9 Then
                SQL1 &= ",'" & LSet(Table1.Fields("Current Group").Value, 6) & "'"
                ' A null group date is replaced in the source row itself before formatting.
                ' Because the recordset is updatable, ADO saves this edit when MoveNext leaves the
                ' row.
                If IsDBNull(Table1.Fields("Date Grouped").Value) Then Table1.Fields("Date Grouped").Value = "01/01/1980"
                SQL1 &= ",#" & Format_Date(Table1.Fields("Date Grouped").Value) & "#"
            Else
                SQL1 &= ",'" & Space(6) & "',#01/01/1980#"
            End If
            SQL1 &= ",#" & Format_Date(Table1.Fields("Last Claimed").Value) & "#"
            SQL1 &= ",#" & Format_Date(Table1.Fields("Last Health").Value) & "#"
            ' Only layouts above version 11 carry a Last PD field. Otherwise the date comes from
            ' Get_LastPDDate.
            If Version_Number > 11 Then
                SQL1 &= ",#" & Format_Date(Table1.Fields("Last PD").Value) & "#"
            Else
                SQL1 &= ",#" & Format_Date(Get_LastPDDate) & "#"
            End If
            SQL1 &= ",#" & Format_Date(Table1.Fields("Last ReTagged").Value) & "#"
            SQL1 &= ",#" & Format_Date(Table1.Fields("Last Weighed").Value) & "#"
            SQL1 &= ",#" & Format_Date(Table1.Fields("Date Bought").Value) & "#"
            SQL1 &= ",'" & LSet(Table1.Fields("Bought From").Value, 6) & "'"
            SQL1 &= "," & Table1.Fields("Purchase Price").Value

            ' The invoice number exists in milk sources or layouts above version 8. Otherwise a
            ' ten-space placeholder fills the column.
            If MilkFlag Or Version_Number > 8 Then
                SQL1 &= ",'" & Check_String(Table1.Fields("Purchase Invoice Number").Value) & "'"
            Else
                SQL1 &= ",'" & Space(10) & "'"
            End If
            SQL1 &= "," & Table1.Fields("Passport Type").Value
            SQL1 &= "," & Table1.Fields("Method Used").Value

            ' Older layouts keep the premium status in "CCD Status", and it goes into the Premium
            ' Status column unchanged.
            If Version_Number > 9 Then
                SQL1 &= "," & Table1.Fields("Premium Status").Value
            Else
                SQL1 &= "," & Table1.Fields("CCD Status").Value
            End If

            SQL1 &= ",'" & Check_String(Table1.Fields("CCD Number").Value) & "'"
            SQL1 &= ",#" & Format_Date(Table1.Fields("Date Registered").Value) & "#"

            ' Older layouts name the two premium date/value pairs "Prem 1" and "Prem 2". They map
            ' in order to First and Second Premium.
            If Version_Number > 9 Then
                SQL1 &= ",#" & Format_Date(Table1.Fields("First Premium Date").Value) & "#"
                SQL1 &= "," & Table1.Fields("First Premium Value").Value
                SQL1 &= ",#" & Format_Date(Table1.Fields("Second Premium Date").Value) & "#"
                SQL1 &= "," & Table1.Fields("Second Premium Value").Value
            Else
                SQL1 &= ",#" & Format_Date(Table1.Fields("Prem 1 Date").Value) & "#"
                SQL1 &= "," & Table1.Fields("Prem 1 Value").Value
                SQL1 &= ",#" & Format_Date(Table1.Fields("Prem 2 Date").Value) & "#"
                SQL1 &= "," & Table1.Fields("Prem 2 Value").Value
            End If

            ' Herd book number and horn exist only above version 12. Otherwise twenty spaces and a
            ' horn value of 0 are written.
            If Version_Number > 12 Then
                SQL1 &= ",'" & Table1.Fields("Herd Book No").Value & "'"
                SQL1 &= "," & Table1.Fields("Horn").Value
            Else
                SQL1 &= ",'" & Space(20) & "',0"
            End If

            ' In older layouts, "Date Culled" and "Cull Flag" supply Date Sold and Sale Type.
            If Version_Number > 9 Then
                SQL1 &= ",#" & Format_Date(Table1.Fields("Date Sold").Value) & "#"
                SQL1 &= ",'" & Table1.Fields("Sale Type").Value & "'"
            Else
                SQL1 &= ",#" & Format_Date(Table1.Fields("Date Culled").Value) & "#"
                SQL1 &= ",'" & Table1.Fields("Cull Flag").Value & "'"
            End If

            SQL1 &= ",'" & LSet(Table1.Fields("Cull Code").Value, 6) & "'"
            SQL1 &= ",'" & LSet(Table1.Fields("Sold To").Value, 6) & "'"
            SQL1 &= "," & Table1.Fields("Dead Weight").Value
            SQL1 &= "," & Table1.Fields("Sale Price").Value

            If MilkFlag Or Version_Number > 8 Then
                SQL1 &= ",'" & Check_String(Table1.Fields("Sales Invoice Number").Value) & "'"
            Else
                SQL1 &= ",'" & Space(10) & "'"
            End If
            SQL1 &= ",'" & Check_String(Table1.Fields("Grade").Value) & "'"

            ' Replacement details exist in milk sources or layouts above version 7. Otherwise
            ' twenty spaces and the 01/01/1980 default fill both columns.
            If MilkFlag Or Version_Number > 7 Then
                SQL1 &= ",'" & Check_String(Table1.Fields("Replaced By").Value) & "'"
                SQL1 &= ",#" & Format_Date(Table1.Fields("Date Replaced").Value) & "#"
            Else
                SQL1 &= ",'" & Space(20) & "',#01/01/1980#"
            End If

            ' Above version 9 the slaughter premium, status, sub status and dried-off date are
            ' copied directly. Older layouts take the slaughter premium from the "Prem 3" fields,
            ' and the last three columns then depend on MilkFlag.
            If Version_Number > 9 Then
                SQL1 &= "," & Table1.Fields("Slaughter Premium Claimed").Value
                SQL1 &= ",#" & Format_Date(Table1.Fields("Slaughter Premium Date").Value) & "#"
                SQL1 &= "," & Table1.Fields("Slaughter Premium Value").Value
                SQL1 &= "," & Table1.Fields("Status").Value
                SQL1 &= "," & Table1.Fields("Sub Status").Value
                SQL1 &= ",#" & Format_Date(Table1.Fields("Dried Off").Value) & "#"
            Else
                SQL1 &= "," & Table1.Fields("Prem 3 Claimed").Value
                SQL1 &= ",#" & Format_Date(Table1.Fields("Prem 3 Date").Value) & "#"
                SQL1 &= "," & Table1.Fields("Prem 3 Value").Value

                ' For older milk sources, Status is copied unchanged and Sub Status is written as
                ' 0. Only cow rows have a Dried Off field to copy, so calves and other tables get
                ' 01/01/1980.
                If MilkFlag Then
                    SQL1 &= "," & Table1.Fields("Status").Value & ",0"
                    If TableX = "Cow Records" Then
                        SQL1 &= ",#" & Format_Date(Table1.Fields("Dried Off").Value) & "#"
                    Else
                        SQL1 &= ",#01/01/1980#"
                    End If
                Else
                    ' For older non-milk sources, status codes are renumbered: 2 becomes 3, 3
                    ' becomes 7, 4 becomes 6, 5 becomes 4 and 6 becomes 10. Any other value passes
                    ' through, so a source status of 1 is written as 1.
                    Select Case Table1.Fields("Status").Value
                        Case 2
                            SQL1 &= ",3"
                        Case 3
                            SQL1 &= ",7"
                        Case 4
                            SQL1 &= ",6"
                        Case 5
                            SQL1 &= ",4"
                        Case 6
                            SQL1 &= ",10"
                        Case Else
                            SQL1 &= "," & Table1.Fields("Status").Value
                    End Select
                    SQL1 &= "," & Table1.Fields("Sub Status").Value
                    ' In this branch the Dried Off column receives the source's "Date Weaned"
                    ' value.
                    SQL1 &= ",#" & Format_Date(Table1.Fields("Date Weaned").Value) & "#"
                End If
            End If

            ' The table-specific values must follow the same order as the table-specific columns
            ' added to the column list earlier.
            Select Case TableX
                Case "Cow Records"
                    ' Older non-milk cow layouts have a "Calving Number" instead of a lactation
                    ' number, and Lactation Week is written as 0.
                    If MilkFlag Or Version_Number > 9 Then
                        SQL1 &= "," & Table1.Fields("Lactation Number").Value
                        SQL1 &= "," & Table1.Fields("Lactation Week").Value
                    Else
                        SQL1 &= "," & Table1.Fields("Calving Number").Value & ",0"
                    End If
                    SQL1 &= ",#" & Format_Date(Table1.Fields("First Calved").Value) & "#"
                    SQL1 &= ",#" & Format_Date(Table1.Fields("Last Calved").Value) & "#"
                    SQL1 &= "," & Table1.Fields("Condition Score").Value
                    If MilkFlag Or Version_Number > 9 Then
                        SQL1 &= "," & Table1.Fields("Current Recording").Value
                        SQL1 &= "," & Table1.Fields("Previous Recording").Value
                        SQL1 &= "," & Table1.Fields("Current Concentrates").Value
                        SQL1 &= "," & Table1.Fields("Previous Concentrates").Value
                        SQL1 &= "," & Table1.Fields("Milk Input").Value
                        SQL1 &= "," & Table1.Fields("Peak Yield").Value
                        SQL1 &= "," & Table1.Fields("Total Yield").Value
                        SQL1 &= "," & Table1.Fields("305 Day Yield").Value
                        SQL1 &= "," & Table1.Fields("Butterfat").Value
                        SQL1 &= "," & Table1.Fields("Protein").Value
                        SQL1 &= "," & Table1.Fields("Lactose").Value
                        SQL1 &= "," & Table1.Fields("Cell Count").Value
                        SQL1 &= "," & Table1.Fields("Current MOPF").Value
                        SQL1 &= "," & Table1.Fields("Previous MOPF").Value
                        SQL1 &= "," & Table1.Fields("4 Weeks MOPF").Value
                        SQL1 &= "," & Table1.Fields("Current Kg / Litre").Value
                        SQL1 &= "," & Table1.Fields("Previous Kg / Litre").Value
                        SQL1 &= "," & Table1.Fields("Weeks < Par").Value
                    Else
                        ' Eighteen zeros fill the eighteen columns from Current Recording through
                        ' Weeks < Par when the source has no milk recording fields.
                        For I As Short = 1 To 18
                            SQL1 &= ",0"
                        Next
                    End If
                Case "Calf Records"
                    SQL1 &= "," & Table1.Fields("Sex").Value
                    SQL1 &= ",#" & Format_Date(Table1.Fields("Date Castrated").Value) & "#"
                ' Bull values follow the bull column list, with Bull Type and Gestation first,
                ' then stock, then the 20 counters, then Omit from Occurrences.
                Case "Bull Records"
                    SQL1 &= "," & Table1.Fields("Bull Type").Value
                    SQL1 &= "," & Table1.Fields("Gestation").Value
                    If MilkFlag Or Version_Number > 9 Then
                        SQL1 &= "," & Table1.Fields("Current Stock").Value
                        SQL1 &= "," & Table1.Fields("Stock Price").Value
                        For I As Short = 1 To 2
                            If I = 1 Then
                                CountPrefix = "Total "
                            Else
                                CountPrefix = "Current "
                            End If
                            SQL1 &= "," & Table1.Fields(CountPrefix & "Services").Value
                            SQL1 &= "," & Table1.Fields(CountPrefix & "Positives").Value
                            SQL1 &= "," & Table1.Fields(CountPrefix & "Negatives").Value
                            SQL1 &= "," & Table1.Fields(CountPrefix & "Wastes").Value
                            SQL1 &= "," & Table1.Fields(CountPrefix & "Males").Value
                            SQL1 &= "," & Table1.Fields(CountPrefix & "Females").Value
                            SQL1 &= "," & Table1.Fields(CountPrefix & "Male Twins").Value
                            SQL1 &= "," & Table1.Fields(CountPrefix & "Female Twins").Value
                            SQL1 &= "," & Table1.Fields(CountPrefix & "Other Twins").Value
                            SQL1 &= "," & Table1.Fields(CountPrefix & "Stillborns").Value
                        Next
                    Else
                        ' Older non-milk bull layouts give 0 for Current Stock and Stock Price.
                        ' Each pass then fills its ten counters as Services, three zeros, Males,
                        ' Females, two zeros, Twins (into Other Twins) and Stillborns. The same
                        ' source counts therefore go into both the Total and the Current set.
                        SQL1 &= ",0,0"
                        For I As Short = 1 To 2
                            SQL1 &= "," & Table1.Fields("Services").Value & ",0,0,0"
                            SQL1 &= "," & Table1.Fields("Males").Value & "," & Table1.Fields("Females").Value
                            ' A null stillborn count is set to 0 in the source row, because
                            ' concatenating a null would leave an empty value in the statement.
                            If IsDBNull(Table1.Fields("Stillborns").Value) Then Table1.Fields("Stillborns").Value = 0
                            SQL1 &= ",0,0," & Table1.Fields("Twins").Value & "," & Table1.Fields("Stillborns").Value
                        Next
                    End If
                    ' The bull statement ends here, since bulls skip the breeding block below.
                    SQL1 &= "," & Table1.Fields("Omit from Occurrences").Value & ")"
            End Select

            ' For every table except bulls, the breeding values are appended and the statement is
            ' closed by the final Claimed value.
            If TableX <> "Bull Records" Then
                SQL1 &= "," & Table1.Fields("Times Served").Value
                If MilkFlag Or Version_Number > 9 Then
                    SQL1 &= ",#" & Format_Date(Table1.Fields("First Oestrus").Value) & "#"
                    SQL1 &= ",#" & Format_Date(Table1.Fields("Last Oestrus").Value) & "#"
                Else
                    SQL1 &= ",#01/01/1980#,#01/01/1980#"
                End If
                SQL1 &= ",#" & Format_Date(Table1.Fields("First Served").Value) & "#"
                SQL1 &= ",#" & Format_Date(Table1.Fields("Last Served").Value) & "#"

                If Version_Number > 9 Then
                    SQL1 &= "," & Table1.Fields("Bull Used").Value
                    SQL1 &= ",'" & LSet(Table1.Fields("Inseminator Used").Value, 6) & "'"
                Else
                    ' Older layouts hold the bull in a form that Get_AnimalNumber converts from
                    ' the "Bull Used" field. The inseminator code is copied only for milk sources
                    ' and is six spaces otherwise.
                    SQL1 &= "," & Get_AnimalNumber("Bull Used")
                    If MilkFlag Then
                        SQL1 &= ",'" & LSet(Table1.Fields("Inseminator Used").Value, 6) & "'"
                    Else
                        SQL1 &= ",'" & Space(6) & "'"
                    End If
                End If

                If Version_Number > 11 Then
                    SQL1 &= ",#" & Format_Date(Table1.Fields("Calving Due").Value) & "#"
                Else
                    ' Before version 12 there is no stored calving due date, so it is estimated
                    ' only for served animals. Animals with no services get the 01/01/1980
                    ' default.
                    If Table1.Fields("Times Served").Value > 0 Then
                        ' The due date is 283 days after Last Served. For example, a last service
                        ' on 1 January in a non-leap year gives a due date of 11 October.
                        SQL1 &= ",#" & Format_Date(DateAdd(Microsoft.VisualBasic.DateInterval.Day, 283, Table1.Fields("Last Served").Value)) & "#"
                    Else
                        SQL1 &= ",#01/01/1980#"
                    End If
                End If

                ' This closing parenthesis ends the statement for cow, calf and any other non-bull
                ' table, and the statement is then run on cn before the cursor moves to the next
                ' source row.
                SQL1 &= "," & Table1.Fields("Claimed").Value & ")"

            End If
            'Execute SQL
            cn.Execute(SQL1)
            'Update Progress Bar
            Update_ProgressBar()
            'Move to Next Record
            Table1.MoveNext()
        End While
        'Close Table
        Table1.Close()
    End Sub
#End Region

End Class
