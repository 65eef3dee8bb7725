' Rebuilds the Action List table and adds up milk, yield and fertility figures in one pass over
' the cow records, then writes the summary tables. Process_ActionList opens the recording
' parameters, sets the shared date limits in Set_Limits and clears old figures. It then calls
' Get_Fertility (status above 0), Get_Milk, Get_Statistics and Get_Action for each cow with status
' below 10, in that order. Get_Milk reads the FCI that Get_Fertility leaves, and Get_Statistics
' reads the PDAT that Get_Statistics2 sets. The module-level recordsets, dates and the ST, Fert,
' YL, NY, YT, TS and NF arrays are shared state that the Get_ routines add into and the Print_
' routines read at the end. When Update_Milk is false, cow and group edits are not saved, and only
' the action list, the fertility table and the recording parameters are written.
Imports System.Math

Module basMilkRecording
    ''' <summary>
    ''' Each recordset is opened and closed inside the routine that uses it, so it must be closed
    ''' before the next call opens it again; Recording and Animals stay open for the whole pass in
    ''' Process_ActionList.
    ''' </summary>
    Dim Analysis As New ADODB.Recordset
    Dim Animals As New ADODB.Recordset
    Dim Calvings As New ADODB.Recordset
    Dim Groups As New ADODB.Recordset
    Dim Months As New ADODB.Recordset
    Dim Recording As New ADODB.Recordset
    Dim Snap As New ADODB.Recordset
    Dim Statistics As New ADODB.Recordset
    Dim Weeks As New ADODB.Recordset
    Dim Yields As New ADODB.Recordset

    Dim ActionListDate As Date
    ''' <summary>
    ''' Multiplier scales the counts Print_Yields adds; No_Of_Weeks is how far one recording moves
    ''' Lactation Week on, set by Set_Limits from ET.
    ''' </summary>
    Dim Multiplier, No_Of_Weeks As Short
    Dim Update_Milk As Boolean
    ''' <summary>
    ''' Fert holds fertility tallies at indexes 1 to 42; column 1 takes every case and column 2 only
    ''' those that also pass a later date test, and Print_Fertility writes them as Value 1 to Value
    ''' 84.
    ''' </summary>
    Dim Fert(,) As Single
    ''' <summary>
    ''' PS is the target days from calving to first service (60 when unset), and PS2 is PS plus 21.
    ''' </summary>
    Dim PS, PS2 As Single
    ''' <summary>
    ''' AD says whether the current cow had a new milk figure in this recording, ET is the day count
    ''' from the previous recording date to LDAT, and FIL is set when ET exceeds 10 so earlier weeks
    ''' get filled.
    ''' </summary>
    Dim AD As Boolean
    Dim ET As Integer
    Dim FIL As Boolean
    ''' <summary>
    ''' Set by Get_Fertility for statuses 2, 3 and 8 and read by Get_Milk for the same cow, so
    ''' Get_Fertility must run first.
    ''' </summary>
    Dim FCI As Single
    ''' <summary>
    ''' Per calving month 1 to 12, NF holds the FCI sum and count and TS the times-served sum and
    ''' cow count.
    ''' </summary>
    Dim NF(,) As Single
    ''' <summary>
    ''' ST is the 56-slot herd vector written as Value 1 to Value 56 of Weekly Statistics; slots 22
    ''' and 52 each pack two counts, one in the whole part and one in thousandths.
    ''' </summary>
    Public ST() As Single
    Dim TS(,) As Single
    ''' <summary>
    ''' YL and NY sum and count lactation yields by calving month and lactation group 1 to 6; YT
    ''' sums yield and counts cows by slot 1 to 24 (first-lactation months, then later-lactation
    ''' months), with 25 to 27 feeding the dry, culled and purchased totals.
    ''' </summary>
    Dim YL(,) As Single
    Dim NY(,) As Single
    Dim YT(,) As Single

    ''' <summary>
    ''' LDAT is the date the figures run to, ADAT the end of the action-list horizon, SDAT the
    ''' service year start, PB and PB2 are 28 and 56 days before LDAT, PDAT is the prior service
    ''' found by Get_Statistics2, and YDAT is the month Print_Yields writes to.
    ''' </summary>
    Dim ADAT, YDAT, LDAT, PB, PB2, PDAT, SDAT As Date
    ''' <summary>
    ''' Shared scratch date that the Check_ routines and Get_Statistics overwrite, so its value only
    ''' holds right after it is set.
    ''' </summary>
    Dim X As Date

    ''' <summary>
    ''' The date is 283 days after the last service and is listed as action 1 only when it is not
    ''' past ADAT; for example, a service on 1 March gives 8 December.
    ''' </summary>
    Sub Check_Calf()
        X = DateAdd(DateInterval.Day, 283, Animals.Fields("Last Served").Value)
        If X > ADAT Then Exit Sub
        Print_ActionList(X, 1)
    End Sub
    ''' <summary>
    ''' Action 9 is written for every cow with status above 7, with no ADAT check; a non-blank cull
    ''' code or no services gives 01/01/1980, otherwise the last service date is used.
    ''' </summary>
    Sub Check_Calving()
        If Trim(Animals.Fields("Cull Code").Value) <> "" Or Animals.Fields("Times Served").Value = 0 Then
            X = "01/01/1980"
        Else
            X = Animals.Fields("Last Served").Value
        End If
        Print_ActionList(X, 9)
    End Sub
    ''' <summary>
    ''' The date is 283 minus Dry Period days after the last service and is listed as action 2 if
    ''' within ADAT; Check_Calf is only reached when this date is on or before LDAT. For example,
    ''' Dry Period 60 gives 223 days.
    ''' </summary>
    Sub Check_Dry()
        X = DateAdd(DateInterval.Day, 283 - Recording.Fields("Dry Period").Value, Animals.Fields("Last Served").Value)
        If X > ADAT Then Exit Sub
        Print_ActionList(X, 2)
        If X > LDAT Then Exit Sub
        Check_Calf()
    End Sub
    ''' <summary>
    ''' Steps 21 days at a time from the last oestrus until strictly past LDAT and lists that date
    ''' as action 4 if it is not past ADAT. For example, oestrus on 1 March with LDAT 30 March gives
    ''' 22 March, then 12 April.
    ''' </summary>
    Sub Check_NotDry()
        ' A cow whose last oestrus is on or before 01/01/1980 gets no action 4.
        If CDate(Animals.Fields("Last Oestrus").Value) <= "01/01/1980" Then Exit Sub
        X = DateAdd(DateInterval.Day, 21, Animals.Fields("Last Oestrus").Value)
        Do Until X > LDAT
            X = DateAdd(DateInterval.Day, 21, X)
        Loop
        If X > ADAT Then Exit Sub
        Print_ActionList(X, 4)
    End Sub
    ''' <summary>
    ''' Finds the first 21-day step after the last service that is on or after LDAT and lists it as
    ''' action 3 when within ADAT; Check_PD2 is then called with that date on every path. For
    ''' example, a service on 1 March with LDAT 30 March and ADAT 13 April gives 22 March, then 12
    ''' April, which is listed.
    ''' </summary>
    Sub Check_PD()
        X = DateAdd(DateInterval.Day, 21, Animals.Fields("Last Served").Value)
        ' A turns False once a step lands past ADAT; Check_PD2 has then already run, so the
        ' routine exits without listing action 3.
        Dim A As Boolean = True
        If X > ADAT Then
            Check_PD2(X)
            A = False
        Else
            Do While X < LDAT And A = True
                X = DateAdd(DateInterval.Day, 21, X)
                If X > ADAT Then
                    Check_PD2(X)
                    A = False
                End If
            Loop
        End If
        If A = False Then Exit Sub
        Print_ActionList(X, 3)
        Check_PD2(X)
    End Sub
    ''' <summary>
    ''' Statuses 5 and 6 list action 6 on the date passed in, with no ADAT check, and a PD Period of
    ''' 0 goes straight to Check_Dry. Otherwise the date is PD Period days after the last service: a
    ''' date before LDAT goes to Check_PD3, a date past ADAT lists nothing, and a date in between
    ''' (LDAT included) becomes action 8.
    ''' </summary>
    Sub Check_PD2(ByVal X As Date)
        If Animals.Fields("Status").Value = 5 Or Animals.Fields("Status").Value = 6 Then
            Check_PDNeg(X)
            Exit Sub
        End If
        If Recording.Fields("PD Period").Value = 0 Then
            Check_Dry()
            Exit Sub
        End If
        ' The parameter X shadows the module-level X, so this assignment leaves the shared date
        ' untouched.
        X = DateAdd(DateInterval.Day, Recording.Fields("PD Period").Value, Animals.Fields("Last Served").Value)
        If X < LDAT Then
            Check_PD3(X)
            Exit Sub
        End If
        If X > ADAT Then Exit Sub
        Print_ActionList(X, 8)
    End Sub
    ''' <summary>
    ''' Lists the date as action 7 for status 7 and as action 5 otherwise, then goes on to
    ''' Check_Dry.
    ''' </summary>
    Sub Check_PD3(ByVal X As Date)
        If Animals.Fields("Status").Value = 7 Then
            Print_ActionList(X, 7)
        Else
            Print_ActionList(X, 5)
        End If
        Check_Dry()
    End Sub
    Sub Check_PDNeg(ByVal X As Date)
        Print_ActionList(X, 6)
    End Sub
    ''' <summary>
    ''' Dispatches by status: above 7 lists action 9 (and Check_Calf for 8), 2 and 3 go to
    ''' Check_Dry, 0 to Check_NotDry, 4 gets nothing, and every other status goes to Check_PD.
    ''' </summary>
    Sub Get_Action()
        If Animals.Fields("Status").Value > 7 Then
            Check_Calving()
            If Animals.Fields("Status").Value = 8 Then Check_Calf()
            Exit Sub
        End If
        If Animals.Fields("Status").Value <> 4 Then
            If Animals.Fields("Status").Value = 2 Or Animals.Fields("Status").Value = 3 Then
                Check_Dry()
            Else
                If Animals.Fields("Status").Value <> 0 Then
                    Check_PD()
                Else
                    Check_NotDry()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Adds services and one cow to TS for the calving month; for statuses 2, 3 and 8 it also sets
    ''' FCI to the days from calving to last service plus 283. For example, calved 1 January and
    ''' served 20 March (78 days) gives FCI 361, added to NF for month 1.
    ''' </summary>
    Sub Get_Fertility()
        Dim F As Short

        F = DateAndTime.Month(Animals.Fields("Last Calved").Value)
        TS(F, 1) = TS(F, 1) + Animals.Fields("Times Served").Value
        TS(F, 2) = TS(F, 2) + 1
        If Animals.Fields("Status").Value <> 8 Then
            If Animals.Fields("Status").Value <> 2 Then
                If Animals.Fields("Status").Value <> 3 Then Exit Sub
            End If
        End If
        FCI = DateDiff(DateInterval.Day, Animals.Fields("Last Calved").Value, Animals.Fields("Last Served").Value) + 283
        NF(F, 1) = NF(F, 1) + FCI
        NF(F, 2) = NF(F, 2) + 1
    End Sub
    ''' <summary>
    ''' Adds one cow's milk to the herd totals and moves her recording forward: Milk Input becomes
    ''' Current Recording, and Total Yield, Weeks &lt; Par and Lactation Week are updated. It also
    ''' writes weekly figures and group totals and tallies calving intervals, FCI and lactation
    ''' yields. Field edits are saved at the end only when Update_Milk is set and cancelled
    ''' otherwise. The Calvings recordset is opened near the start and closed near the end under the
    ''' same lactation test, so the two tests must stay in step.
    ''' </summary>
    Sub Get_Milk()
        Dim C, CY, OCY, OLN, I As Short
        Dim Y, Milk As Single
        Dim ST1 As String

        ST(1) = ST(1) + 1
        ST(8) = ST(8) + Animals.Fields("Lactation Number").Value
        ' A calving on or after the previous recording date and before LDAT adds 1 to ST(52), and
        ' a first lactation adds 0.001 more, which Print_Months splits back apart; for example, 5
        ' calvings with 2 first lactations give 5.002.
        If CDate(Animals.Fields("Last Calved").Value) >= CDate(Recording.Fields("Previous Recording Date").Value) Then
            If CDate(Animals.Fields("Last Calved").Value) < LDAT Then
                ST(52) = ST(52) + 1
                If Animals.Fields("Lactation Number").Value = 1 Then ST(52) = ST(52) + 0.001
            End If
        End If
        '   Get milking figures for calculating yields, days in milk etc.
        OLN = Math.Min(2, Animals.Fields("Lactation Number").Value)
        OCY = Animals.Fields("Lactation Number").Value
        ' Opens the calving record with Sequence one below the current lactation, read later for
        ' the calving interval and previous lactation yield.
        If OCY > 1 Then
            ST1 = "SELECT * FROM [Calvings] WHERE [Animal Number] = " & Animals.Fields("Animal Number").Value
            ST1 = ST1 & " AND [Sequence] = " & OCY - 1
            Calvings.Open(ST1, cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)
        End If
        '   Check whether culled, thus current devoid of data
        If Animals.Fields("Status").Value > 7 Then
            ST(6) = ST(6) + 1
        Else
            '   Get animal records produced during past year
            ST(30) = ST(30) + Animals.Fields("Current Concentrates").Value
            Milk = Animals.Fields("Milk Input").Value
            '   Check if personal best is achieved
            If Milk > Animals.Fields("Peak Yield").Value Then Animals.Fields("Peak Yield").Value = Milk
            '   Check if current milk recording has been lost
            If Milk = 0 Then
                Milk = Animals.Fields("Current Recording").Value
                AD = False
            Else
                Animals.Fields("Previous Recording").Value = Animals.Fields("Current Recording").Value
                Animals.Fields("Current Recording").Value = Milk
                AD = True
                Animals.Fields("Milk Input").Value = 0
            End If
            ' CY selects later-lactation (1) or first-lactation (2) slots: ST(2)/ST(3) milk,
            ' ST(4)/ST(5) cows, ST(10)/ST(11) count and ST(12)/ST(13) sum of peak yields of 15 or
            ' more.
            If Animals.Fields("Lactation Number").Value = 1 Then
                CY = 2
            Else
                CY = 1
            End If
            If Animals.Fields("Peak Yield").Value >= 15 Then
                ST(11 + CY) = ST(11 + CY) + Animals.Fields("Peak Yield").Value
                ST(9 + CY) = ST(9 + CY) + 1
            End If
            '   Group animals by lactation number and ET
            ST(1 + CY) = ST(1 + CY) + Milk
            ST(3 + CY) = ST(3 + CY) + 1
            '   Calculate yield to date in current lactation
            If CDate(Animals.Fields("Last Calved").Value) > CDate(Recording.Fields("Previous Recording Date").Value) Then
                '   For cows calved since last action list recorded
                '   production is calculated to 3 days before last recording
                Y = Math.Max(DateDiff(DateInterval.Day, Animals.Fields("Last Calved").Value, LDAT) - 3, 0) * Milk
                Animals.Fields("Total Yield").Value = Y
            Else
                '   For cows calved before the last action list, previous yield
                '   is updated to 305 days assuming average milk
                X = DateAdd(DateInterval.Day, 305, Animals.Fields("Last Calved").Value)
                If X > CDate(Recording.Fields("Previous Recording Date").Value) And X <= LDAT Then Animals.Fields("305 Day Yield").Value = Animals.Fields("Total Yield").Value
                '   For all cows old total current lactation production is updated
                '   using average milk
                If Animals.Fields("Lactation Week").Value < 3 Then
                    Y = Math.Max(4 - DateDiff(DateInterval.Day, Animals.Fields("Last Calved").Value, Recording.Fields("Previous Recording Date").Value), 0)
                Else
                    Y = 0
                End If
                Y = Int((ET - Y) * Milk + 0.5)
                If AD = True Then
                    Animals.Fields("Total Yield").Value = Animals.Fields("Total Yield").Value + Y
                    ' Compares the daily change with the trigger: 30 falling to 23 over 7 days is
                    ' -1 a day, below a trigger of 0.5, so Weeks < Par grows, while any smaller
                    ' fall resets it to 0.
                    If (Milk - Animals.Fields("Previous Recording").Value) / ET < -Recording.Fields("Drop in Yield Trigger").Value Then
                        Animals.Fields("Weeks < Par").Value = Animals.Fields("Weeks < Par").Value + 1
                    Else
                        Animals.Fields("Weeks < Par").Value = 0
                    End If
                    Animals.Fields("Lactation Week").Value = Animals.Fields("Lactation Week").Value + No_Of_Weeks
                End If
            End If
            ' When updating, writes the figure into Weekly Figures (Type 1) for lactation weeks 1
            ' to 44, updating a found row or adding one; with FIL set the two weeks before get the
            ' same figure too, so ET 14 in week 10 writes weeks 8, 9 and 10.
            If Animals.Fields("Lactation Week").Value > 0 And Animals.Fields("Lactation Week").Value < 45 And Update_Milk = True Then
                If FIL = True Then
                    I = Math.Max(1, Animals.Fields("Lactation Week").Value - 2)
                Else
                    I = Animals.Fields("Lactation Week").Value
                End If
                For C = I To Animals.Fields("Lactation Week").Value
                    ST1 = "SELECT * FROM [Weekly Figures] WHERE [Animal Number] = " & Animals.Fields("Animal Number").Value
                    ST1 = ST1 & " AND [Lactation Number] = " & Animals.Fields("Lactation Number").Value
                    ST1 = ST1 & " AND [Type] = 1 AND [Sequence] = " & C
                    Weeks.Open(ST1, cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)
                    If Weeks.EOF Then
                        Weeks.AddNew()
                        Weeks.Fields("Animal Number").Value = Animals.Fields("Animal Number").Value
                        Weeks.Fields("Lactation Number").Value = Animals.Fields("Lactation Number").Value
                        Weeks.Fields("Type").Value = 1
                        Weeks.Fields("Sequence").Value = C
                    End If
                    Weeks.Fields("Value").Value = Milk
                    Weeks.Update()
                    Weeks.Close()
                Next
            End If

            ' The slot is the calving month for first lactations and 12 plus it for later ones; Y
            ' is the new total for cows calved since the previous recording and the period
            ' increment otherwise, and it is added whether or not AD is set.
            C = 12 * (OLN - 1) + DateAndTime.Month(Animals.Fields("Last Calved").Value)
            If C > 0 Then
                YT(C, 1) = YT(C, 1) + Y
                YT(C, 2) = YT(C, 2) + 1
            End If

            ' Single quotes in the group code are doubled for the SQL literal; an unknown code or
            ' a non-updating run leaves groups untouched, but the recordset is always closed.
            ST1 = "SELECT * FROM [Group Codes] WHERE [Code] = '" & Replace(Animals.Fields("Current Group").Value & "", "'", "''") & "'"
            Groups.Open(ST1, cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)
            If Groups.EOF = False And Update_Milk = True Then
                Groups.Fields("Total Milk").Value = Groups.Fields("Total Milk").Value + Milk
                Groups.Fields("Total Cows").Value = Groups.Fields("Total Cows").Value + 1
                Groups.Fields("Total Concs").Value = Groups.Fields("Total Concs").Value + Animals.Fields("Current Concentrates").Value
                Groups.Update()
            End If
            Groups.Close()
        End If

        ' For later lactations the days between the previous and current calving are summed in
        ' ST(17), counted in ST(18) and squared into ST(19), enough for a mean and spread.
        OCY = Animals.Fields("Lactation Number").Value
        If OCY > 1 Then
            Y = DateDiff(DateInterval.Day, Calvings.Fields("Date").Value, Animals.Fields("Last Calved").Value)
            ST(17) = ST(17) + Y
            ST(18) = ST(18) + 1
            ST(19) = ST(19) + Y * Y
        End If

        ' FCI is the value Get_Fertility set for this cow, since both test the same statuses; it
        ' is summed, counted and squared into ST(14) to ST(16).
        If Animals.Fields("Status").Value = 2 Or Animals.Fields("Status").Value = 3 Or Animals.Fields("Status").Value = 8 Then
            Y = FCI
            ST(14) = ST(14) + Y
            ST(15) = ST(15) + 1
            ST(16) = ST(16) + Y * Y
            ST(23) = ST(23) + 1
        Else
            If Animals.Fields("Times Served").Value > 0 Then ST(25) = ST(25) + 1
        End If
        ST(24) = ST(24) + Animals.Fields("Times Served").Value

        ' Chooses the lactation yield to tally: the current lactation when it is over (status
        ' above 7 or past week 43, freezing the 305-day yield from the total if 0), otherwise the
        ' previous calving's 305-day yield or its total when that is 0. C stays 0 for a
        ' first-lactation cow still milking, so nothing is tallied.
        C = 0
        If Animals.Fields("Status").Value > 7 Or Animals.Fields("Lactation Week").Value > 43 Then
            If Animals.Fields("305 Day Yield").Value = 0 Then Animals.Fields("305 Day Yield").Value = Animals.Fields("Total Yield").Value
            C = DateAndTime.Month(Animals.Fields("Last Calved").Value)
            Y = Animals.Fields("305 Day Yield").Value
        Else
            If OCY > 1 Then
                OCY = OCY - 1
                C = DateAndTime.Month(Calvings.Fields("Date").Value)
                If Calvings.Fields("305 Day Yield").Value = 0 Then
                    Y = Calvings.Fields("Total Yield").Value
                Else
                    Y = Calvings.Fields("305 Day Yield").Value
                End If
                If Animals.Fields("Lactation Number").Value = 2 Then OLN = 1
            End If
        End If
        If Animals.Fields("Lactation Number").Value > 1 Then Calvings.Close()
        ' Lactation groups above 6 share group 6; ST(28)/ST(29) count and ST(26)/ST(27) sum yields
        ' by OLN, which was set to 1 when the previous lactation was the first.
        If C > 0 Then
            OCY = Math.Min(6, OCY)
            YL(C, OCY) = YL(C, OCY) + Y
            NY(C, OCY) = NY(C, OCY) + 1
            ST(27 + OLN) = ST(27 + OLN) + 1
            ST(25 + OLN) = ST(25 + OLN) + Y
        End If

        ' On a non-updating run the edits made above are cancelled, leaving the cow record as
        ' read.
        If Update_Milk = True Then
            Animals.Update()
        ElseIf Animals.EditMode <> ADODB.EditModeEnum.adEditNone Then
            Animals.CancelUpdate()
        End If
    End Sub
    ''' <summary>
    ''' Adds one cow's service results to the fertility tallies. A never-served cow with status 0
    ''' counts in Fert(14) once past PS days, and every never-served cow then skips to the final
    ''' ST(22) check. For served cows it gathers the service history through Get_Statistics2 and
    ''' counts conceptions by number of services. It also records the days to a service made since
    ''' the previous recording.
    ''' </summary>
    Sub Get_Statistics()
        Dim C, E As Short
        Dim GI As Short

        C = Animals.Fields("Times Served").Value
        If C = 0 Then
            If Animals.Fields("Status").Value = 0 Then
                If DateDiff(DateInterval.Day, Animals.Fields("Last Calved").Value, LDAT) >= PS Then Fert(14, 1) = Fert(14, 1) + 1
            End If
            GoTo 5
        End If
        If Animals.Fields("Butterfat").Value > 0 Then
            ST(50) = ST(50) + Animals.Fields("Butterfat").Value
            ST(51) = ST(51) + 1
        End If

        ' Must run first, since the code below reads the PDAT it leaves.
        Get_Statistics2()
        ' Statuses 2, 3 and 8 with last service between SDAT and PB add to Fert 22 to 24 (count,
        ' services, calving-to-last-service days) and to Fert 31 to 36 by services capped at 6;
        ' column 2 repeats those served after PB2. C stays capped for the rest of the routine.
        If Animals.Fields("Status").Value = 2 Or Animals.Fields("Status").Value = 3 Or Animals.Fields("Status").Value = 8 Then
            If CDate(Animals.Fields("Last Served").Value) <= PB And CDate(Animals.Fields("Last Served").Value) >= SDAT Then
                Fert(22, 1) = Fert(22, 1) + 1
                Fert(23, 1) = Fert(23, 1) + C
                GI = DateDiff(DateInterval.Day, Animals.Fields("Last Calved").Value, Animals.Fields("Last Served").Value)
                Fert(24, 1) = Fert(24, 1) + GI
                If C > 6 Then C = 6
                E = 30 + C
                Fert(E, 1) = Fert(E, 1) + 1
                If CDate(Animals.Fields("Last Served").Value) > PB2 Then
                    Fert(22, 2) = Fert(22, 2) + 1
                    Fert(23, 2) = Fert(23, 2) + C
                    Fert(24, 2) = Fert(24, 2) + GI
                    Fert(E, 2) = Fert(E, 2) + 1
                End If
            End If
        Else
            ' Statuses 1 and 7 in the same window count in Fert 37 to 42 by services, capped at 6.
            If CDate(Animals.Fields("Last Served").Value) <= PB And CDate(Animals.Fields("Last Served").Value) >= SDAT Then
                If Animals.Fields("Status").Value = 1 Or Animals.Fields("Status").Value = 7 Then
                    E = Math.Min(6, C)
                    E = E + 36
                    Fert(E, 1) = Fert(E, 1) + 1
                    If CDate(Animals.Fields("Last Served").Value) > PB2 Then Fert(E, 2) = Fert(E, 2) + 1
                End If
            End If
        End If

        ' A service since the previous recording counts in ST(20), and ST(21) sums the days to it
        ' from the later of PDAT and last oestrus for repeat services, or from last oestrus for a
        ' first; a single service with oestrus 01/01/1980 is skipped.
        If CDate(Animals.Fields("Last Served").Value) > CDate(Recording.Fields("Previous Recording Date").Value) And CDate(Animals.Fields("Last Served").Value) <= LDAT Then
            If C > 1 Or CDate(Animals.Fields("Last Oestrus").Value) <> "01/01/1980" Then
                E = C - 1
                If E > 0 Then
                    If PDAT > CDate(Animals.Fields("Last Oestrus").Value) Then
                        X = PDAT
                    Else
                        X = Animals.Fields("Last Oestrus").Value
                    End If
                Else
                    X = Animals.Fields("Last Oestrus").Value
                End If
                ST(20) = ST(20) + 1
                ST(21) = ST(21) + DateDiff(DateInterval.Day, X, Animals.Fields("Last Served").Value)
            End If
        End If

5:      If Animals.Fields("Status").Value <> 4 And Animals.Fields("Status").Value <> 9 And DateDiff(DateInterval.Day, Animals.Fields("Last Calved").Value, LDAT) >= PS Then
            ' Cows past PS days since calving, except statuses 4 and 9, add 1 to ST(22), and 0.001
            ' more if first served within PS2 days of calving (81 when PS is 60); the sum is
            ' rounded to 3 places after each step.
            ST(22) = ST(22) + 1
            If C > 0 Then
                If DateDiff(DateInterval.Day, Animals.Fields("Last Calved").Value, Animals.Fields("First Served").Value) <= PS2 Then ST(22) = Round(ST(22) + 0.001, 3)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Walks this cow's type 1 services since her last calving in date order. The first service
    ''' adds calving-to-first-service days to Fert 1 and 2 and a 15-day band in Fert 3 to 11. Each
    ''' later service bands the gap from the prior one into Fert 15 to 19. Every service between
    ''' SDAT and PB is also counted by its number in Fert 25 to 30. PDAT is left at the first
    ''' service or the latest one before Last Served, for Get_Statistics to read.
    ''' </summary>
    Sub Get_Statistics2()
        Dim E As Short
        Dim J As Integer
        Dim ST1 As String
        Dim GI As Short
        Dim PSERV As Short
        Dim FP As Boolean

        '   Get services since last calvings
        ST1 = "SELECT * FROM [Services] WHERE [Animal Number] = " & Animals.Fields("Animal Number").Value
        ST1 = ST1 & " AND [Date] > #" & Format_Date(Animals.Fields("Last Calved").Value) & "#"
        ST1 = ST1 & " AND [Service Type] = 1"
        '   Sort by date of service
        ST1 = ST1 & " ORDER BY [Date] ASC"
        J = 0
        PDAT = "01/01/1980"
        ' FP is set when the last service is after PB, and it puts every gap band for this cow
        ' into column 2 as well.
        FP = CDate(Animals.Fields("Last Served").Value) > PB
        Snap.Open(ST1, cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)
        Do Until Snap.EOF
            J = J + 1
            If J = 1 Then
                PDAT = Snap.Fields("Date").Value
                If CDate(Snap.Fields("Date").Value) >= SDAT Then
                    GI = DateDiff(DateInterval.Day, Animals.Fields("Last Calved").Value, Snap.Fields("Date").Value)
                    Fert(1, 1) = Fert(1, 1) + GI
                    Fert(2, 1) = Fert(2, 1) + 1
                    ' Up to 45 days falls in band 3, each further 15 days adds one, and 151 days
                    ' or more gives 11; for example, 50 days gives Int(64 / 15) = 4.
                    E = Int((GI + 14) / 15)
                    If E < 3 Then E = 3
                    If E > 11 Then E = 11
                    Fert(E, 1) = Fert(E, 1) + 1
                    If CDate(Snap.Fields("Date").Value) > PB Then
                        Fert(1, 2) = Fert(1, 2) + GI
                        Fert(2, 2) = Fert(2, 2) + 1
                        Fert(E, 2) = Fert(E, 2) + 1
                    End If
                End If
            Else
                If PDAT >= SDAT Then
                    GI = DateDiff(DateInterval.Day, PDAT, Snap.Fields("Date").Value)
                    ' Gap bands: under 18 days gives Fert 15, 18 to 24 gives 16, 25 to 35 gives
                    ' 17, 36 to 48 gives 18, and 49 or more gives 19.
                    PSERV = 5
                    If GI < 49 Then PSERV = 4
                    If GI < 36 Then PSERV = 3
                    If GI < 25 Then PSERV = 2
                    If GI < 18 Then PSERV = 1
                    PSERV = PSERV + 14
                    Fert(PSERV, 1) = Fert(PSERV, 1) + 1
                    If FP = True Then Fert(PSERV, 2) = Fert(PSERV, 2) + 1
                End If
                ' PDAT only moves to services dated before Last Served, so with several services
                ' it ends at the latest one before the last.
                If CDate(Snap.Fields("Date").Value) < CDate(Animals.Fields("Last Served").Value) Then PDAT = Snap.Fields("Date").Value
            End If
            If CDate(Snap.Fields("Date").Value) <= PB And CDate(Snap.Fields("Date").Value) >= SDAT Then
                ' The first to fifth services land in Fert 25 to 29, and every later one in Fert
                ' 30.
                GI = Math.Min(24 + J, 30)
                Fert(GI, 1) = Fert(GI, 1) + 1
                If CDate(Snap.Fields("Date").Value) > PB2 Then Fert(GI, 2) = Fert(GI, 2) + 1
            End If
            Snap.MoveNext()
        Loop
        Snap.Close()
    End Sub
    ''' <summary>
    ''' Inserts one Action List row with the cow number, the date as a #-delimited literal and the
    ''' action code; Reset_Figures empties the table at the start of each run.
    ''' </summary>
    Sub Print_ActionList(ByVal Action_Date As Date, ByVal Action As Short)
        Dim ST1 As String

        ST1 = "INSERT INTO [Action List] ([Animal Number],[Date],[Action])"
        ST1 = ST1 & " VALUES (" & Animals.Fields("Animal Number").Value & ",#" & Format_Date(Action_Date) & "#," & Action
        ST1 = ST1 & ")"
        cn.Execute(ST1)
    End Sub
    ''' <summary>
    ''' Rebuilds Monthly Averages with one row per calving month: mean yield (divided by at least 1,
    ''' so an empty group gives 0) and count for groups 1 to 6, then the TS and NF sums and counts.
    ''' Str puts a space before positive numbers, so the columns are named like [Quantity 1].
    ''' </summary>
    Sub Print_Averages()
        Dim C, I As Short
        Dim ST1 As String

        ST1 = "DELETE * FROM [Monthly Averages]"
        cn.Execute(ST1)
        For C = 1 To 12
            ST1 = "INSERT INTO [Monthly Averages] ([Month]"
            For I = 1 To 6
                ST1 = ST1 & ",[Quantity" & Str(I) & "],[Value" & Str(I) & "]"
            Next
            ST1 = ST1 & ",[Times Served],[Total Served],[FCI],[Total FCI])"
            ST1 = ST1 & " VALUES (" & C
            For I = 1 To 6
                ST1 = ST1 & "," & YL(C, I) / Math.Max(NY(C, I), 1)
                ST1 = ST1 & "," & NY(C, I)
            Next
            ST1 = ST1 & "," & TS(C, 1) & "," & TS(C, 2) & "," & NF(C, 1) & "," & NF(C, 2) & ")"
            cn.Execute(ST1)
        Next
    End Sub
    ''' <summary>
    ''' Replaces the single Fertility Statistics row, with column 1 of Fert in Value 1 to 42 and
    ''' column 2 in Value 43 to 84; the comma test leaves none after the 84th value.
    ''' </summary>
    Sub Print_Fertility()
        Dim C, I As Short
        Dim ST1 As String

        ST1 = "DELETE * FROM [Fertility Statistics]"
        cn.Execute(ST1)
        ST1 = "INSERT INTO [Fertility Statistics] ("
        For C = 1 To 84
            ST1 = ST1 & "[Value" & Str(C) & "]"
            If C < 84 Then ST1 = ST1 & ","
        Next
        ST1 = ST1 & ") VALUES ("
        For C = 1 To 2
            For I = 1 To 42
                ST1 = ST1 & Fert(I, C)
                If C = 1 Or I < 42 Then ST1 = ST1 & ","
            Next
        Next
        ST1 = ST1 & ")"
        cn.Execute(ST1)
    End Sub
    ''' <summary>
    ''' Replaces the Group Statistics rows for LDAT with each group's totals from Get_Milk, so a
    ''' rerun for the same date does not duplicate them.
    ''' </summary>
    Sub Print_Groups()
        Dim ST1 As String

        ST1 = "DELETE * FROM [Group Statistics] WHERE [Date] = #" & Format_Date(LDAT) & "#"
        cn.Execute(ST1)
        ST1 = "SELECT * FROM [Group Codes]"
        Groups.Open(ST1, cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)
        Do Until Groups.EOF
            ST1 = "INSERT INTO [Group Statistics] ([Date],[Group Code],[Total Milk]"
            ST1 = ST1 & ",[Total Cows],[Total Concs])"
            ST1 = ST1 & " VALUES (#" & Format_Date(LDAT) & "#,'" & Replace(Groups.Fields("Code").Value & "", "'", "''") & "'"
            ST1 = ST1 & "," & Groups.Fields("Total Milk").Value & "," & Groups.Fields("Total Cows").Value
            ST1 = ST1 & "," & Groups.Fields("Total Concs").Value & ")"
            cn.Execute(ST1)
            Groups.MoveNext()
        Loop
        Groups.Close()
    End Sub
    ''' <summary>
    ''' Appends a Monthly Figures row for LDAT's month with the next Sequence (highest plus 1, or 1)
    ''' and herd totals from ST; ST(52) is split into the whole part and the thousandths times 1000,
    ''' so 5.002 gives 5 and 2.
    ''' </summary>
    Sub Print_Months()
        Dim C, I As Short
        Dim A(5) As Single
        Dim ST1 As String

        ST1 = "SELECT * FROM [Monthly Figures] WHERE [Year] = " & Year(LDAT)
        ST1 = ST1 & " AND [Month] = " & Month(LDAT)
        ST1 = ST1 & " ORDER BY [Sequence] DESC"
        Months.Open(ST1, cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)
        If Months.EOF = False Then
            I = Months.Fields("Sequence").Value + 1
        Else
            I = 1
        End If
        Months.AddNew()
        Months.Fields("Year").Value = Year(LDAT)
        Months.Fields("Month").Value = Month(LDAT)
        Months.Fields("Sequence").Value = I
        Months.Fields("Total Cows").Value = ST(1)
        Months.Fields("Total In Milk").Value = ST(4) + ST(5)
        Months.Fields("Total Culled").Value = ST(43)
        Months.Fields("Total Purchased").Value = (ST(52) - Int(ST(52))) * 1000
        Months.Fields("Total Calvings").Value = Int(ST(52))
        Months.Fields("Total Milk").Value = ST(2) + ST(3)
        Months.Fields("Total Other Milk").Value = 0
        Months.Fields("Milk Quota").Value = 0
        Months.Fields("Milk Price").Value = 0
        For C = 1 To 5
            A(C) = 0
        Next
        ' Milk quality comes from the latest Herd Milk Analysis on or before LDAT, and only when
        ' it is less than 7 days old; otherwise those fields stay 0.
        ST1 = "SELECT * FROM [Herd Milk Analysis] WHERE [Date] <= #" & Format_Date(LDAT) & "#"
        ST1 = ST1 & " ORDER BY [Date] DESC"
        Analysis.Open(ST1, cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)
        If Analysis.EOF = False Then
            If DateDiff(DateInterval.Day, Analysis.Fields("Date").Value, LDAT) < 7 Then
                A(1) = Analysis.Fields("Butterfat").Value
                A(2) = Analysis.Fields("Protein").Value
                A(3) = Analysis.Fields("Lactose").Value
                A(4) = Analysis.Fields("Cell Count").Value
                A(5) = Analysis.Fields("Bacterial Count").Value
            End If
        End If
        Analysis.Close()
        Months.Fields("Butterfat").Value = A(1)
        Months.Fields("Protein").Value = A(2)
        Months.Fields("Lactose").Value = A(3)
        Months.Fields("Cell Count").Value = A(4)
        Months.Fields("Bacterial Count").Value = A(5)
        Months.Fields("Total Concs").Value = 0
        Months.Fields("Cost of Concs").Value = 0
        Months.Fields("ME of Concs").Value = 0
        Months.Fields("DM of Concs").Value = 0
        Months.Fields("Total Other Concs").Value = 0
        Months.Fields("Cost of Other Concs").Value = 0
        Months.Fields("ME of Other Concs").Value = 0
        Months.Fields("DM of Other Concs").Value = 0
        Months.Fields("Total Other Feeds").Value = 0
        Months.Fields("Cost of Other Feeds").Value = 0
        Months.Fields("ME of Other Feeds").Value = 0
        Months.Fields("DM of Other Feeds").Value = 0
        Months.Update()
        Months.Close()
    End Sub
    ''' <summary>
    ''' Writes ST into the Weekly Statistics row for LDAT. A new date first appends Monthly Figures
    ''' and the yield tallies. An existing row skips those and adds its stored Value 43 into ST(43)
    ''' before being overwritten.
    ''' </summary>
    Sub Print_Statistics()
        Dim C As Short
        Dim ST1 As String

        ST1 = "SELECT * FROM [Weekly Statistics] WHERE [Date] = #" & Format_Date(LDAT) & "#"
        Statistics.Open(ST1, cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)
        If Statistics.EOF = True Then
            Statistics.AddNew()
            Statistics.Fields("Date").Value = LDAT
            Print_Months()
            C = Month(LDAT)
            ' When the period crosses a month end, Multiplier is the days up to that month end
            ' over ET, rounded to a whole number with halves going to even; the earlier month gets
            ' Print_Yields with it and LDAT's month gets 1 minus it. For example, 28 January to 4
            ' February is 3 / 7, rounding to 0, so only February is written, with 1.
            YDAT = Recording.Fields("Previous Recording Date").Value
            If C <> Month(YDAT) Then
                C = Year(YDAT)
                Dim CM As Short = Month(YDAT)
                CM = CM + 1
                If CM > 12 Then
                    CM = 1
                    C = C + 1
                End If
                Dim LastDay As Date = DateAdd(DateInterval.Day, -1, DateSerial(C, CM, 1))
                If ET <> 0 Then
                    Multiplier = Round(DateDiff(DateInterval.Day, YDAT, LastDay) / ET)
                Else
                    Multiplier = 0
                End If
                If Multiplier <> 0 Then Print_Yields()
                Multiplier = 1 - Multiplier
            Else
                Multiplier = 1
            End If
            YDAT = LDAT
            Print_Yields()
        Else
            ST(43) = ST(43) + Statistics.Fields("Value 43").Value
        End If

        ' A nonzero Recording Total Milk replaces ST(9) before the write; Process_ActionList
        ' clears it afterwards.
        If Recording.Fields("Total Milk").Value <> 0 Then ST(9) = Recording.Fields("Total Milk").Value

        For C = 1 To 56
            Statistics.Fields("Value" & Str(C)).Value = ST(C)
        Next
        Statistics.Update()
        Statistics.Close()
    End Sub
    ''' <summary>
    ''' Adds YT into the Monthly Yields row with Sequence 1 for YDAT's month, creating it zeroed if
    ''' missing; only the Quantity columns are scaled by Multiplier, while Value and the totals are
    ''' added in full on each call, and Total Entries counts the calls.
    ''' </summary>
    Sub Print_Yields()
        Dim C As Short
        Dim ST1, ST2 As String

        ST1 = "SELECT * FROM [Monthly Yields] WHERE [Year] = " & Year(YDAT)
        ST1 = ST1 & " AND [Month] = " & Month(YDAT) & " AND [Sequence] =1"
        Yields.Open(ST1, cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)
        If Yields.EOF = True Then
            Yields.AddNew()
            Yields.Fields("Year").Value = Year(YDAT)
            Yields.Fields("Month").Value = Month(YDAT)
            Yields.Fields("Sequence").Value = 1
            For C = 1 To 24
                ST2 = Str(C)
                Yields.Fields("Quantity" & ST2).Value = 0
                Yields.Fields("Value" & ST2).Value = 0
            Next
            Yields.Fields("Total Dry").Value = 0
            Yields.Fields("Total Culled").Value = 0
            Yields.Fields("Total Purchased").Value = 0
            Yields.Fields("Total Entries").Value = 0
        End If
        For C = 1 To 24
            ST2 = Str(C)
            Yields.Fields("Quantity" & ST2).Value = Yields.Fields("Quantity" & ST2).Value + Multiplier * YT(C, 2)
            Yields.Fields("Value" & ST2).Value = Yields.Fields("Value" & ST2).Value + YT(C, 1)
        Next
        Yields.Fields("Total Dry").Value = Yields.Fields("Total Dry").Value + YT(25, 1)
        Yields.Fields("Total Culled").Value = Yields.Fields("Total Culled").Value + YT(26, 1)
        Yields.Fields("Total Purchased").Value = Yields.Fields("Total Purchased").Value + YT(27, 1)
        Yields.Fields("Total Entries").Value = Yields.Fields("Total Entries").Value + 1
        Yields.Update()
        Yields.Close()
    End Sub
    ''' <summary>
    ''' ReDim without Preserve zeroes every tally array, so no figures carry over between runs.
    ''' Update_Milk must be set before Set_Limits, which chooses LDAT from it. The static cursor
    ''' gives a RecordCount for the progress display. Cows with status 10 or more are only changed
    ''' from Live Flag L to D and counted as culled, and only when updating.
    ''' </summary>
    Public Sub Process_ActionList(ByVal Update As Boolean)
        Dim I As Integer
        Dim ST1 As String
        ReDim ST(56), NF(12, 2), TS(12, 2), YL(12, 6), NY(12, 6), YT(30, 2), Fert(42, 2)

        Update_Milk = Update
        ST1 = "SELECT * FROM [Recording Parameters]"
        Recording.Open(ST1, cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)

        Call Set_Limits()
        Call Reset_Figures()
        I = 0
        ST1 = "SELECT * FROM [Cow Records] ORDER BY [Ear Number] ASC"
        Animals.Open(ST1, cn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Call Show_Status("Processing", "Action List", Animals.RecordCount, False)
        Do Until Animals.EOF
            If Animals.Fields("Status").Value < 10 Then
                If Animals.Fields("Status").Value > 0 Then
                    Call Get_Fertility()
                End If
                Call Get_Milk()
                Call Get_Statistics()
                Call Get_Action()
            Else
                If Animals.Fields("Live Flag").Value = "L" And Update_Milk = True Then
                    Animals.Fields("Live Flag").Value = "D"
                    Animals.Update()
                    ST(43) = ST(43) + 1
                    YT(26, 1) = YT(26, 1) + 1
                End If
            End If
            Call Update_Status(I)
            I = I + 1
            Animals.MoveNext()
        Loop
        Animals.Close()

        ' The fertility table is written on every run; averages, group and weekly statistics only
        ' when updating.
        Call Print_Fertility()
        If Update_Milk = True Then
            Call Print_Averages()
            Call Print_Groups()
            Call Print_Statistics()
        End If
        ' MilkFlag nonzero clears the current recording date; otherwise the current action list
        ' date moves into Last Action List Date. Either way the current action list date and Total
        ' Milk are then cleared.
        If MilkFlag <> 0 Then
            Recording.Fields("Current Recording Date").Value = "01/01/1980"
        Else
            Recording.Fields("Last Action List Date").Value = Recording.Fields("Current Action List Date").Value
        End If
        Recording.Fields("Current Action List Date").Value = "01/01/1980"
        Recording.Fields("Total Milk").Value = 0
        Recording.Update()
        Recording.Close()
    End Sub
    ''' <summary>
    ''' Always empties the action list; when updating it also zeroes feed budgets, deletes the group
    ''' code "0000" padded to 6 characters, and zeroes group totals so Get_Milk adds from nothing.
    ''' </summary>
    Sub Reset_Figures()
        Dim ST1 As String
        ST1 = "DELETE * FROM [Action List]"
        cn.Execute(ST1)
        If Update_Milk = True Then
            ST1 = "UPDATE [Feed Usage] SET [Budget Quantity] = 0"
            cn.Execute(ST1)
            ST1 = "DELETE * FROM [Group Codes] WHERE [Code] = '" & LSet("0000", 6) & "'"
            cn.Execute(ST1)
            ST1 = "UPDATE [Group Codes] SET [Total Milk] = 0, [Total Cows] = 0, [Total Concs] = 0"
            ST1 = ST1 & ",[Cost of Concs] = 0, [Total Other Concs] = 0, [Cost of Other Concs] = 0"
            ST1 = ST1 & ",[Milk Correction] = 0, [Parlour Concs] = 0, [Parlour Concs Value] = 0"
            ST1 = ST1 & ",[Other Concs] = 0, [Other Concs Value] = 0"
            cn.Execute(ST1)
        End If
    End Sub
    ''' <summary>
    ''' Reads Recording, so it must follow opening that recordset and setting Update_Milk.
    ''' </summary>
    Sub Set_Limits()
        PS = Recording.Fields("Target Days for 1st Service").Value
        If PS = 0 Then PS = 60
        PS2 = PS + 21
        '   Calculate limiting dates
        SDAT = Recording.Fields("Service Year Start Date").Value
        If SDAT <> "01/01/1980" Then
            X = DateAdd(DateInterval.Year, 1, SDAT)
            If X <= CDate(Recording.Fields("Last Recording Date").Value) Then
                SDAT = X
                Recording.Fields("Service Year Start Date").Value = X
                Recording.Update()
            End If
        Else
            SDAT = DateAdd(DateInterval.Year, -1, Recording.Fields("Last Recording Date").Value)
        End If
        ' An updating run ends at the last recording date, and a non-updating one at the current
        ' action list date.
        If Update_Milk = True Then
            LDAT = Recording.Fields("Last Recording Date").Value
        Else
            LDAT = Recording.Fields("Current Action List Date").Value
        End If
        ADAT = DateAdd(DateInterval.Day, Recording.Fields("Period Covered by Action List").Value, LDAT)
        ET = DateDiff(DateInterval.Day, Recording.Fields("Previous Recording Date").Value, LDAT)
        PB = DateAdd(DateInterval.Day, -28, LDAT)
        PB2 = DateAdd(DateInterval.Day, -56, LDAT)
        FIL = False
        No_Of_Weeks = 1
        ' Weeks are rounded up, so ET 14 gives Int(20 / 7) = 2 and ET 11 also 2, with filling on;
        ' ET 4 to 10 counts one week and under 4 none.
        If ET > 10 Then
            No_Of_Weeks = Int((ET + 6) / 7)
            FIL = True
        End If
        If ET < 4 Then No_Of_Weeks = 0
    End Sub

End Module
