''' <summary>
''' Builds a temporary Jet database of animals present on a valuation date, with each animal's
''' category, age band, value and location, and hands it to View_Report as the source of the census
''' and valuation report. Do_CensusAndValuation runs the steps in a fixed order: close any leftover
''' connection, create the file and its table, load the age-band limits, then merge records. The
''' module-level DB_FILE, Limits and Temp connection carry state between these steps. Merge depends
''' on DB_FILE from Create and on Limits from Load_AgeBands, so none of the steps can run alone.
''' </summary>
Module rptCensusAndValuation
	''' <summary>
	''' Path of the temporary database. Create_CensusAndValuation sets it, and Merge and View_Report
	''' both read it.
	''' </summary>
	Dim DB_FILE As String
	''' <summary>
	''' Indexed directly by Age Bands code (0 to 4). Load_AgeBands fills only codes below 4, and
	''' Merge reads entries 1 to 3 as month limits.
	''' </summary>
	Dim Limits(4) As Short
    ''' <summary>
    ''' Shared connection to the temporary file. It is opened and closed separately in Create and in
    ''' Merge, so it is normally closed between steps.
    ''' </summary>
    Dim Temp As New ADODB.Connection

    Public Sub Clear_CensusAndValuation()
		' Merge closes Temp only on success, so a failed run leaves it open. Closing it here stops
		' the next Temp.Open from failing on an already-open connection.
		If Temp.State = ADODB.ObjectStateEnum.adStateOpen Then Temp.Close()
	End Sub

	Public Sub Create_CensusAndValuation()
        Dim SQL As String
        Dim Cat As New ADOX.Catalog

        ' A new temporary file is made on each run, so rows from earlier reports never carry over.
        DB_FILE = Get_TempFile("CENSUS")
		Cat.Create("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DB_FILE & ";Jet OLEDB:Engine Type=5")
		' The catalog's own connection must be released before Temp opens the same file.
		CType(Cat.ActiveConnection, ADODB.Connection).Close()
		Temp.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DB_FILE)

		' The Sex column later receives the computed category code and the Type column the age
		' band, not the raw animal fields.
		SQL = "CREATE TABLE [Report Table] ([Ear Number] TEXT (10)"
		SQL = SQL & ",[Date of Birth] DATETIME, [Sex] INTEGER"
		SQL = SQL & ",[Breed] TEXT (6), [Official Tag] TEXT (20)"
		SQL = SQL & ",[Type] INTEGER, [Date Bought] DATETIME"
		SQL = SQL & ",[Purchase Price] SINGLE, [Date Sold] DATETIME"
		SQL = SQL & ",[Value] SINGLE, [Location] TEXT (6)"
		SQL = SQL & ",[Group] TEXT (6))"
		Temp.Execute(SQL)
		Temp.Close()

	End Sub

    Public Sub Do_CensusAndValuation(ByVal Heading1 As String, ByVal Heading2 As String, ByVal Fmla As String, ByVal Destination As Short, ByVal Copies As Short, ByVal PrinterName As String, ByVal showAn As Boolean, ByVal valnDate As Date, ByVal byGroup As Boolean)
        Dim reportRef As String
        reportRef = ""
        ' With showAn set, the "a" variant of the report layout is selected instead of plain
        ' MANREP1.
        If showAn Then reportRef = "a"
        Try
            ' Callers can check ErrorFlag, because failures are shown in a message box rather than
            ' rethrown.
            ErrorFlag = False

            Cursor.Current = Cursors.WaitCursor
            ' The order matters: Create sets DB_FILE, Load_AgeBands fills Limits, and Merge needs
            ' both before View_Report reads the finished file.
            Clear_CensusAndValuation()
            Create_CensusAndValuation()
            Load_AgeBands()
            Merge_CensusAndValuation(valnDate, byGroup)
            View_Report("Census And Valuation", "MANREP1" & reportRef, Heading1, Heading2, Fmla, Destination, Copies, 0, DB_FILE, "", "", 100, False, PrinterName)
            Cursor.Current = Cursors.Default
            frmMessage.Dispose()

        Catch ex As Exception
            ErrorFlag = True
            Cursor.Current = Cursors.Default
            MessageBox.Show(Err.Description, "Census And Valuation", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            frmMessage.Dispose()
        End Try

    End Sub

    Private Sub Load_AgeBands()
        Dim SQL As String
        Dim AgeBandSet As New ADODB.Recordset

        ' Only codes below 4 are read, which keeps every Code inside the Limits array bounds.
        SQL = "SELECT * FROM [Age Bands] WHERE [Code] < 4 ORDER BY [Code] ASC"
        AgeBandSet.Open(SQL, cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)
        Do While AgeBandSet.EOF = False
            Limits(AgeBandSet.Fields("Code").Value) = AgeBandSet.Fields("Limit").Value
            AgeBandSet.MoveNext()
        Loop

        AgeBandSet.Close()

    End Sub

    Public Sub Merge_CensusAndValuation(ByVal DateValued As Date, ByVal byGroup As Boolean)
        Dim i, j As Integer
        Dim SQL As String
        Dim II As Boolean
        Dim CowSet As New ADODB.Recordset
        Dim CalfSet As New ADODB.Recordset
        Dim GrpSet As New ADODB.Recordset
        Dim ServSet As New ADODB.Recordset
        Dim MiscSet As New ADODB.Recordset

        Dim Tables(2) As String
        Dim Typ As Short
        Dim Age As Integer
        Dim AgeBand As Short
        Dim Valn As Single
        Dim GrpType As String
        Dim Loc As String
        Tables(0) = "Cow Records"
        Tables(1) = "Calf Records"
        Tables(2) = "Bull Records"
        If byGroup Then
            GrpType = "Groups"
        Else
            GrpType = "Movements"
        End If

        Try
        ' Only the first Misc Values row is ever read, because the recordset is never moved. It
        ' supplies the herd-wide values and rates used for every animal.
        MiscSet.Open("SELECT * FROM [Misc Values]", cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)
        Temp.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DB_FILE)

        For i = 0 To 2
            If Include(i) Then
                j = 0
                ' Each table is processed only if Include allows it. Tables(i) and the Select Case
                ' on i must stay in the same order: 0 cows, 1 calves, 2 bulls.
                SQL = "SELECT * FROM [" & Tables(i) & "] ORDER BY [Ear Number] ASC"
                ' A static cursor is used because ADO reports RecordCount as -1 on a forward-only
                ' cursor, and Show_Status needs the real count.
                CowSet.Open(SQL, cn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                Show_Status(Tables(i), "Management Reports", CowSet.RecordCount, False)
                Do While CowSet.EOF = False
                    II = True
                    Select Case i
                        Case 0 'Cows
                            ' A cow counts as category 4 only if it had calved by the valuation
                            ' date and has a positive lactation number. Otherwise it is category
                            ' 2.
                            If DateValued >= CDate(CowSet.Fields("First Calved").Value) And CowSet.Fields("Lactation Number").Value > 0 Then
                                Typ = 4
                            Else
                                Typ = 2
                            End If
                        Case 1 'Calves
                            ' A calf with Sex 1 that was not yet castrated on the valuation date
                            ' is category 3. Any other calf takes its Sex value, and 0 is changed
                            ' to 1 further down.
                            If CowSet.Fields("Sex").Value = 1 And DateValued < CDate(CowSet.Fields("Date Castrated").Value) Then
                                Typ = 3
                            Else
                                Typ = CowSet.Fields("Sex").Value
                            End If
                        Case 2
                            ' Bulls with Bull Type 0 are left out. Type 1 is category 5, and every
                            ' other type is category 3.
                            II = (CowSet.Fields("Bull Type").Value <> 0)
                            If CowSet.Fields("Bull Type").Value = 1 Then
                                Typ = 5
                            Else
                                Typ = 3
                            End If
                    End Select

                    II = II And CDate(CowSet.Fields("Date Bought").Value) <= DateValued 'test for Entry Date <= Date being valued
                    If CowSet.Fields("Live Flag").Value = "D" Then
                        II = II And CDate(CowSet.Fields("Date Sold").Value) > DateValued 'test for Dispersal Date > Date being valued
                    End If
                    If II Then
                        ' Category 0 is merged into 1, so it gets the case 1 valuation.
                        If Typ = 0 Then Typ = 1

                        Age = CInt(DateDiff(DateInterval.Day, CDate(CowSet.Fields("Date of Birth").Value), DateValued))
                        ' Each limit is turned into a day count from this animal's own birth date
                        ' plus Limits(k) months, so month lengths are handled correctly. For
                        ' example, if Limits(1) is 6, an animal 100 days old falls in band 1,
                        ' because six months is about 181 to 184 days.
                        If Age < CInt(DateDiff(DateInterval.Day, CDate(CowSet.Fields("Date of Birth").Value), DateAdd(DateInterval.Month, Limits(1), CDate(CowSet.Fields("Date of Birth").Value)))) Then
                            AgeBand = 1
                        ElseIf Age < CInt(DateDiff(DateInterval.Day, CDate(CowSet.Fields("Date of Birth").Value), DateAdd(DateInterval.Month, Limits(2), CDate(CowSet.Fields("Date of Birth").Value)))) Then
                            AgeBand = 2
                        ElseIf Age < CInt(DateDiff(DateInterval.Day, CDate(CowSet.Fields("Date of Birth").Value), DateAdd(DateInterval.Month, Limits(3), CDate(CowSet.Fields("Date of Birth").Value)))) Then
                            AgeBand = 3
                        Else
                            AgeBand = 4
                        End If

                        Select Case Typ
                            Case 1
                                ' The liveweight formula gives a base value plus Age in days times
                                ' the daily gain times the price rate. When the rate is zero, the
                                ' animal's own purchase price is used instead.
                                If MiscSet.Fields("Pence Kg LWG").Value <> 0 Then
                                    Valn = MiscSet.Fields("Male Calf Value").Value + (Age * MiscSet.Fields("Male DLWG").Value * MiscSet.Fields("Pence Kg LWG").Value)
                                Else
                                    Valn = CowSet.Fields("Purchase Price").Value
                                End If
                            Case 2
                                ' Latest service on or before the valuation date. If one exists,
                                ' band 4 becomes 7 and bands 1 to 3 become 6. If none exists, band
                                ' 4 becomes 5 on the next check and bands 1 to 3 stay as they are.
                                SQL = "SELECT * FROM [Services] WHERE [Animal Number] = " & CowSet.Fields("Animal Number").Value
                                SQL = SQL & " AND [Date] <= #" & Format_Date(DateValued) & "#"
                                SQL = SQL & " ORDER BY [Date] DESC"
                                ServSet.Open(SQL, cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)
                                If (Not ServSet.EOF) Then
                                    If AgeBand = 4 Then AgeBand = 7 Else AgeBand = 6
                                End If
                                ServSet.Close()
                                If AgeBand = 4 Then AgeBand = 5

                                If MiscSet.Fields("Pence Kg LWG").Value <> 0 Then
                                    Valn = MiscSet.Fields("Female Calf Value").Value + (Age * MiscSet.Fields("Female DLWG").Value * MiscSet.Fields("Pence Kg LWG").Value)
                                Else
                                    Valn = CowSet.Fields("Purchase Price").Value
                                End If
                            Case 3
                                If MiscSet.Fields("Pence Kg LWG").Value <> 0 Then
                                    Valn = MiscSet.Fields("Bull Calf Value").Value + (Age * MiscSet.Fields("Bull DLWG").Value * MiscSet.Fields("Pence Kg LWG").Value)
                                Else
                                    Valn = CowSet.Fields("Purchase Price").Value
                                End If
                            Case 4
                                ' Band 9 is the default for cows. It changes to 8 only when the
                                ' latest calving's Dried Off date has not passed yet or equals the
                                ' fixed date in the condition.
                                AgeBand = 9
                                SQL = "SELECT * FROM [Calvings] WHERE [Animal Number] = " & CowSet.Fields("Animal Number").Value
                                SQL = SQL & " AND [Date] <= #" & Format_Date(DateValued) & "#"
                                SQL = SQL & " ORDER BY [Date] DESC"
                                CalfSet.Open(SQL, cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)
                                If (Not CalfSet.EOF) Then
                                    If DateValued <= CDate(CalfSet.Fields("Dried Off").Value) Or CDate(CalfSet.Fields("Dried Off").Value) = CDate("01/01/1980") Then
                                        AgeBand = 8
                                    End If
                                End If
                                CalfSet.Close()

                                ' Here the test is on Cow Value itself, unlike the liveweight
                                ' cases, which test the price rate.
                                If MiscSet.Fields("Cow Value").Value <> 0 Then
                                    Valn = MiscSet.Fields("Cow Value").Value
                                Else
                                    Valn = CowSet.Fields("Purchase Price").Value
                                End If
                            Case 5
                                If MiscSet.Fields("Bull Value").Value <> 0 Then
                                    Valn = MiscSet.Fields("Bull Value").Value
                                Else
                                    Valn = CowSet.Fields("Purchase Price").Value
                                End If
                        End Select

                        ' byGroup decides whether location comes from Groups or Movements. The
                        ' newest record on or before the valuation date wins, and Sequence breaks
                        ' ties between records on the same date.
                        SQL = "SELECT * FROM [" & GrpType & "] WHERE [Animal Number] = " & CowSet.Fields("Animal Number").Value
                        SQL = SQL & " AND [Date] <= #" & Format_Date(DateValued) & "#"
                        SQL = SQL & " ORDER BY [Date] DESC,[Sequence] DESC"
                        GrpSet.Open(SQL, cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)
                        If (Not GrpSet.EOF) Then
                            Loc = GrpSet.Fields("Moved To").Value
                        Else
                            ' Six spaces match the TEXT (6) width of Location and Group when no
                            ' record exists.
                            Loc = Space(6)
                        End If
                        GrpSet.Close()

                        SQL = "INSERT INTO [Report Table] ([Ear Number],[Date of Birth]"
                        SQL = SQL & ",[Sex],[Breed],[Official Tag],[Type],[Date Bought]"
                        SQL = SQL & ",[Purchase Price],[Date Sold],[Value],[Location],[Group])"
                        ' Appending an empty string turns a Null field into an empty string, and
                        ' doubling apostrophes keeps the Jet string literal valid.
                        SQL = SQL & " VALUES ('" & Replace(CowSet.Fields("Ear Number").Value & "", "'", "''") & "'"
                        SQL = SQL & ",#" & Format_Date(CowSet.Fields("Date of Birth").Value) & "#"
                        SQL = SQL & "," & Typ & ",'" & Replace(CowSet.Fields("Breed").Value & "", "'", "''") & "'"
                        SQL = SQL & ",'" & Replace(CowSet.Fields("Official Tag").Value & "", "'", "''") & "'"
                        SQL = SQL & "," & AgeBand & ",#" & Format_Date(CowSet.Fields("Date Bought").Value) & "#"
                        SQL = SQL & "," & CowSet.Fields("Purchase Price").Value
                        SQL = SQL & ",#" & Format_Date(CowSet.Fields("Date Sold").Value) & "#"
                        ' The same location value is written to both the Location and Group
                        ' columns.
                        SQL = SQL & "," & Valn & ",'" & Replace(Loc, "'", "''") & "','" & Replace(Loc, "'", "''") & "')"
                        Temp.Execute(SQL)
                    End If

                    ' The progress counter advances for every record read, including animals that
                    ' were skipped.
                    Update_status(j)
                    j += 1
                    CowSet.MoveNext()
                Loop
                CowSet.Close()
            End If
        Next i
        ' Temp is closed only here, on success. On error it stays open until
        ' Clear_CensusAndValuation runs again.
        Temp.Close()
        Finally
            ' State is checked before each Close because an error can leave any of the recordsets
            ' open or never opened.
            If MiscSet.State = ADODB.ObjectStateEnum.adStateOpen Then MiscSet.Close()
            If CowSet.State = ADODB.ObjectStateEnum.adStateOpen Then CowSet.Close()
            If CalfSet.State = ADODB.ObjectStateEnum.adStateOpen Then CalfSet.Close()
            If ServSet.State = ADODB.ObjectStateEnum.adStateOpen Then ServSet.Close()
            If GrpSet.State = ADODB.ObjectStateEnum.adStateOpen Then GrpSet.Close()
        End Try

    End Sub

End Module
