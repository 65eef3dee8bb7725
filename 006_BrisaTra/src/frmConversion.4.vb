Imports ADODB

''' <summary>
''' The copy routines for the tables that hang off an animal. Before version 10 these tables name
''' the animal by its tag in a Metal Tag column (and the bull by tag in Bull Used); the new number
''' is then found through Get_AnimalNumber in the animal records already converted.
''' </summary>
Partial Public Class frmConversion
    Inherits System.Windows.Forms.Form

    Private Sub Update_ActionList()
        Dim sField As String = "Animal Number"
        ' Before version 10 the old row names its animal in Metal Tag, so that column name is
        ' passed to Get_AnimalNumber; from version 10 on it is Animal Number. Every routine in
        ' this file opens with the same two-line switch.
        If Version_Number < 10 Then sField = "Metal Tag"

        ' Table1 is one recordset that every copy routine shares. Each routine opens it on the old
        ' connection cn2, walks it, and closes it before returning, so it must be closed on entry
        ' because ADO will not open a recordset that is already open. Inserts go through cn, the
        ' new database. Nothing is deleted from the new Action List first, so rows are added to
        ' whatever it holds.
        Table1.Open("SELECT * FROM [Action List]", cn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        Call Show_ProgressBar("Action List")

        Dim S As String
        While Not Table1.EOF
            S = "INSERT INTO [Action List] ([Animal Number],[Date],[Action])"
            ' Get_AnimalNumber's result goes in unquoted as the first value, matching [Animal
            ' Number] at the head of the column list.
            S = S & " VALUES (" & Get_AnimalNumber(sField)
            ' Dates are wrapped in # so Jet reads them as date literals; Format_Date supplies the
            ' text between the marks.
            S = S & ",#" & Format_Date(Table1.Fields("Date").Value) & "#"
            ' Action is concatenated raw and unquoted, so the old value must already read as a
            ' literal in SQL.
            S = S & "," & Table1.Fields("Action").Value & ")"
            ' Each row is one INSERT run at once, with no transaction, so an error part way leaves
            ' the rows already copied in the new table.
            cn.Execute(S)
            ' The bar advances once per copied row, after that row's insert has run.
            Call Update_ProgressBar()
            Table1.MoveNext()
        End While
        Table1.Close()
    End Sub

    Private Sub Update_BullPerformance()
        Dim Command1 As String
        Dim COUNTER As Short
        Dim sField As String = "Animal Number"
        If Version_Number < 10 Then sField = "Metal Tag"

        'This routine converts the [Bull Performance] table from the old database to the new database
        Table1.Open("SELECT * FROM [Bull Performance]", cn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

        Show_ProgressBar("Bull Performance")
        While Not Table1.EOF
            Command1 = "INSERT INTO [Bull Performance] ([Animal Number]"
            ' Str puts a leading space before a positive number, so COUNTER 1 gives ",[Value 1]"
            ' and 10 gives ",[Value 10]". The ten column names are rebuilt for every row.
            For COUNTER = 1 To 10
                Command1 = Command1 + ",[Value" & Str(COUNTER) & "]"
            Next COUNTER
            ' The column list is closed here and the VALUES list starts with the mapped animal
            ' number.
            Command1 = Command1 + " ) VALUES (" & Get_AnimalNumber(sField)
            ' The same Str spelling reads the old fields Value 1 to Value 10 in the column-list
            ' order, so the Nth value lands in the Nth column; each is written raw as a number.
            For COUNTER = 1 To 10
                Command1 = Command1 + "," & Table1.Fields("Value" & Str(COUNTER)).Value
            Next COUNTER
            Command1 = Command1 + ")"
            cn.Execute(Command1)
            Update_ProgressBar()

            Table1.MoveNext()
        End While

        Table1.Close()

    End Sub

    ''' <summary>
    ''' Copies Calvings rows that each hold up to three calves. The column list and the VALUES list
    ''' are built in one fixed order of 41 columns. Herd-recording and Comment columns missing from
    ''' the old file are filled with defaults.
    ''' </summary>
    Private Sub Update_Calvings()
        Dim Command1 As String
        Dim Prefix As String
        Dim COUNTER As Short
        Dim HERD_RECORDING As Boolean
        Dim Has_Comment As Boolean
        Dim sField As String = "Animal Number"
        If Version_Number < 10 Then sField = "Metal Tag"

        'This routine converts the [Calvings] table from the old database to the new database
        HERD_RECORDING = IsColumn_Present("Calvings", "Cow Docility", TEMP_FILE)
        ' The Comment column is new in version 14; older rows get a blank one.
        Has_Comment = IsColumn_Present("Calvings", "Comment", TEMP_FILE)

        ' Rows are read ordered by the old animal key (the tag before version 10), then Date and
        ' Sequence, so each animal's calvings are inserted in date order.
        Command1 = "SELECT * FROM [Calvings] ORDER BY [" & sField & "],[Date],[Sequence]"
        Table1.Open(Command1, cn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

        Show_ProgressBar("Calvings")
        While Not Table1.EOF
            Command1 = "INSERT INTO [Calvings] ([Animal Number],[Date],[Sequence]"
            Command1 = Command1 + ",[No of Calves],[Score Code],[Bull Used],[Cow Docility]"
            Command1 = Command1 + ",[Caesarean],[Malpresentation]"
            ' Prefix runs "Calf 1", "Calf 2", "Calf 3" (Str adds the space), giving seven columns
            ' per calf, such as [Calf 1 ID] through [Calf 1 Status], 21 in all.
            For COUNTER = 1 To 3
                Prefix = "Calf" & Str(COUNTER)
                Command1 = Command1 + ",[" & Prefix & " ID]"
                Command1 = Command1 + ",[" & Prefix & " Tag]"
                Command1 = Command1 + ",[" & Prefix & " Sex]"
                Command1 = Command1 + ",[" & Prefix & " Colour]"
                Command1 = Command1 + ",[" & Prefix & " Vigour]"
                Command1 = Command1 + ",[" & Prefix & " Size]"
                Command1 = Command1 + ",[" & Prefix & " Status]"
            Next COUNTER
            Command1 = Command1 + ",[Peak Yield],[Total Yield],[305 Day Yield],[Butterfat],[Protein]"
            ' [Comment] closes the column list. Every value appended below must follow exactly
            ' this order: 3 key columns, 6 calving columns, 21 calf columns, then 11 figures and
            ' Comment.
            Command1 = Command1 + ",[Lactose],[Cell Count],[Times Milked],[Production Index],[Dried Off],[Comment])"
            Command1 = Command1 + " VALUES (" & Get_AnimalNumber(sField)
            Command1 = Command1 + ",#" & Format_Date(Table1.Fields("Date").Value) & "#"
            Command1 = Command1 + "," & Table1.Fields("Sequence").Value & "," & Table1.Fields("No of Calves").Value
            ' Score Code is text. Appending "" turns a Null into an empty string before
            ' Check_String, and the result is quoted.
            Command1 = Command1 + ",'" & Check_String(Table1.Fields("Score Code").Value & "") & "'"
            If Version_Number < 10 Then
                Command1 = Command1 + "," & Get_AnimalNumber("Bull Used")
            Else
                ' From version 10 Bull Used already holds the new number and is copied as it
                ' stands.
                Command1 = Command1 + "," & Table1.Fields("Bull Used").Value
            End If

            ' HERD_RECORDING is true only when the old Calvings table has Cow Docility. That one
            ' column decides for Cow Docility, Caesarean, Malpresentation and each calf's Vigour
            ' and Size.
            If HERD_RECORDING Then
                Command1 = Command1 + "," & Table1.Fields("Cow Docility").Value & "," & Table1.Fields("Caesarean").Value
                Command1 = Command1 + "," & Table1.Fields("Malpresentation").Value
            Else
                'Dummy values if not in herd recording
                Command1 = Command1 + ",0,0,0"
            End If

            For COUNTER = 1 To 3
                Prefix = "Calf" & Str(COUNTER)

                ' A Null calf ID is replaced by ten spaces in Table1's current row, so
                ' Check_String gets text rather than a Null. ADO saves a pending edit when
                ' MoveNext leaves the row, so the spaces are also written back to the old file.
                If IsDBNull(Table1.Fields(Prefix & " ID").Value) Then
                    Table1.Fields(Prefix & " ID").Value = Space(10)
                End If
                Command1 = Command1 + ",'" & Check_String(Table1.Fields(Prefix & " ID").Value) & "'"

                ' A Null tag gets twenty spaces by the same write-back into the old row.
                If IsDBNull(Table1.Fields(Prefix & " Tag").Value) Then
                    Table1.Fields(Prefix & " Tag").Value = Space(20)
                End If
                Command1 = Command1 + ",'" & Check_String(Table1.Fields(Prefix & " Tag").Value) & "'"
                ' Sex is numeric. A Null becomes the SQL word Null so the column gets a database
                ' null rather than an empty slot.
                Command1 = Command1 + "," & If(IsDBNull(Table1.Fields(Prefix & " Sex").Value), "Null", Table1.Fields(Prefix & " Sex").Value)
                ' Colour appends "" instead of writing back, so a Null colour becomes an empty
                ' quoted string.
                Command1 = Command1 + ",'" & Check_String(Table1.Fields(Prefix & " Colour").Value & "") & "'"
                If HERD_RECORDING Then
                    ' Vigour and Size are written raw, with no Null check.
                    Command1 = Command1 + "," & Table1.Fields(Prefix & " Vigour").Value
                    Command1 = Command1 + "," & Table1.Fields(Prefix & " Size").Value
                Else
                    'missing fields
                    Command1 = Command1 + ",0,0"
                End If

                ' Status gets the same Null handling as Sex.
                Command1 = Command1 + "," & If(IsDBNull(Table1.Fields(Prefix & " Status").Value), "Null", Table1.Fields(Prefix & " Status").Value)
            Next COUNTER

            ' The yield and milk figures are all concatenated raw as numbers.
            Command1 = Command1 + "," & Table1.Fields("Peak Yield").Value & "," & Table1.Fields("Total Yield").Value
            Command1 = Command1 + "," & Table1.Fields("305 Day Yield").Value & "," & Table1.Fields("Butterfat").Value
            Command1 = Command1 + "," & Table1.Fields("Protein").Value & "," & Table1.Fields("Lactose").Value
            Command1 = Command1 + "," & Table1.Fields("Cell Count").Value & "," & Table1.Fields("Times Milked").Value
            Command1 = Command1 + "," & Table1.Fields("Production Index").Value
            ' Dried Off goes through Format_Date and the # marks, like Date.
            Command1 = Command1 + ",#" & Format_Date(Table1.Fields("Dried Off").Value) & "#"
            If Has_Comment Then
                Command1 = Command1 + ",'" & Check_String(Table1.Fields("Comment").Value & "") & "')"
            Else
                ' Without the column the blank is 30 spaces wide. Both branches also close the
                ' VALUES list.
                Command1 = Command1 + ",'" & Space(30) & "')"
            End If
            cn.Execute(Command1)
            Update_ProgressBar()

            Table1.MoveNext()
        End While

        Table1.Close()

    End Sub

    Private Sub Update_Groups()
        Dim sField As String = "Animal Number"
        If Version_Number < 10 Then sField = "Metal Tag"
        ' Older Groups rows have no haulier or vehicle; those get spaces of their full width.
        Dim Has_Haulier As Boolean = IsColumn_Present("Groups", "Haulier", TEMP_FILE)

        ' Groups rows are read in animal, date and sequence order, as for Calvings.
        Dim Sql As String = "SELECT * FROM [Groups] ORDER BY [" & sField & "],[Date],[Sequence]"
        Table1.Open(Sql, cn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

        Show_ProgressBar("Groups")

        Do While Not Table1.EOF
            Sql = "INSERT INTO [Groups] ([Animal Number],[Date],[Sequence]"
            Sql &= ",[Moved From],[Moved To],[Haulier],[Vehicle Number],[Registered],[Comment])"
            Sql &= " VALUES (" & Get_AnimalNumber(sField)
            Sql &= ",#" & Format_Date(Table1.Fields("Date").Value) & "#"
            Sql &= "," & Table1.Fields("Sequence").Value
            ' Moved From and Moved To are text. Appending "" covers a Null before Check_String.
            Sql &= ",'" & Check_String(Table1.Fields("Moved From").Value & "") & "','" & Check_String(Table1.Fields("Moved To").Value & "") & "'"
            If Has_Haulier Then
                ' With the columns present, Haulier and Vehicle Number are copied as quoted text.
                Sql &= ",'" & Check_String(Table1.Fields("Haulier").Value & "") & "','" & Check_String(Table1.Fields("Vehicle Number").Value & "") & "'"
            Else
                Sql &= ",'" & Space(6) & "','" & Space(15) & "'"
            End If
            ' Registered is written raw. Comment closes both the VALUES list and the statement.
            Sql &= "," & Table1.Fields("Registered").Value & ",'" & Check_String(Table1.Fields("Comment").Value & "") & "')"
            cn.Execute(Sql)
            Update_ProgressBar()
            Table1.MoveNext()
        Loop
        Table1.Close()
    End Sub

    Private Sub Update_Health()
        Dim sField As String = "Animal Number"
        If Version_Number < 10 Then sField = "Metal Tag"
        ' Duration and Total Quantity came in with version 11; before it a treatment is one dose.
        Dim Has_Duration As Boolean = IsColumn_Present("Health", "Duration", TEMP_FILE)

        ' Health rows are read in animal, date and sequence order.
        Dim Sql As String = "SELECT * FROM [Health] ORDER BY [" & sField & "],[Date],[Sequence]"
        Table1.Open(Sql, cn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

        Show_ProgressBar("Health")

        Do While Not Table1.EOF
            Sql = "INSERT INTO [Health] ([Animal Number],[Date],[Sequence]"
            Sql &= ",[Health Code],[Drug Code],[Quantity],[Duration],[Total Quantity]"
            Sql &= ",[Cost],[Batch ID],[Batch Number],[Expiry],[Beef Withdrawal]"
            Sql &= ",[Milk Withdrawal],[Person],[Comment])"
            Sql &= " VALUES (" & Get_AnimalNumber(sField)
            Sql &= ",#" & Format_Date(Table1.Fields("Date").Value) & "#"
            Sql &= "," & Table1.Fields("Sequence").Value
            Sql &= ",'" & Check_String(Table1.Fields("Health Code").Value & "") & "'"
            ' Drug Code is quoted text; Quantity follows raw as a number.
            Sql &= ",'" & Check_String(Table1.Fields("Drug Code").Value & "") & "'," & Table1.Fields("Quantity").Value
            If Has_Duration Then
                Sql &= "," & Table1.Fields("Duration").Value & "," & Table1.Fields("Total Quantity").Value
            Else
                ' Without Duration a treatment is written as Duration 1 with Total Quantity equal
                ' to Quantity; a Quantity of 5 becomes ",1,5".
                Sql &= ",1," & Table1.Fields("Quantity").Value
            End If
            Sql &= "," & Table1.Fields("Cost").Value
            ' Batch ID is written raw as a number. Batch Number is quoted text, and Expiry is a
            ' date literal.
            Sql &= "," & Table1.Fields("Batch ID").Value
            Sql &= ",'" & Check_String(Table1.Fields("Batch Number").Value & "") & "'"
            Sql &= ",#" & Format_Date(Table1.Fields("Expiry").Value) & "#"
            ' Both withdrawal periods are written raw.
            Sql &= "," & Table1.Fields("Beef Withdrawal").Value & "," & Table1.Fields("Milk Withdrawal").Value
            Sql &= ",'" & Check_String(Table1.Fields("Person").Value & "") & "'"
            Sql &= ",'" & Check_String(Table1.Fields("Comment").Value & "") & "')"
            cn.Execute(Sql)
            Update_ProgressBar()
            Table1.MoveNext()
        Loop
        Table1.Close()
    End Sub

    Private Sub Update_MilkRecordings()
        Dim Index As Short
        Dim SQLstring As String
        Dim sField As String = "Animal Number"
        If Version_Number < 10 Then sField = "Metal Tag"

        ' Milk Recordings are read with no ORDER BY.
        Table1.Open("SELECT * FROM [Milk Recordings]", cn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

        Show_ProgressBar("Milk Recordings")
        Do Until Table1.EOF
            ' Here Animal Number is the third column, after Ear Number and Official Tag, unlike
            ' the other routines where it comes first.
            SQLstring = "INSERT INTO [Milk Recordings] ([Ear Number],[Official Tag],[Animal Number],[Group Code]"
            For Index = 1 To 3
                SQLstring = SQLstring & ",[Recording" & Str(Index) & "]"
            Next Index
            SQLstring = SQLstring & ") VALUES ('" & Check_String(Table1.Fields("Ear Number").Value & "") & "'"
            ' Before version 10 Official Tag takes its value from Metal Tag, the same column that
            ' is passed to Get_AnimalNumber below.
            If Version_Number < 10 Then
                SQLstring = SQLstring & ",'" & Check_String(Table1.Fields("Metal Tag").Value & "") & "'"
            Else
                SQLstring = SQLstring & ",'" & Check_String(Table1.Fields("Official Tag").Value & "") & "'"
            End If
            SQLstring = SQLstring & "," & Get_AnimalNumber(sField)
            SQLstring = SQLstring & ",'" & Check_String(Table1.Fields("Group Code").Value & "") & "'"
            ' Recording 1 to Recording 3 follow raw, in the column-list order.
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

    Private Sub Update_Premiums()
        Dim sSQL As String
        Dim sField As String = "Animal Number"
        If Version_Number < 10 Then sField = "Metal Tag"

        ' Premiums rows are read in animal, date and sequence order.
        sSQL = "SELECT * FROM [Premiums] ORDER BY [" & sField & "],[Date],[Sequence]"
        Table1.Open(sSQL, cn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        Call Show_ProgressBar("Premiums")
        Do While Not Table1.EOF
            sSQL = "INSERT INTO [Premiums] ([Animal Number],[Date],[Sequence]"
            sSQL = sSQL & ",[Year],[Claimed],[Comment])"
            sSQL = sSQL & " VALUES (" & Get_AnimalNumber(sField)
            sSQL = sSQL & ",#" & Format_Date(Table1.Fields("Date").Value) & "#"
            sSQL = sSQL & "," & Table1.Fields("Sequence").Value
            ' Year and Claimed are written raw.
            sSQL = sSQL & "," & Table1.Fields("Year").Value
            sSQL = sSQL & "," & Table1.Fields("Claimed").Value
            sSQL = sSQL & ",'" & Check_String(Table1.Fields("Comment").Value & "") & "')"
            cn.Execute(sSQL)
            Call Update_ProgressBar()
            Table1.MoveNext()
        Loop
        Table1.Close()
    End Sub

    Private Sub Update_Replacements()
        Dim strSQL As String
        Dim sField As String = "Animal Number"
        If Version_Number < 10 Then sField = "Metal Tag"

        strSQL = "SELECT * FROM [Replacements] ORDER BY [" & sField & "],[Date],[Sequence]"
        Table1.Open(strSQL, cn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

        Show_ProgressBar("Replacements")
        Do Until Table1.EOF
            strSQL = "INSERT INTO [Replacements] ([Animal Number],[Date],[Sequence]"
            strSQL = strSQL & ",[Replaced By],[Last Claimed],[Comment])"
            strSQL = strSQL & " VALUES (" & Get_AnimalNumber(sField)
            strSQL = strSQL & ",#" & Format_Date(Table1.Fields("Date").Value) & "#"
            strSQL = strSQL & "," & Table1.Fields("Sequence").Value
            ' Replaced By is copied as quoted text; it is not mapped through Get_AnimalNumber.
            strSQL = strSQL & ",'" & Check_String(Table1.Fields("Replaced By").Value & "") & "'"
            ' Last Claimed is written as a date literal through Format_Date.
            strSQL = strSQL & ",#" & Format_Date(Table1.Fields("Last Claimed").Value) & "#"
            strSQL = strSQL & ",'" & Check_String(Table1.Fields("Comment").Value & "") & "')"
            cn.Execute(strSQL)

            Update_ProgressBar()
            Table1.MoveNext()
        Loop

        Table1.Close()
    End Sub

    Private Sub Update_ReTaggings()
        Dim sField As String = "Animal Number"
        If Version_Number < 10 Then sField = "Metal Tag"
        ' Tags Lost and Date Replaced came in after version 11.
        Dim Has_TagsLost As Boolean = IsColumn_Present("ReTaggings", "Tags Lost", TEMP_FILE)

        ' ReTaggings rows are read in animal, date and sequence order.
        Table1.Open("SELECT * FROM [ReTaggings] ORDER BY [" & sField & "],[Date],[Sequence]", cn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        Show_ProgressBar("ReTaggings")
        Do While Table1.EOF = False
            Dim strSql As String = "INSERT INTO [ReTaggings] ([Animal Number],[Date],[Sequence]"
            strSql = strSql & ",[Tags Lost],[Date Replaced],[Previous Tag],[Comment])"
            strSql = strSql & " VALUES (" & Get_AnimalNumber(sField)
            strSql = strSql & ",#" & Format_Date(Table1.Fields("Date").Value) & "#"
            strSql = strSql & "," & Table1.Fields("Sequence").Value
            If Has_TagsLost Then
                strSql = strSql & "," & Table1.Fields("Tags Lost").Value
                strSql = strSql & ",#" & Format_Date(Table1.Fields("Date Replaced").Value) & "#"
            Else
                ' Without the columns, Tags Lost is 0 and Date Replaced is the literal
                ' #01/01/1980#, written directly rather than through Format_Date.
                strSql = strSql & ",0,#01/01/1980#"
            End If
            ' Previous Tag is copied as quoted text, not mapped to an animal number.
            strSql = strSql & ",'" & Check_String(Table1.Fields("Previous Tag").Value & "") & "'"
            strSql = strSql & ",'" & Check_String(Table1.Fields("Comment").Value & "") & "')"
            cn.Execute(strSql)
            Update_ProgressBar()
            Table1.MoveNext()
        Loop

        Table1.Close()
    End Sub

    Private Sub Update_Services()
        Dim sField As String = "Animal Number"
        If Version_Number < 10 Then sField = "Metal Tag"
        ' Embryo Ref No and Donor Cow are not in every older file.
        Dim Has_Embryo_Ref_No As Boolean = IsColumn_Present("Services", "Embryo Ref No", TEMP_FILE)
        ' Donor Cow is checked apart from Embryo Ref No, so a file may have one column without the
        ' other, and each gets its own blank.
        Dim Has_Donor_Cow As Boolean = IsColumn_Present("Services", "Donor Cow", TEMP_FILE)

        Table1.Open("SELECT * FROM [Services] ORDER BY [" & sField & "],[Date],[Sequence]", cn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        Show_ProgressBar("Services")
        Do While Table1.EOF = False
            Dim strSql As String = "INSERT INTO [Services] ([Animal Number],[Date],[Sequence]"
            strSql = strSql & ",[Service Type],[Bull Used],[Inseminator Used],[Embryo Ref No]"
            strSql = strSql & ",[Donor Cow],[Date Out],[PD Date],[PD Result],[Comment])"
            strSql = strSql & " VALUES (" & Get_AnimalNumber(sField)
            strSql = strSql & ",#" & Format_Date(Table1.Fields("Date").Value) & "#"
            strSql = strSql & "," & Table1.Fields("Sequence").Value
            ' A Null Service Type is set to 0 in the old row (saved back on MoveNext) before it is
            ' written.
            If IsDBNull(Table1.Fields("Service Type").Value) Then Table1.Fields("Service Type").Value = 0
            strSql = strSql & "," & Table1.Fields("Service Type").Value
            If Version_Number < 10 Then
                ' Before version 10 the bull is mapped from its tag in Bull Used, as in
                ' Update_Calvings.
                strSql = strSql & "," & Get_AnimalNumber("Bull Used")
            Else
                ' From version 10 a Null bull becomes the SQL word Null; otherwise the stored
                ' number is copied.
                strSql = strSql & "," & If(IsDBNull(Table1.Fields("Bull Used").Value), "Null", Table1.Fields("Bull Used").Value)
            End If
            strSql = strSql & ",'" & Check_String("" & Table1.Fields("Inseminator Used").Value) & "'"
            If Has_Embryo_Ref_No Then
                strSql = strSql & ",'" & Check_String("" & Table1.Fields("Embryo Ref No").Value) & "'"
            Else
                ' The blanks are ten spaces for Embryo Ref No and, below, twenty for Donor Cow.
                strSql = strSql & ",'" & Space(10) & "'"
            End If
            If Has_Donor_Cow Then
                strSql = strSql & ",'" & Check_String("" & Table1.Fields("Donor Cow").Value) & "'"
            Else
                strSql = strSql & ",'" & Space(20) & "'"
            End If
            ' A Null Date Out becomes the text "01/01/1980" in the old row and then passes through
            ' Format_Date like any other date. PD Date gets no such check.
            If IsDBNull(Table1.Fields("Date Out").Value) Then Table1.Fields("Date Out").Value = "01/01/1980"
            strSql = strSql & ",#" & Format_Date(Table1.Fields("Date Out").Value) & "#"
            strSql = strSql & ",#" & Format_Date(Table1.Fields("PD Date").Value) & "#"
            ' A Null PD Result becomes SQL Null.
            strSql = strSql & "," & If(IsDBNull(Table1.Fields("PD Result").Value), "Null", Table1.Fields("PD Result").Value)
            strSql = strSql & ",'" & Check_String(Table1.Fields("Comment").Value & "") & "')"
            cn.Execute(strSql)
            Update_ProgressBar()
            Table1.MoveNext()
        Loop

        Table1.Close()
    End Sub

    Private Sub Update_WeeklyFigures()
        Dim sField As String = "Animal Number"
        If Version_Number < 10 Then sField = "Metal Tag"

        ' Weekly Figures are read with no ORDER BY, and all values but the animal number are
        ' written raw.
        Table1.Open("SELECT * FROM [Weekly Figures]", cn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        Show_ProgressBar("Weekly Figures")
        Do While Table1.EOF = False
            Dim strSql As String = "INSERT INTO [Weekly Figures] ([Animal Number],[Lactation Number]"
            strSql = strSql & ",[Type],[Sequence],[Value])"
            strSql = strSql & " VALUES (" & Get_AnimalNumber(sField)
            strSql = strSql & "," & Table1.Fields("Lactation Number").Value & "," & Table1.Fields("Type").Value
            strSql = strSql & "," & Table1.Fields("Sequence").Value & "," & Table1.Fields("Value").Value & ")"
            cn.Execute(strSql)
            Update_ProgressBar()
            Table1.MoveNext()
        Loop

        Table1.Close()
    End Sub

    Private Sub Update_Weighings()
        Dim sField As String = "Animal Number"
        If Version_Number < 10 Then sField = "Metal Tag"
        ' Weight Type and Creep Fed are not in every older file; they are then 0.
        Dim Has_WeightType As Boolean = IsColumn_Present("Weighings", "Weight Type", TEMP_FILE)

        ' Weighings rows are read in animal, date and sequence order.
        Table1.Open("SELECT * FROM [Weighings] ORDER BY [" & sField & "],[Date],[Sequence]", cn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        Show_ProgressBar("Weighings")
        Do While Table1.EOF = False
            Dim strSql As String = "INSERT INTO [Weighings] ([Animal Number],[Date],[Sequence]"
            strSql = strSql & ",[Weight Type],[Weight],[Creep Fed],[Comment])"
            strSql = strSql & " VALUES (" & Get_AnimalNumber(sField)
            strSql = strSql & ",#" & Format_Date(Table1.Fields("Date").Value) & "#"
            strSql = strSql & "," & Table1.Fields("Sequence").Value
            ' Has_WeightType is decided by Weight Type alone but also governs Creep Fed below.
            If Has_WeightType Then
                strSql = strSql & " ," & Table1.Fields("Weight Type").Value
            Else
                strSql = strSql & ",0"
            End If
            ' A Null Weight is set to 0 in the old row before it is written.
            If IsDBNull(Table1.Fields("Weight").Value) Then Table1.Fields("Weight").Value = 0
            strSql = strSql & "," & Table1.Fields("Weight").Value
            If Has_WeightType Then
                strSql = strSql & "," & Table1.Fields("Creep Fed").Value
            Else
                strSql = strSql & ",0"
            End If
            strSql = strSql & ",'" & Check_String(Table1.Fields("Comment").Value & "") & "')"
            ' Here the progress bar advances before the insert rather than after it.
            Update_ProgressBar()
            cn.Execute(strSql)
            Table1.MoveNext()
        Loop
        Table1.Close()
    End Sub

End Class
