''' <summary>
''' Runs a set of data-repair passes over the herd database through the shared connection cn, each
''' public Sub correcting one area. Many passes walk the animal tables named in T, open a per-animal
''' child query (calvings, movements, weighings or parents) and write corrections back through
''' optimistic ADO cursors. The module-level recordsets are shared by all passes and are opened and
''' closed inside each loop, so one pass must finish before another starts. The looping passes
''' report progress through Show_Status and Update_Status, then close or dispose frmMessage.
''' </summary>
Module basChecks

    ''' <summary>
    ''' Each Open on these shared recordsets is paired with a Close before the next Open, because
    ''' ADO raises an error when Open is called on a recordset that is already open.
    ''' </summary>
    Private Animals As New ADODB.Recordset
    Private Calfs As New ADODB.Recordset
    Private Calvings As New ADODB.Recordset
    Private Drugs As New ADODB.Recordset
    Private Health As New ADODB.Recordset
    Private Movements As New ADODB.Recordset
    Private Parents As New ADODB.Recordset
    Private Services As New ADODB.Recordset
    Private Weighings As New ADODB.Recordset

    ''' <summary>
    ''' Index 0 is the cow table, 1 calves and 2 bulls; parent lookups depend on this order, taking
    ''' dams from T(0) and sires from T(2).
    ''' </summary>
    Private T() As String = New String() {"Cow Records", "Calf Records", "Bull Records"}

    ''' <summary>
    ''' Concatenating with an empty string turns the value into text, then every single quote is
    ''' doubled, so a'b becomes a''b and can sit inside a quoted SQL literal without ending it.
    ''' </summary>
    Private Function Sql_Text(ByVal Value As Object) As String
        Return Replace(Value & "", "'", "''")
    End Function

    ''' <summary>
    ''' Renumbers each cow's calvings 1, 2, 3 in date order and sets Lactation Number to her calving
    ''' count; a cow with three calving rows ends with sequences 1 to 3 and lactation 3, and one
    ''' with none gets lactation 0.
    ''' </summary>
    Public Sub Check_Calvings()
        Dim Cntr As Integer = 0, Calf As Short
        ' Shifting every Sequence up by 90 first moves old values away from the low numbers the
        ' loop writes, while keeping their relative order, which the [Date],[Sequence] sort still
        ' uses to order same-day calvings.
        Dim SQLStg As String = "UPDATE [Calvings] SET [Sequence] = [Sequence] + 90"

        cn.Execute(SQLStg)
        SQLStg = "SELECT * FROM [Cow Records] ORDER BY [Ear Number] ASC"
        ' A static cursor is used so RecordCount returns the real row total for the progress
        ' display; a forward-only cursor reports -1.
        Animals.Open(SQLStg, cn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Call Show_Status("Calvings", "Verifying Records", Animals.RecordCount)
        Do Until Animals.EOF
            Calf = 0
            SQLStg = "SELECT * FROM [Calvings] WHERE [Animal Number] = " & Animals.Fields("Animal Number").Value
            SQLStg = SQLStg & " ORDER BY [Date],[Sequence] ASC"
            Calvings.Open(SQLStg, cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)
            Do Until Calvings.EOF
                Calf = Calf + 1
                ' Every row is rewritten, even if the number looks unchanged, because the +90
                ' shift has already altered all of them.
                Calvings.Fields("Sequence").Value = Calf
                Calvings.Update()
                Calvings.MoveNext()
            Loop
            Calvings.Close()
            ' Writing only on a difference avoids an Update on cows whose count is already right.
            If Animals.Fields("Lactation Number").Value <> Calf Then
                Animals.Fields("Lactation Number").Value = Calf
                Animals.Update()
            End If
            Call Update_Status(Cntr)
            Cntr = Cntr + 1
            Animals.MoveNext()
        Loop
        Animals.Close()
        frmMessage.Close()
    End Sub

    ''' <summary>
    ''' For every cow, calf and bull, finds the cow whose Official Tag equals Genetic Dam Tag and
    ''' the bull whose tag equals Genetic Sire Tag, and copies that parent's Ear Number into Genetic
    ''' Dam or Genetic Sire. With no matching parent the stored link is left unchanged; with
    ''' several, the first row returned is used.
    ''' </summary>
    Public Sub Check_DamAndSireTags()
        Dim Cntr As Integer, Cow As Short, SQLStg As String

        For Cow = 0 To UBound(T)
            ' Cntr restarts per table because Show_Status is reopened with that table's own record
            ' count.
            Cntr = 0
            SQLStg = "SELECT * FROM [" & T(Cow) & "] ORDER BY [Ear Number] ASC"
            Animals.Open(SQLStg, cn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            Call Show_Status(T(Cow), "Verifying Animals", Animals.RecordCount)
            Do Until Animals.EOF
                ' Dams are searched in T(0) whatever table the animal itself comes from.
                SQLStg = "SELECT * FROM [" & T(0) & "] WHERE [Official Tag] = '"
                SQLStg = SQLStg & Sql_Text(Animals.Fields("Genetic Dam Tag").Value) & "'"
                Parents.Open(SQLStg, cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)
                If Parents.EOF = False Then
                    If Animals.Fields("Genetic Dam").Value <> Parents.Fields("Ear Number").Value Then
                        Animals.Fields("Genetic Dam").Value = Parents.Fields("Ear Number").Value
                        Animals.Update()
                    End If
                End If
                Parents.Close()
                SQLStg = "SELECT * FROM [" & T(2) & "] WHERE [Official Tag] = '"
                SQLStg = SQLStg & Sql_Text(Animals.Fields("Genetic Sire Tag").Value) & "'"
                Parents.Open(SQLStg, cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)
                If Parents.EOF = False Then
                    If Animals.Fields("Genetic Sire").Value <> Parents.Fields("Ear Number").Value Then
                        Animals.Fields("Genetic Sire").Value = Parents.Fields("Ear Number").Value
                        Animals.Update()
                    End If
                End If
                Parents.Close()
                Call Update_Status(Cntr)
                Cntr = Cntr + 1
                Animals.MoveNext()
            Loop
            Animals.Close()
        Next Cow
        frmMessage.Close()
    End Sub

    ''' <summary>
    ''' Copies each cow's Dried Off date from her latest calving, after first refreshing that
    ''' calving from the calf record whose tag matches Calf 1 Tag. Sub Status is set to 1, then to 0
    ''' when the resulting date equals the fixed date in the comparison below; a cow with no
    ''' calvings keeps her Dried Off value and gets 1.
    ''' </summary>
    Public Sub Check_DriedOffDates()
        Dim Cntr As Integer = 0, SQLStg As String

        SQLStg = "SELECT * FROM [Cow Records] ORDER BY [Ear Number] ASC"
        Animals.Open(SQLStg, cn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Call Show_Status("Cow Records", "Verifying Animals", Animals.RecordCount)
        Do Until Animals.EOF
            SQLStg = "SELECT * FROM [Calvings] WHERE [Animal Number] = " & Animals.Fields("Animal Number").Value
            ' Descending date order puts the latest calving first, and only that first row is
            ' read.
            SQLStg = SQLStg & " ORDER BY [Date] DESC"
            Calvings.Open(SQLStg, cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)
            Animals.Fields("Sub Status").Value = 1
            If Calvings.EOF = False Then
                SQLStg = "SELECT * FROM [Calf Records] WHERE [Official Tag] = '"
                SQLStg = SQLStg & Sql_Text(Calvings.Fields("Calf 1 Tag").Value) & "'"
                Calfs.Open(SQLStg, cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)
                ' Without a matching calf record, the calving keeps its own Dried Off value, which
                ' is still copied to the cow.
                If Calfs.EOF = False Then
                    Calvings.Fields("Dried Off").Value = Calfs.Fields("Dried Off").Value
                    Calvings.Update()
                End If
                Calfs.Close()
                Animals.Fields("Dried Off").Value = Calvings.Fields("Dried Off").Value
                If CDate(Calvings.Fields("Dried Off").Value) = CDate("01/01/1980") Then
                    Animals.Fields("Sub Status").Value = 0
                End If
            End If
            Calvings.Close()
            ' The cow row is saved on every pass, since Sub Status was set above whether or not a
            ' calving exists.
            Animals.Update()
            Call Update_Status(Cntr)
            Cntr = Cntr + 1
            Animals.MoveNext()
        Loop
        Animals.Close()
        frmMessage.Close()
    End Sub

    ''' <summary>
    ''' Flags every Pharmacy item whose Expiry falls on or before the day two calendar months before
    ''' today; rows already flagged are simply set again.
    ''' </summary>
    Public Sub Check_DrugExpiry()
        Dim SQLStg As String

        SQLStg = "UPDATE [Pharmacy] SET [Expired] = 1 WHERE [Expiry] <= #"
        ' Format_Date's text goes between # marks, the date-literal delimiter of the Access SQL
        ' dialect used throughout this module.
        SQLStg = SQLStg & Format_Date(DateAdd(DateInterval.Month, -2, Today)) & "#"
        cn.Execute(SQLStg)
    End Sub

    ''' <summary>
    ''' Renumbers each animal's movements from 1 in date order across all three tables, and lets the
    ''' earliest movement define the purchase: when its date differs from Date Bought, both Date
    ''' Bought and Bought From are taken from it.
    ''' </summary>
    Public Sub Check_Elsick()
        Dim Cntr As Integer, Cow, Move As Short, SQLStg As String

        ' As in Check_Calvings, the +90 shift keeps old numbers clear of the 1..n range being
        ' written while preserving their order within a day.
        SQLStg = "UPDATE [Movements] SET [Sequence] = [Sequence] + 90"
        cn.Execute(SQLStg)
        For Cow = 0 To UBound(T)
            Cntr = 1
            SQLStg = "SELECT * FROM [" & T(Cow) & "] ORDER BY [Ear Number] ASC"
            Animals.Open(SQLStg, cn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            Call Show_Status(T(Cow), "Verifying Movements", Animals.RecordCount)
            Do Until Animals.EOF
                Move = 1
                SQLStg = "SELECT * FROM [Movements] WHERE [Animal Number] = " & Animals.Fields("Animal Number").Value
                SQLStg = SQLStg & " ORDER BY [Date],[Sequence] ASC"
                Movements.Open(SQLStg, cn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
                Do Until Movements.EOF
                    ' Only the earliest movement, the first row in date order, can change the
                    ' purchase fields.
                    If Move = 1 Then
                        If CDate(Animals.Fields("Date Bought").Value) <> CDate(Movements.Fields("Date").Value) Then
                            Animals.Fields("Date Bought").Value = Movements.Fields("Date").Value
                            Animals.Fields("Bought From").Value = Movements.Fields("Moved From").Value
                            Animals.Update()
                        End If
                    End If
                    If Movements.Fields("Sequence").Value <> Move Then
                        Movements.Fields("Sequence").Value = Move
                        Movements.Update()
                    End If
                    Move = Move + 1
                    Movements.MoveNext()
                Loop
                Movements.Close()
                Call Update_Status(Cntr)
                Cntr = Cntr + 1
                Animals.MoveNext()
            Loop
            Animals.Close()
        Next Cow
        frmMessage.Dispose()
    End Sub

    ''' <summary>
    ''' Makes the first selected Email Parameters row carry a blank six-space Breed Code. Rows
    ''' qualify when their code is already blank or their destination matches the address pattern;
    ''' an all-space code sorts ahead of codes with letters or digits, so a matching-address row is
    ''' cleared only when no blank-code row exists.
    ''' </summary>
    Public Sub Check_EmailParameters()
        Dim SQLStg As String

        SQLStg = "SELECT * FROM [Email Parameters] WHERE [Breed Code] = '"
        SQLStg = SQLStg & Space(6) & "'"
        SQLStg = SQLStg & " OR [Destination Address] LIKE 'data@sis%'"
        SQLStg = SQLStg & " ORDER BY [Breed Code] ASC"
        Animals.Open(SQLStg, cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)
        ' Only the first row is examined; any later matches are left as they are.
        If Animals.EOF = False Then
            If Trim(Animals.Fields("Breed Code").Value) <> "" Then
                Animals.Fields("Breed Code").Value = Space(6)
                Animals.Update()
            End If
        End If
        Animals.Close()
    End Sub

    ''' <summary>
    ''' Applies each active health plan to animals bought within its Start Date to End Date window:
    ''' for every detail row of the plan, in Sequence order, and each of the three animal tables,
    ''' one Health row is inserted per qualifying animal and Last Health may move later.
    ''' </summary>
    Public Sub Check_Health()
        Dim Animal As Short, DosageRate As Single
        Dim Cntr As Integer, SQLStg As String, SQLStg1 As String, WithDrawal As Date

        ' Plans flagged to be omitted from occurrences are skipped entirely.
        SQLStg = "SELECT * FROM [Health Plan] WHERE [Omit from Occurrences] = 0"
        Health.Open(SQLStg, cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)
        Do Until Health.EOF
            SQLStg = "SELECT * FROM [Health Plan Details] WHERE [Plan Code] = '"
            SQLStg = SQLStg & Sql_Text(Health.Fields("Code").Value) & "'"
            SQLStg = SQLStg & " ORDER BY [Sequence] ASC"
            Drugs.Open(SQLStg, cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)
            Do Until Drugs.EOF
                ' Animals is reopened for every detail row and table, so a plan with two detail
                ' rows runs six animal queries.
                For Animal = 0 To UBound(T)
                    Cntr = 1
                    SQLStg = "SELECT * FROM [" & T(Animal) & "] WHERE [Date Bought] >= # "
                    SQLStg = SQLStg & Format_Date(CDate(Health.Fields("Start Date").Value)) & "#"
                    SQLStg = SQLStg & " AND [Date Bought] <= #"
                    SQLStg = SQLStg & Format_Date(CDate(Health.Fields("End Date").Value)) & "#"
                    ' Animals whose Date Bought equals their Date of Birth are excluded, so only
                    ' animals with a separate purchase date receive the plan.
                    SQLStg = SQLStg & " AND [Date Bought] <> [Date of Birth]"
                    SQLStg = SQLStg & " ORDER BY [Ear Number] ASC"
                    Animals.Open(SQLStg, cn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                    Call Show_Status(T(Animal), "Updating Health", Animals.RecordCount)
                    Do Until Animals.EOF
                        SQLStg = "INSERT INTO [Health] ([Animal Number],[Date],[Sequence]"
                        SQLStg = SQLStg & ",[Health Code],[Drug Code],[Quantity],[Duration],[Total Quantity]"
                        SQLStg = SQLStg & ",[Cost],[Batch ID],[Batch Number],[Expiry],[Beef Withdrawal]"
                        SQLStg = SQLStg & ",[Milk Withdrawal],[Person],[Comment])"
                        SQLStg = SQLStg & " VALUES (" & Animals.Fields("Animal Number").Value
                        SQLStg = SQLStg & ",#" & Format_Date(CDate(Animals.Fields("Date Bought").Value)) & "#"
                        ' Get_NextSequence is called per insert, so each new Health row takes the
                        ' next number for this animal.
                        SQLStg = SQLStg & "," & CStr(Get_NextSequence(cn, "Health", Animals.Fields("Animal Number").Value))
                        SQLStg = SQLStg & ",'" & Sql_Text(Drugs.Fields("Health Code").Value)
                        SQLStg = SQLStg & "','" & Sql_Text(Drugs.Fields("Drug Code").Value) & "'"
                        ' Administered 0 means Quantity is the dose itself; otherwise Quantity is
                        ' a rate multiplied by the animal's weight recorded on its Date Bought and
                        ' rounded to 3 decimals. A rate of 0.02 and a weight of 450 give 9; with
                        ' no weighing on that exact date the dose is 0.
                        If Drugs.Fields("Administered").Value = 0 Then
                            DosageRate = Drugs.Fields("Quantity").Value
                        Else
                            SQLStg1 = "SELECT * FROM [Weighings] WHERE [Animal Number] = " & Animals.Fields("Animal Number").Value
                            SQLStg1 = SQLStg1 & " AND [Date] = #" & Format_Date(CDate(Animals.Fields("Date Bought").Value)) & "#"
                            Weighings.Open(SQLStg1, cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)
                            If Weighings.EOF = False Then
                                DosageRate = Math.Round(Drugs.Fields("Quantity").Value * Weighings.Fields("Weight").Value, 3)
                            Else
                                DosageRate = 0
                            End If
                            Weighings.Close()
                        End If
                        ' Quantity and Total Quantity both receive the dose, Duration is 1 and
                        ' Cost is 0.
                        SQLStg = SQLStg & "," & CStr(DosageRate) & ",1," & CStr(DosageRate) & ",0,"
                        SQLStg = SQLStg & Drugs.Fields("Batch ID").Value
                        SQLStg = SQLStg & ",'" & Sql_Text(Drugs.Fields("Batch Number").Value) & "'"
                        SQLStg = SQLStg & ",#" & Format_Date(CDate(Drugs.Fields("Expiry").Value)) & "#"
                        SQLStg = SQLStg & "," & Drugs.Fields("Beef Withdrawal").Value
                        SQLStg = SQLStg & "," & Drugs.Fields("Milk Withdrawal").Value
                        SQLStg = SQLStg & ",'" & Sql_Text(Drugs.Fields("Person").Value) & "','"
                        SQLStg = SQLStg & Sql_Text(Drugs.Fields("Comment").Value) & "')"
                        cn.Execute(SQLStg)
                        ' Beef withdrawal ends that many days after Date Bought, so a 28-day
                        ' withdrawal gives Date Bought plus 28. Last Health only ever moves later,
                        ' so the longest withdrawal across plans and drugs wins.
                        WithDrawal = DateAdd(DateInterval.Day, CDbl(Drugs.Fields("Beef Withdrawal").Value), CDate(Animals.Fields("Date Bought").Value))
                        If WithDrawal > CDate(Animals.Fields("Last Health").Value) Then
                            Animals.Fields("Last Health").Value = WithDrawal
                            Animals.Update()
                        End If
                        Call Update_Status(Cntr)
                        Cntr = Cntr + 1
                        Animals.MoveNext()
                    Loop
                    Animals.Close()
                Next Animal
                Drugs.MoveNext()
            Loop
            Drugs.Close()
            Health.MoveNext()
        Loop
        Health.Close()
        frmMessage.Dispose()
    End Sub

    ''' <summary>
    ''' Where a movement has a six-space Moved To and a Vehicle Number exactly six characters long,
    ''' the vehicle value is moved into Moved To and Vehicle Number is reset to fifteen spaces;
    ''' other rows are untouched.
    ''' </summary>
    Public Sub Check_InternalTransfer()
        Dim SQLStg As String

        SQLStg = "UPDATE [Movements] SET [Moved To] = [Vehicle Number]"
        SQLStg = SQLStg & ",[Vehicle Number] = '" & Space(15) & "'"
        SQLStg = SQLStg & " WHERE [Moved To] = '" & Space(6)
        SQLStg = SQLStg & "' AND Len([Vehicle Number]) = 6"
        cn.Execute(SQLStg)
    End Sub

    ''' <summary>
    ''' For each animal with Live Flag 'L' in the three tables, takes Current Location and Date
    ''' Moved from its latest movement when the location differs, and resets Date Sold to the
    ''' module's fixed date for every live animal, moved or not.
    ''' </summary>
    Public Sub Check_Locations()
        Dim Cntr As Integer, Cow As Short, SQLStg As String

        For Cow = 0 To UBound(T)
            Cntr = 0
            SQLStg = "SELECT * FROM [" & T(Cow) & "] WHERE [Live Flag] = 'L'"
            SQLStg = SQLStg & " ORDER BY [Ear Number] ASC"
            Animals.Open(SQLStg, cn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            Call Show_Status(T(Cow), "Verifying Animals", Animals.RecordCount)
            Do Until Animals.EOF
                SQLStg = "SELECT * FROM [Movements] WHERE [Animal Number] = " & Animals.Fields("Animal Number").Value
                ' Sorting Date then Sequence descending puts the last movement of the latest day
                ' first, with same-day ties settled by the Sequence order that Check_Elsick
                ' maintains.
                SQLStg = SQLStg & " ORDER BY [Date] DESC,[Sequence] DESC"
                Movements.Open(SQLStg, cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)
                If Movements.EOF = False Then
                    ' An animal with no movements keeps its current location.
                    If Animals.Fields("Current Location").Value <> Movements.Fields("Moved To").Value Then
                        Animals.Fields("Date Moved").Value = Movements.Fields("Date").Value
                        Animals.Fields("Current Location").Value = Movements.Fields("Moved To").Value
                    End If
                End If
                Movements.Close()
                Animals.Fields("Date Sold").Value = "01/01/1980"
                Animals.Update()
                Call Update_Status(Cntr)
                Cntr = Cntr + 1
                Animals.MoveNext()
            Loop
            Animals.Close()
        Next Cow
        frmMessage.Close()
    End Sub

    ''' <summary>
    ''' Reconciles carcass weight for animals with Live Flag 'D' sold after the query's lower bound
    ''' and not after today. Ungraded animals with a Dead Weight have it moved into a new Weighings
    ''' row dated on the sale; graded animals with no Dead Weight take it back from a weighing dated
    ''' on or after the sale, which is then deleted.
    ''' </summary>
    Public Sub Check_Sales()
        Dim Cntr As Integer, Cow As Short, SQLStg As String

        For Cow = 0 To UBound(T)
            Cntr = 0
            SQLStg = "SELECT * FROM [" & T(Cow) & "] WHERE [Live Flag] = 'D'"
            SQLStg = SQLStg & " AND [Date Sold] > #01/01/2008#"
            SQLStg = SQLStg & " AND [Date Sold] <= #" & Format_Date(Today) & "#"
            SQLStg = SQLStg & " ORDER BY [Ear Number] ASC"
            Animals.Open(SQLStg, cn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            Call Show_Status(T(Cow), "Verifying Animals", Animals.RecordCount)
            Do Until Animals.EOF
                ' A Grade of only spaces counts as blank.
                If Trim(Animals.Fields("Grade").Value) = "" Then
                    If Animals.Fields("Dead Weight").Value > 0 Then
                        SQLStg = "INSERT INTO [Weighings] ([Animal Number],[Date],[Sequence]"
                        SQLStg = SQLStg & ",[Weight Type],[Weight],[Creep Fed],[Comment])"
                        SQLStg = SQLStg & " VALUES (" & Animals.Fields("Animal Number").Value
                        SQLStg = SQLStg & ",#" & Format_Date(CDate(Animals.Fields("Date Sold").Value)) & "#"
                        SQLStg = SQLStg & "," & CStr(Get_NextSequence(cn, "Weighings", Animals.Fields("Animal Number").Value))
                        SQLStg = SQLStg & ",0," & Animals.Fields("Dead Weight").Value
                        ' Weight Type and Creep Fed are inserted as 0 and Comment as thirty
                        ' spaces.
                        SQLStg = SQLStg & ",0,'" & Space(30) & "')"
                        cn.Execute(SQLStg)
                        ' Clearing Dead Weight after the insert means a later run finds nothing
                        ' more to move for this animal.
                        Animals.Fields("Dead Weight").Value = 0
                        Animals.Fields("Last Weighed").Value = Animals.Fields("Date Sold").Value
                        Animals.Update()
                    End If
                Else
                    If Animals.Fields("Dead Weight").Value = 0 Then
                        SQLStg = "SELECT * FROM [Weighings] WHERE [Animal Number] = " & Animals.Fields("Animal Number").Value
                        SQLStg = SQLStg & " ORDER BY [Date] DESC"
                        Weighings.Open(SQLStg, cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)
                        If Weighings.EOF = False Then
                            ' Only the latest weighing is checked; if it predates the sale,
                            ' nothing changes.
                            If Weighings.Fields("Date").Value >= Animals.Fields("Date Sold").Value Then
                                Animals.Fields("Dead Weight").Value = Weighings.Fields("Weight").Value
                                ' After Delete the deleted row is still current, so MoveNext steps
                                ' to the next-latest weighing, whose date becomes Last Weighed;
                                ' with none left, Last Weighed gets the fixed date.
                                Weighings.Delete()
                                Weighings.MoveNext()
                                If Weighings.EOF = False Then
                                    Animals.Fields("Last Weighed").Value = Weighings.Fields("Date").Value
                                Else
                                    Animals.Fields("Last Weighed").Value = "01/01/1980"
                                End If
                                Animals.Update()
                            End If
                        End If
                        Weighings.Close()
                    End If
                End If
                Call Update_Status(Cntr)
                Cntr = Cntr + 1
                Animals.MoveNext()
            Loop
            Animals.Close()
        Next Cow
        frmMessage.Close()
    End Sub

    ''' <summary>
    ''' Clears Inseminator Used to six spaces on services whose bull, found in the bull table by
    ''' Bull Used, has a nonzero Bull Type. Services with a blank inseminator, or whose bull is not
    ''' found, keep their value.
    ''' </summary>
    Public Sub Check_Services()
        Dim Cntr As Integer = 0, SQLStg As String

        SQLStg = "SELECT * FROM [Services] ORDER BY [Date] ASC"
        ' Here Services is the outer cursor and Animals the inner lookup, the reverse of the other
        ' passes.
        Services.Open(SQLStg, cn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Call Show_Status("Processing", "Services", Services.RecordCount)
        Do Until Services.EOF
            If Trim(Services.Fields("Inseminator Used").Value) <> "" Then
                SQLStg = "SELECT *  FROM [Bull Records] WHERE [Animal Number] = " & Services.Fields("Bull Used").Value
                Animals.Open(SQLStg, cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)
                If Animals.EOF = False Then
                    If Animals.Fields("Bull Type").Value <> 0 Then
                        Services.Fields("Inseminator Used").Value = Space(6)
                        Services.Update()
                    End If
                End If
                Animals.Close()
            End If
            Call Update_Status(Cntr)
            Cntr = Cntr + 1
            Services.MoveNext()
        Loop
        Services.Close()
        frmMessage.Close()
    End Sub

End Module
