' Builds the Continuous Herd Register report in a scratch Jet database and passes that file to
' View_Report. Create_ContinuousHerdRegister makes the database and its Report Table.
' Merge_ContinuousHerdRegister writes one row for each qualifying stock event from the Cow, Calf
' and Bull Records tables. Print_ContinuousHerdRegister then fills each row's six movement
' columns. Do_ContinuousHerdRegister runs these stages in that order, and they share DB_FILE, the
' Temp connection and the Animals recordset. Set_Column reads whichever source record Animals is
' positioned on, so its answers depend on Print having opened that animal first.
Imports ADODB
Imports ADOX

Module rptContinuousHerdRegister
    ''' <summary>
    ''' Path of the scratch database; Create sets it, and Merge, Print and View_Report all read it
    ''' afterwards.
    ''' </summary>
    Dim DB_FILE As String

    ''' <summary>
    ''' Shared cursor over source animal records: Merge walks whole tables with it, Print opens one
    ''' animal at a time, and Set_Column reads fields from its current row.
    ''' </summary>
    Dim Animals As New ADODB.Recordset
    ''' <summary>
    ''' Connection to the scratch database; each stage opens it and closes it again before
    ''' returning.
    ''' </summary>
    Dim Temp As New ADODB.Connection
    ''' <summary>
    ''' The index matches the [Type] value stored on each report row (0 cow, 1 calf, 2 bull), which
    ''' is how Print finds the source table again.
    ''' </summary>
    Dim T() As String = {"Cow Records", "Calf Records", "Bull Records"}

    ''' <summary>
    ''' Closes anything left open, for example by a run that failed part way, because ADO raises an
    ''' error when Open is called on an object that is already open.
    ''' </summary>
    Public Sub Clear_ContinuousHerdRegister()

        If Animals.State = ObjectStateEnum.adStateOpen Then Animals.Close()
        If Temp.State = ObjectStateEnum.adStateOpen Then Temp.Close()

    End Sub
    Public Sub Create_ContinuousHerdRegister()

        Dim Catalog1 As New ADOX.Catalog
        Dim I As Short
        Dim Temp1 As String

        DB_FILE = Get_TempFile("CONTINUOUS")
        ' Engine Type 5 makes a Jet 4.0 format file; the catalog's own connection is closed next
        ' so Temp can open the same file.
        Catalog1.Create("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DB_FILE & ";Jet OLEDB:Engine Type=5")
        CType(Catalog1.ActiveConnection, ADODB.Connection).Close()

        Temp.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DB_FILE)

        Temp1 = "CREATE TABLE [Report Table] ([Ear Number] TEXT (10)"
        Temp1 = Temp1 & ",[Date of Birth] DATETIME,[Sex] INTEGER"
        Temp1 = Temp1 & ",[Breed] TEXT (6),[Animal Number] LONG"
        Temp1 = Temp1 & ",[Official Tag] TEXT (20),[Type] INTEGER"
        Temp1 = Temp1 & ",[Date] DATETIME,[Sequence] INTEGER"
        Temp1 = Temp1 & ",[Event Number] INTEGER,[Event] TEXT (20)"
        For I = 1 To 6
            ' Str pads positive numbers with a leading space, so the columns are named "Column 1"
            ' to "Column 6"; Merge and Print build the names the same way and must stay in step.
            Temp1 = Temp1 & ",[Column" & Str(I) & "] INTEGER"
        Next I
        ' [Multiplier] ends up holding +1 for events that bring an animal into stock and -1 for
        ' sales and culls.
        Temp1 = Temp1 & ",[Multiplier] INTEGER)"
        Temp.Execute(Temp1)

        Temp.Close()

    End Sub
    Public Sub Do_ContinuousHerdRegister(ByVal Heading1 As String, ByVal Heading2 As String, ByVal Destination As Short, ByVal Copies As Short, ByVal PrinterName As String)

        Try
            ' ErrorFlag is cleared here and set in the Catch block, so the caller can tell whether
            ' the report ran.
            ErrorFlag = False
            Cursor.Current = Cursors.WaitCursor

            ' The scratch file is rebuilt on every run, and Print depends on the rows Merge has
            ' just written.
            Clear_ContinuousHerdRegister()
            Create_ContinuousHerdRegister()
            Merge_ContinuousHerdRegister()
            Print_ContinuousHerdRegister()

            View_Report("Continuous Herd Register", "STAREP7", Heading1, Heading2, "", Destination, Copies, 0, DB_FILE, "", "", 100, False, PrinterName)

            Cursor.Current = Cursors.Default

            frmMessage.Dispose()

        Catch ex As Exception
            ErrorFlag = True
            Cursor.Current = Cursors.Default
            MessageBox.Show(Err.Description, "Continuous Herd Register", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            frmMessage.Dispose()
        End Try

    End Sub
    Public Sub Merge_ContinuousHerdRegister()

        ' Indexed by the Status value that is stored in [Event Number]: 0 Birth, 1 Purchase, 2
        ' Castration, 3 Service, 4 Calving, 5 Sale, 6 Cull.
        Dim TEvents() As String = {"Birth", "Purchase", "Castration", "Service", "Calving", "Sale", "Cull"}

        Dim SQL As String
        Dim B As Boolean
        Dim I As Short
        Dim J As Short
        Dim K As Short
        Dim Prefix As String
        Dim Date1 As Date
        Dim Status As Short
        Dim Sequence As Short
        Dim EventSequence As Short
        Dim Multiplier As Short
        Dim Count As Integer

        Temp.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DB_FILE)

        'Do the Merge here...
        For I = 0 To 2
            If Include(I) = True Then

                Count = 0

                'Cow Details
                SQL = "SELECT * FROM [" & T(I) & "] ORDER BY [Ear Number] ASC"
                ' Source rows are read through the application connection cn, while report rows
                ' are written through Temp.
                Animals.Open(SQL, cn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                Show_Status(T(I), "Statutory Reports", Animals.RecordCount, False)
                Do While Not Animals.EOF

                    'Determine the In/Out Stock Flag
                    B = True
                    ' Multiplier here is a category code that ends up in the [Sex] column: 2 for
                    ' cows, 3 for bulls, and a calf's own Sex with 3 mapped to 1. Bulls whose Bull
                    ' Type is 0 produce no rows at all.
                    Select Case I
                        Case 0
                            Multiplier = 2
                        Case 1
                            Multiplier = Animals.Fields("Sex").Value
                            If Multiplier = 3 Then Multiplier = 1 'Steer is instock
                        Case 2
                            Multiplier = 3
                            B = (Animals.Fields("Bull Type").Value <> 0)
                    End Select

                    If B = True Then
                        'Create the Season's rows
                        For J = 1 To 5
                            B = False
                            ' This Sequence is the +1/-1 stored in [Multiplier]; only the sale
                            ' case changes it to -1.
                            Sequence = 1

                            Select Case J
                                Case 1
                                    'Purchase
                                    B = True
                                    Date1 = Animals.Fields("Date Bought").Value
                                    ' A purchase dated on the birth date is recorded as Birth
                                    ' (status 0), otherwise as Purchase (status 1).
                                    If Animals.Fields("Date Bought").Value = (Animals.Fields("Date of Birth").Value) Then
                                        Status = 0
                                    Else
                                        Status = 1
                                    End If
                                Case 2
                                    'Castration
                                    If I = 1 Then
                                        ' Castration applies only to calves whose code is 1 (Sex 1
                                        ' or steers), and only when they were castrated after the
                                        ' purchase date.
                                        B = ((Animals.Fields("Date Castrated").Value > (Animals.Fields("Date Bought").Value)) And (Multiplier = 1))
                                        Date1 = Animals.Fields("Date Castrated").Value
                                        Status = 2
                                    End If
                                Case 3
                                    'Service
                                    If Multiplier = 2 Then
                                        B = (Animals.Fields("Times Served").Value > 0)
                                        If B = True Then
                                            Date1 = Animals.Fields("First Served").Value
                                            Status = 3
                                            If I = 0 Then
                                                If (Animals.Fields("Lactation Number").Value > 0) Then B = (CDate(Animals.Fields("First Served").Value) < CDate(Animals.Fields("First Calved").Value))
                                            End If
                                        End If
                                    End If
                                Case 4
                                    'Calving
                                    If I = 0 Then
                                        B = (Animals.Fields("Lactation Number").Value > 0)
                                        If B = True Then
                                            Date1 = Animals.Fields("First Calved").Value
                                            ' A first calving on the purchase date is dropped, so
                                            ' the purchase row stands alone.
                                            If (Date1 = CDate(Animals.Fields("Date Bought").Value)) Then B = False
                                            Status = 4
                                        End If
                                    End If
                                Case 5
                                    'Sale
                                    B = (Animals.Fields("Live Flag").Value = "D")
                                    If B = True Then
                                        Date1 = Animals.Fields("Date Sold").Value
                                        Sequence = -1
                                        ' Sale Type "S" gives Sale (5); any other type gives Cull
                                        ' (6).
                                        If Animals.Fields("Sale Type").Value = "S" Then
                                            Status = 5
                                        Else
                                            Status = 6
                                        End If
                                    End If
                            End Select

                            ' Any event dated before Date Bought is discarded, whichever case
                            ' produced it.
                            If B = True Then B = (Date1 >= CDate(Animals.Fields("Date Bought").Value))

                            If B = True Then
                                'Create a row for this Event
                                EventSequence = Set_ReportSequence(Animals.Fields("Official Tag").Value, Date1)
                                If EventSequence > 1 Then Prefix = " **" Else Prefix = ""

                                'Write the Row
                                SQL = "INSERT INTO [Report Table] ([Ear Number],[Date of Birth]"
                                SQL = SQL & ",[Sex],[Breed],[Animal Number],[Official Tag]"
                                SQL = SQL & ",[Type],[Date],[Sequence],[Event Number],[Event]"
                                For K = 1 To 6
                                    SQL = SQL & ",[Column" & Str(K) & "]"
                                Next K
                                SQL = SQL & ",[Multiplier])"
                                SQL = SQL & " VALUES ('" & SQL_Text(Animals.Fields("Ear Number").Value) & "'"
                                SQL = SQL & ",#" & Format_Date(Animals.Fields("Date of Birth").Value) & "#"
                                SQL = SQL & "," & Multiplier & ",'" & SQL_Text(Animals.Fields("Breed").Value) & "'"
                                SQL = SQL & "," & Animals.Fields("Animal Number").Value
                                SQL = SQL & ",'" & SQL_Text(Animals.Fields("Official Tag").Value) & "'," & I
                                SQL = SQL & ",#" & Format_Date(Date1) & "#"
                                SQL = SQL & "," & EventSequence & "," & Status
                                ' LSet pads or truncates the text to 20 characters, the width of
                                ' [Event].
                                SQL = SQL & ",'" & LSet(TEvents(Status) & Prefix, 20) & "'"
                                For K = 1 To 6
                                    SQL = SQL & ",0"
                                Next K
                                SQL = SQL & "," & Sequence & ")"
                                Temp.Execute(SQL)

                            End If

                        Next J
                    End If

                    'Next Record
                    Update_Status(Count)
                    Count += 1
                    Animals.MoveNext()
                Loop

                'Finished with the Cow Details
                Animals.Close()

            End If
        Next I

        'Finished
        Temp.Close()

    End Sub
    Public Sub Print_ContinuousHerdRegister()

        Dim ColumnB As Boolean
        Dim SQL As String
        Dim STF As Integer
        Dim I As Short
        Dim Multiplier As Short
        Dim Count As Integer
        Dim Column As Short
        Dim Column1 As Short
        Dim Events As New Recordset

        Count = 0

        Temp.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DB_FILE)

        ' This order keeps each animal's rows together and in date order, which the column logic
        ' needs because it compares each row with the one before it.
        SQL = "SELECT * FROM [Report Table] ORDER BY [Animal Number],[Date],[Sequence] ASC"
        Events.Open(SQL, Temp, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        Show_Status("Processing", "Statutory Reports", Events.RecordCount, False)
        Do While Not Events.EOF

            'ADD THE COLUMN DATA TO THIS RECORD
            SQL = "SELECT * FROM [" & T(Events.Fields("Type").Value) & "] WHERE [Animal Number] = " & Events.Fields("Animal Number").Value
            ' Reopens the source animal so that Set_Column reads that animal's own dates.
            Animals.Open(SQL, cn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockOptimistic)
            If Animals.EOF = False Then

                'read any of the events for this animal
                STF = Events.Fields("Animal Number").Value
                ColumnB = True
                ' Seeded with the first row's column, so the first event sees no column change and
                ' simply adds its Multiplier to that column.
                Column1 = Set_Column(Events.Fields("Type").Value, Events.Fields("Date").Value, Events.Fields("Event Number").Value)

                Do While ColumnB = True
                    If Events.Fields("Multiplier").Value <> 0 Then
                        'process the event to this animal
                        Column = Column1
                        Column1 = Set_Column(Events.Fields("Type").Value, Events.Fields("Date").Value, Events.Fields("Event Number").Value)

                        ' Worked example for a cow: purchase before first service gives column 4
                        ' as +1; service moves her to column 2, giving Column 2 = +1 and Column 4
                        ' = -1; calving gives Column 1 = +1 and Column 2 = -1; a later sale with
                        ' Multiplier -1 stays in column 1 and gives Column 1 = -1.
                        For I = 1 To 6
                            If I = Column1 Then
                                Multiplier = Events.Fields("Multiplier").Value
                            Else
                                Multiplier = 0
                            End If

                            If (I = Column) And (Column1 <> Column) Then
                                Multiplier = -Events.Fields("Multiplier").Value
                            End If

                            ' A service event that does not change the column writes zero in all
                            ' six columns.
                            If (Events.Fields("Event Number").Value = 3) And (Column1 = Column) Then
                                Multiplier = 0
                            End If

                            Events.Fields("Column" & Str(I)).Value = Multiplier
                        Next I

                        Events.Update()

                    End If

                    'Next Record
                    Update_Status(Count)
                    Count += 1
                    Events.MoveNext()

                    ColumnB = Not Events.EOF
                    ' The inner loop ends at end of file or when the animal number changes; the
                    ' outer loop then starts on the next animal's first row.
                    If ColumnB = True Then ColumnB = (Events.Fields("Animal Number").Value = STF)

                Loop

                'Finished with the Cow Details
                Animals.Close()

            End If
        Loop

        Events.Close()
        Temp.Close()

    End Sub
    ''' <summary>
    ''' Picks the register column (1 to 6) an animal belongs in on Date1, using the fields of the
    ''' current Animals record. A calf whose Sex is not 1, 2 or 3 matches no case and gets the
    ''' default 0, so none of the six columns matches it.
    ''' </summary>
    Public Function Set_Column(ByVal I As Short, ByVal Date1 As Date, ByVal Event_Number As Short) As Short
        Select Case I
            Case 0
                ' For cows, calving takes priority over service, and service over entry; a cow
                ' that has not calved falls through to the First Served test.
                If (Date1 >= CDate(Animals.Fields("First Calved").Value)) And (Animals.Fields("Lactation Number").Value > 0) Then
                    Set_Column = 1 'Calving
                Else
                    If (Date1 >= CDate(Animals.Fields("First Served").Value)) Then
                        Set_Column = 2 'Service
                    Else
                        Set_Column = 4 'Entry
                    End If
                End If
            Case 1
                Select Case Animals.Fields("Sex").Value
                    Case 1
                        ' Sex 1 calves sit in column 6 until the castration date and in column 5
                        ' from that date on.
                        If Date1 < CDate(Animals.Fields("Date Castrated").Value) Then
                            Set_Column = 6 'Calves
                        Else
                            Set_Column = 5 'Castration
                        End If
                    Case 2
                        Set_Column = 4 'Entry
                        If Animals.Fields("Times Served").Value > 0 Then
                            If Date1 >= CDate(Animals.Fields("First Served").Value) Then
                                ' A served Sex 2 calf goes to column 2 only when its Status is 2,
                                ' 3 or 4, and otherwise to column 3; before first service it stays
                                ' in column 4.
                                If (Animals.Fields("Status").Value > 1) And (Animals.Fields("Status").Value < 5) Then
                                    Set_Column = 2 'Service
                                Else
                                    Set_Column = 3 'Heifers
                                End If
                            End If
                        End If
                    Case 3
                        Set_Column = 6 'Calves
                End Select
            Case 2
                Set_Column = 6 'Calves
        End Select
    End Function
    ''' <summary>
    ''' Gives 1 when no row yet exists for this tag and date, otherwise one more than the highest
    ''' [Sequence] found. It uses Temp, so it works only while Merge has Temp open.
    ''' </summary>
    Public Function Set_ReportSequence(ByVal Official_Tag As String, ByVal Date1 As Date)

        Dim Sequence As Short
        Dim SQL As String
        Dim Events As New ADODB.Recordset

        SQL = "SELECT * FROM [Report Table] WHERE [Official Tag] = '" & SQL_Text(Official_Tag) & "'"
        SQL = SQL & " AND [Date] = #" & Format_Date(Date1) & "#"
        SQL = SQL & " ORDER BY [Sequence] DESC"
        Events.Open(SQL, Temp, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockOptimistic)
        If Events.EOF = False Then
            Sequence = Events.Fields("Sequence").Value + 1
        Else
            Sequence = 1
        End If
        Events.Close()

        Return Sequence

    End Function
    ''' <summary>
    ''' Concatenating "" turns the value into a string, and doubling each single quote lets it sit
    ''' inside a quoted SQL literal; for example, O'Hara becomes O''Hara.
    ''' </summary>
    Private Function SQL_Text(ByVal Value As Object) As String
        Return Replace(Value & "", "'", "''")
    End Function

End Module
