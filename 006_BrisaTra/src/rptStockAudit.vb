''' <summary>
''' Builds a stock audit report by creating a new Jet database file, filling its single Report Table
''' with rows for each stock event, and passing the file to View_Report. Do_StockAudit sets the
''' order: Clear_StockAudit closes anything left open, Create_StockAudit makes the file and table,
''' and Merge_StockAudit walks the cow, calf and bull tables through the shared cn connection and
''' writes rows through Temp. Each row has +1 or -1 in exactly one of nine count columns, plus a
''' type code from Set_Age and a location from Set_Location. Both helpers read the current record of
''' the module-level Animals recordset. Set_Age also leaves its result in the shared Category field,
''' which the inserts read, so both helpers must be called while Animals is positioned on the animal
''' being written.
''' </summary>
Module rptStockAudit
    ''' <summary>
    ''' Holds the current row of the source animal table. Merge_StockAudit moves through it, and
    ''' Set_Age and Set_Location read from it, so it must stay positioned on the animal being
    ''' processed.
    ''' </summary>
    Private Animals As New ADODB.Recordset
    ''' <summary>
    ''' Connection to the report database. Create_StockAudit and Merge_StockAudit each open it
    ''' separately and close it again before they finish.
    ''' </summary>
    Private Temp As New ADODB.Connection
    ''' <summary>
    ''' Path of the report database. Create_StockAudit sets it, and Merge_StockAudit and View_Report
    ''' both use it, so Create must run first.
    ''' </summary>
    Private DB_FILE As String
    ''' <summary>
    ''' Category code left by the most recent Set_Age call and written into the [Sex] column of each
    ''' insert. Cows give 2 or 4, bulls 3 or 5, and calves their Sex value, with 0 turned into 1.
    ''' </summary>
    Private Category As Short
    '---------------------------------------------------------------------------------------
    ' Procedure : Clear_StockAudit
    ' DateTime  : 20/05/2007 15:28
    ' Purpose   : CLEAR Temporary File
    '---------------------------------------------------------------------------------------
    Public Sub Clear_StockAudit()
        ' Closing both objects lets a new run open them again even if an earlier run stopped
        ' partway with Animals or Temp still open. ADO raises an error when you open an object
        ' that is already open.
        If Animals.State = ADODB.ObjectStateEnum.adStateOpen Then Animals.Close()
        If Temp.State = ADODB.ObjectStateEnum.adStateOpen Then Temp.Close()
    End Sub
    '---------------------------------------------------------------------------------------
    ' Procedure : Create_StockAudit
    ' DateTime  : 20/05/2007 15:30
    ' Purpose   : CREATE Temporary File
    '---------------------------------------------------------------------------------------
    Public Sub Create_StockAudit()
        Dim catADOX As New ADOX.Catalog
        Dim S As String
        Dim X As Short
        ' Each run asks for a new file path, and the database is created there rather than reused.
        DB_FILE = Get_TempFile("AUDIT")
        ' Engine Type=5 creates a database in Jet 4.0 format.
        catADOX.Create("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DB_FILE & ";Jet OLEDB:Engine Type=5")
        ' The catalog keeps its own connection to the new file. Closing it releases the file
        ' before Temp opens its own connection.
        CType(catADOX.ActiveConnection, ADODB.Connection).Close()
        Temp.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DB_FILE)
        S = "CREATE TABLE [Report Table] ([Ear Number] TEXT (10)"
        S = S & ",[Date of Birth] DATETIME, [Sex] INTEGER"
        S = S & ",[Breed] TEXT (6), [Official Tag] TEXT (20)"
        S = S & ",[Type] INTEGER, [Location] TEXT (6)"
        ' Str puts a leading space before a positive number, so the columns are named [Column 1]
        ' to [Column 9]. The inserts build the names the same way, so both places must keep using
        ' Str.
        For X = 1 To 9
            S = S & ",[Column" & Str(X) & "] INTEGER"
        Next
        S = S & ")"
        Temp.Execute(S)
        ' Temp is closed here and reopened by Merge_StockAudit.
        Temp.Close()
    End Sub
    '---------------------------------------------------------------------------------------
    ' Procedure : Do_StockAudit
    ' DateTime  : 20/05/2007 15:30
    ' Purpose   : Stock Audit Report
    '---------------------------------------------------------------------------------------
    Public Sub Do_StockAudit(ByVal Heading1 As String, ByVal Heading2 As String, ByVal Fmla As String,
                              ByVal Destination As Short, ByVal Copies As Short, ByVal PrinterName As String, ByVal showAn As Boolean,
                              ByVal StartDate As Date, ByVal EndDate As Date)
        Dim Flag As String
        Flag = ""
        ' A lowercase a is added to the report name, so MANREP5a is used instead of MANREP5 when
        ' showAn is set.
        If showAn Then Flag = "a"
        Try
            ' ErrorFlag is cleared on entry and set only in the Catch, so callers can read the
            ' outcome after the call.
            ErrorFlag = False
            Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            ' The order matters: Clear closes leftovers, Create sets DB_FILE and builds the table,
            ' Merge fills it, and only then is the file handed to the report.
            Clear_StockAudit()
            Create_StockAudit()

            'Create Data For Each Category
            Merge_StockAudit(StartDate, EndDate)

            ' DB_FILE is the data source for the report. The headings, formula, destination,
            ' copies and printer pass through unchanged.
            View_Report("Stock Audit", "MANREP5" & Flag,
                         Heading1, Heading2,
                         Fmla, Destination, Copies, 0, DB_FILE, "", "", 100, False, PrinterName)

            Cursor.Current = System.Windows.Forms.Cursors.Default
            frmMessage.Dispose()
        Catch ex As Exception
            ErrorFlag = True
            Cursor.Current = System.Windows.Forms.Cursors.Default
            ' The wait cursor is restored before the message box opens, so the user is not left
            ' with a busy cursor.
            MessageBox.Show(Err.Description, "Stock Audit", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            frmMessage.Dispose()
        End Try
    End Sub
    '---------------------------------------------------------------------------------------
    ' Procedure : Merge_StockAudit
    ' DateTime  : 20/05/2007 15:30
    ' Purpose   : Fill Temporary File
    '---------------------------------------------------------------------------------------
    Public Sub Merge_StockAudit(ByVal StartDate As Date, ByVal EndDate As Date)
        Dim I As Short
        Dim X, Y As Short
        Dim Z As Short
        Dim Flag As Boolean
        Dim Adjust As Short
        Dim qryString As String
        Dim Lact_Serv As Short
        Dim Movements As New ADODB.Recordset
        ' Only indexes 1 to 4 are used, one for each of the 6, 12, 18 and 24 month birthdays.
        Dim DateArray(4) As Date
        Dim TagLocation As String
        Dim Sequence As Short
        Dim Cnt As Integer
        Dim W As Short
        Dim DateOK As Date
        Dim DateMax As Date
        Dim TableArray(2) As String

        TableArray(0) = "Cow Records"
        TableArray(1) = "Calf Records"
        TableArray(2) = "Bull Records"

        ' Temp stays open for the whole fill. The source tables are read through cn, not through
        ' Temp.
        Temp.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DB_FILE)

        'Create Data For Each Category
        For I = 0 To 2
            ' Include decides for each table whether its animals are reported. A skipped table
            ' writes no rows.
            If Include(I) = True Then
                Cnt = 0

                qryString = "SELECT * FROM [" & TableArray(I) & "] ORDER BY [Ear Number] ASC"
                ' A static cursor gives a usable RecordCount for the progress display.
                Animals.Open(qryString, cn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                Call Show_Status(TableArray(I), "Management Reports", Animals.RecordCount, False)
                Do While Animals.EOF = False

                    ' Every cow and calf is processed, but a bull only when its Bull Type is not
                    ' zero.
                    Flag = True
                    If I = 2 Then
                        Flag = (Animals.Fields("Bull Type").Value <> 0)
                    End If
                    If Flag = True Then
                        ' Reduce Cows Down
                        ' Dont calculate Beyond Sold Date
                        DateMax = EndDate
                        ' DateMax cuts off later events. For an animal flagged D it is capped at
                        ' Date Sold, and for a cow with a lactation at First Calved, so her
                        ' age-boundary and service events stop at her first calving.
                        If Animals.Fields("Live Flag").Value = "D" Then
                            If DateMax > CDate(Animals.Fields("Date Sold").Value) Then DateMax = Animals.Fields("Date Sold").Value
                        End If
                        'Find Calving Date
                        If I = 0 Then
                            If Animals.Fields("Lactation Number").Value > 0 Then
                                If DateMax > CDate(Animals.Fields("First Calved").Value) Then DateMax = Animals.Fields("First Calved").Value
                            End If
                        End If
                        'Set Date Array for Boundaries
                        For X = 1 To 4
                            'Move to Next Boundary Date
                            DateArray(X) = DateAdd(DateInterval.Month, X * 6, CDate(Animals.Fields("Date of Birth").Value))
                            ' An age boundary counts only if it falls after Date Bought and on or
                            ' before DateMax. Example: an animal bought at 3 months with DateMax
                            ' at 20 months has boundaries at 6, 12, 18 and 24 months, but only 6,
                            ' 12 and 18 are written.
                            If DateArray(X) > CDate(Animals.Fields("Date Bought").Value) And
                            DateArray(X) <= DateMax Then
                                ' Location is looked up on the boundary date itself. If the animal
                                ' moved that exact day, Set_Location returns the place it left.
                                TagLocation = Set_Location(DateArray(X))
                                'New Number
                                For Y = 1 To 2
                                    ' Each event writes two rows. Pass 1 types the animal as it
                                    ' was the day before (Lact_Serv -1) and goes into column 5.
                                    ' Pass 2 types it as it is the day after (+1) and goes into
                                    ' column 4. Together they move the count from the old Type to
                                    ' the new one.
                                    Adjust = 1
                                    If Y = 1 Then
                                        Z = 5
                                        Lact_Serv = -1
                                    Else
                                        Z = 4
                                        Lact_Serv = 1
                                    End If
                                    ' Events before StartDate go into column 1, with -1 for pass 1
                                    ' and +1 for pass 2. The two rows net to zero in column 1 but
                                    ' shift the animal from its old Type to its new one in the
                                    ' opening figures.
                                    If DateArray(X) < StartDate Then
                                        If Z > 4 Then
                                            Adjust = -1
                                        End If
                                        Z = 1
                                    End If
                                    ' Set_Age must run before the insert is built, because it also
                                    ' sets Category, which becomes the [Sex] value.
                                    Sequence = Set_Age(I, DateAdd(DateInterval.Day, Lact_Serv, DateArray(X)), EndDate)
                                    'RECORD DUMMY STOCK TAKE ENTRY
                                    qryString = "INSERT INTO [Report Table] ([Ear Number]"
                                    qryString = qryString & ",[Date of Birth],[Sex],[Breed],[Official Tag]"
                                    qryString = qryString & ",[Type],[Location]"
                                    For W = 1 To 9
                                        qryString = qryString & ",[Column" & Str(W) & "]"
                                    Next
                                    ' Single quotes in text values are doubled, and appending ""
                                    ' turns a null field into an empty string.
                                    qryString = qryString & ") VALUES ('" & Replace(Animals.Fields("Ear Number").Value & "", "'", "''") & "'"
                                    ' Dates are wrapped in # so Jet reads them as date literals.
                                    qryString = qryString & ",#" & Format_Date(Animals.Fields("Date of Birth").Value) & "#"
                                    qryString = qryString & "," & CStr(Category) & ",'" & Replace(Animals.Fields("Breed").Value & "", "'", "''") & "'"
                                    qryString = qryString & ",'" & Replace(Animals.Fields("Official Tag").Value & "", "'", "''") & "'," & Sequence
                                    qryString = qryString & ",'" & Replace(TagLocation, "'", "''") & "'"
                                    ' Only column Z gets Adjust; the other eight columns get 0.
                                    For W = 1 To 9
                                        If W = Z Then
                                            qryString = qryString & "," & CStr(Adjust)
                                        Else
                                            qryString = qryString & ",0"
                                        End If
                                    Next
                                    qryString = qryString & ")"
                                    Temp.Execute(qryString)
                                Next
                            End If
                        Next

                        'Servicing Date
                        For X = 1 To 2
                            ' Two more events use the same two-row pattern. X=1 is the first
                            ' calving, for cows only, when Lactation Number is above zero. X=2 is
                            ' the first service, for cows and calves, when Times Served is above
                            ' zero. Bulls leave Y at 0 and skip both.
                            Y = 0
                            ' This default date is never used to write a row, because Y stays 0
                            ' unless DateOK was read from the record.
                            DateOK = CDate("01/01/1980")
                            Select Case X
                                Case 1
                                    If I = 0 Then
                                        DateOK = Animals.Fields("First Calved").Value
                                        Y = Animals.Fields("Lactation Number").Value
                                    End If
                                Case 2
                                    If I < 2 Then
                                        DateOK = Animals.Fields("First Served").Value
                                        Y = Animals.Fields("Times Served").Value
                                    End If
                            End Select
                            If Y > 0 Then
                                ' The same window as the age boundaries applies: after Date Bought
                                ' and no later than DateMax.
                                If CDate(DateOK) > CDate(Animals.Fields("Date Bought").Value) And
                                CDate(DateOK) <= DateMax Then
                                    TagLocation = Set_Location(DateOK)
                                    'New Number
                                    For Y = 1 To 2
                                        Adjust = 1
                                        If Y = 1 Then
                                            Z = 5
                                            Lact_Serv = -1
                                        Else
                                            Z = 4
                                            Lact_Serv = 1
                                        End If
                                        If DateOK < StartDate Then
                                            If Z > 4 Then
                                                Adjust = -1
                                            End If
                                            Z = 1
                                        End If
                                        Sequence = Set_Age(I, DateAdd(DateInterval.Day, Lact_Serv, DateOK), EndDate)
                                        'RECORD DUMMY STOCK TAKE ENTRY
                                        qryString = "INSERT INTO [Report Table] ([Ear Number]"
                                        qryString = qryString & ",[Date of Birth],[Sex],[Breed],[Official Tag]"
                                        qryString = qryString & ",[Type],[Location]"
                                        For W = 1 To 9
                                            qryString = qryString & ",[Column" & Str(W) & "]"
                                        Next
                                        qryString = qryString & ") VALUES ('" & Replace(Animals.Fields("Ear Number").Value & "", "'", "''") & "'"
                                        qryString = qryString & ",#" & Format_Date(Animals.Fields("Date of Birth").Value) & "#"
                                        qryString = qryString & "," & CStr(Category) & ",'" & Replace(Animals.Fields("Breed").Value & "", "'", "''") & "'"
                                        qryString = qryString & ",'" & Replace(Animals.Fields("Official Tag").Value & "", "'", "''") & "'," & Sequence
                                        qryString = qryString & ",'" & Replace(TagLocation, "'", "''") & "'"
                                        For W = 1 To 9
                                            If W = Z Then
                                                qryString = qryString & "," & CStr(Adjust)
                                            Else
                                                qryString = qryString & ",0"
                                            End If
                                        Next
                                        qryString = qryString & ")"
                                        Temp.Execute(qryString)
                                    Next
                                End If
                            End If

                        Next

                        'Movements
                        qryString = "SELECT * FROM [Movements] WHERE [Animal Number] = " & Animals.Fields("Animal Number").Value
                        qryString = qryString & " AND [Date] <= #" & Format_Date(EndDate) & "#"
                        qryString = qryString & " ORDER BY [Date] ASC"
                        ' Movements up to EndDate are read in date order, and each one is put into
                        ' a column below.
                        Movements.Open(qryString, cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)
                        Do While Movements.EOF = False
                            Y = 1
                            Lact_Serv = 0
                            ' The Type is worked out once per movement, on the movement date
                            ' itself (offset 0), so both rows of a transfer share the same Type
                            ' and Category.
                            Sequence = Set_Age(I, DateAdd(DateInterval.Day, Lact_Serv, CDate(Movements.Fields("Date").Value)), EndDate)
                            ' This Sequence is a field of the Movements table, not the local
                            ' variable. A first movement on the birth date goes to column 2, and
                            ' one on the purchase date to column 3, both at the destination.
                            If Movements.Fields("Date").Value = Animals.Fields("Date of Birth").Value And Movements.Fields("Sequence").Value = 1 Then
                                Z = 2
                                TagLocation = Movements.Fields("Moved To").Value
                            Else
                                If Movements.Fields("Date").Value = Animals.Fields("Date Bought").Value And Movements.Fields("Sequence").Value = 1 Then
                                    Z = 3
                                    TagLocation = Movements.Fields("Moved To").Value
                                Else
                                    ' A movement that matches the sale date and buyer of an animal
                                    ' flagged D is its exit. It goes to column 9 when Sale Type is
                                    ' S, otherwise to column 8, at the place it left.
                                    If Movements.Fields("Date").Value = Animals.Fields("Date Sold").Value And
                                      Movements.Fields("Moved To").Value = Animals.Fields("Sold To").Value And Animals.Fields("Live Flag").Value = "D" Then
                                        If Animals.Fields("Sale Type").Value = "S" Then
                                            Z = 9
                                        Else
                                            Z = 8
                                        End If
                                        TagLocation = Movements.Fields("Moved From").Value
                                    Else
                                        ' Any other movement is a transfer and writes two rows:
                                        ' column 6 at the destination, then column 7 at the
                                        ' origin.
                                        Z = 6
                                        TagLocation = Movements.Fields("Moved To").Value
                                        Y = 2
                                    End If
                                End If
                            End If
                            For X = 1 To Y
                                Adjust = 1
                                If X = 2 Then
                                    Z = 7
                                    TagLocation = Movements.Fields("Moved From").Value
                                End If
                                ' Before StartDate every row goes to column 1: -1 for columns 7, 8
                                ' and 9, and +1 for columns 2, 3 and 6. Example: a transfer from A
                                ' to B before the period gives +1 at B and -1 at A, and an earlier
                                ' sale gives -1.
                                If CDate(Movements.Fields("Date").Value) < StartDate Then
                                    If Z > 6 Then
                                        Adjust = -1
                                    End If
                                    Z = 1
                                End If
                                qryString = "INSERT INTO [Report Table] ([Ear Number]"
                                qryString = qryString & ",[Date of Birth],[Sex],[Breed],[Official Tag]"
                                qryString = qryString & ",[Type],[Location]"
                                For W = 1 To 9
                                    qryString = qryString & ",[Column" & Str(W) & "]"
                                Next
                                qryString = qryString & ") VALUES ('" & Replace(Animals.Fields("Ear Number").Value & "", "'", "''") & "'"
                                qryString = qryString & ",#" & Format_Date(Animals.Fields("Date of Birth").Value) & "#"
                                qryString = qryString & "," & CStr(Category) & ",'" & Replace(Animals.Fields("Breed").Value & "", "'", "''") & "'"
                                qryString = qryString & ",'" & Replace(Animals.Fields("Official Tag").Value & "", "'", "''") & "'," & Sequence
                                qryString = qryString & ",'" & Replace(TagLocation, "'", "''") & "'"
                                For W = 1 To 9
                                    If W = Z Then
                                        qryString = qryString & "," & CStr(Adjust)
                                    Else
                                        qryString = qryString & ",0"
                                    End If
                                Next
                                qryString = qryString & ")"
                                Temp.Execute(qryString)
                            Next
                            Movements.MoveNext()
                        Loop
                        Movements.Close()
                    End If
                    ' Progress moves on for every animal read, including bulls that were skipped.
                    Call Update_Status(Cnt)
                    Cnt = Cnt + 1
                    Animals.MoveNext()
                Loop
                ' Animals is closed before the next table is opened into the same recordset.
                Animals.Close()
            End If
        Next
        Temp.Close()
    End Sub
    '---------------------------------------------------------------------------------------
    ' Procedure : Set_Age
    ' DateTime  : 20/05/2007 15:30
    ' Purpose   : Category and Age Group on a Date
    '---------------------------------------------------------------------------------------
    Public Function Set_Age(ByVal I As Short, ByVal DateValued As Date, ByVal EndDate As Date) As Short
        Dim X As Integer
        Dim Y As Short
        Dim qryString As String
        Dim Calvings As New ADODB.Recordset
        ' Category comes first, set by table index. A cow is 4 once DateValued reaches First
        ' Calved and she has a lactation, otherwise 2. A calf takes its Sex value. A bull is 5 for
        ' Bull Type 1, otherwise 3.
        Select Case I
            Case 0
                If CDate(DateValued) >= CDate(Animals.Fields("First Calved").Value) And Animals.Fields("Lactation Number").Value > 0 Then
                    Category = 4
                Else
                    Category = 2
                End If
            Case 1
                Category = Animals.Fields("Sex").Value
            Case 2
                If Animals.Fields("Bull Type").Value = 1 Then
                    Category = 5
                Else
                    Category = 3
                End If
        End Select
        ' A zero Category, as from a calf with Sex 0, becomes 1.
        If Category = 0 Then Category = 1
        ' Age in days is compared with the day counts to the real 6, 12, 18 and 24 month
        ' birthdays, so differing month lengths are taken into account.
        X = CInt(DateDiff(DateInterval.Day, CDate(Animals.Fields("Date of Birth").Value), CDate(DateValued)))
        Select Case True
            Case X < CInt(DateDiff(DateInterval.Day, CDate(Animals.Fields("Date of Birth").Value), DateAdd(DateInterval.Month, 6, CDate(Animals.Fields("Date of Birth").Value))))
                Y = 1
            Case X < CInt(DateDiff(DateInterval.Day, CDate(Animals.Fields("Date of Birth").Value), DateAdd(DateInterval.Month, 12, CDate(Animals.Fields("Date of Birth").Value))))
                Y = 2
            Case X < CInt(DateDiff(DateInterval.Day, CDate(Animals.Fields("Date of Birth").Value), DateAdd(DateInterval.Month, 18, CDate(Animals.Fields("Date of Birth").Value))))
                Y = 3
            Case X < CInt(DateDiff(DateInterval.Day, CDate(Animals.Fields("Date of Birth").Value), DateAdd(DateInterval.Month, 24, CDate(Animals.Fields("Date of Birth").Value))))
                Y = 4
            Case Else               'Greater Than 24 Months
                Y = 5
        End Select
        ' The five bands fold into four: under 6 months is 1, 6 to 12 months is 2, 12 to 24 months
        ' is 3, and 24 months or more is 4. Example: an animal 20 months old gets 4 from the
        ' Select, which becomes 3 here.
        If Y = 4 Then Y = 3
        If Y > 4 Then Y = 4
        Select Case Category
            Case 2  'Heifer
                ' A heifer served on or before DateValued becomes 7 if she is 24 months or older,
                ' otherwise 6. An unserved heifer of 24 months or more becomes 5, and the others
                ' keep 1 to 3.
                If Animals.Fields("Times Served").Value > 0 Then
                    If CDate(Animals.Fields("First Served").Value) <= CDate(DateValued) Then
                        If Y = 4 Then
                            Y = 7
                        Else
                            Y = 6
                        End If
                    End If
                End If
                If Y = 4 Then Y = 5
            Case 4  'Cow Check for Dried Off
                ' A cow is 9 unless her latest calving up to EndDate has a Dried Off date on or
                ' after EndDate, or equal to the 1980 date; either case gives 8. A cow with no
                ' calving row stays 9. The test uses EndDate, not DateValued.
                Y = 9
                'Find Last Calving Date
                qryString = "SELECT * FROM [Calvings] WHERE [Animal Number] = " & Animals.Fields("Animal Number").Value
                qryString = qryString & " AND [Date] <= #" & Format_Date(EndDate) & "#"
                qryString = qryString & " ORDER BY [Date] DESC"
                Calvings.Open(qryString, cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)
                If Calvings.EOF = False Then
                    If EndDate <= CDate(Calvings.Fields("Dried Off").Value) Or CDate(Calvings.Fields("Dried Off").Value) = CDate("01/01/1980") Then
                        Y = 8
                    End If
                End If
                Calvings.Close()
        End Select
        Set_Age = Y
    End Function
    '---------------------------------------------------------------------------------------
    ' Procedure : Set_Location
    ' DateTime  : 20/05/2007 15:30
    ' Purpose   : Location on a Date
    '---------------------------------------------------------------------------------------
    Public Function Set_Location(ByVal Date_Moved As Date) As String
        Dim qryString As String
        Dim Movements As New ADODB.Recordset
        ' The result starts empty, and stays empty when the animal has no movement on or before
        ' the date.
        Set_Location = ""
        qryString = "SELECT * FROM [Movements] WHERE [Animal Number] = " & Animals.Fields("Animal Number").Value
        qryString = qryString & " AND [Date] <= #" & Format_Date(Date_Moved) & "#"
        qryString = qryString & " ORDER BY [Date] DESC"
        ' Sorting by date descending puts the latest movement on or before Date_Moved first.
        Movements.Open(qryString, cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)
        If Movements.EOF = False Then
            ' On the day of a movement the location is Moved From; on any later day it is Moved
            ' To. Example: a move from A to B gives A on that date and B afterwards.
            If CDate(Movements.Fields("Date").Value) = Date_Moved Then
                Set_Location = Movements.Fields("Moved From").Value
            Else
                Set_Location = Movements.Fields("Moved To").Value
            End If
        End If
        Movements.Close()
    End Function
End Module
