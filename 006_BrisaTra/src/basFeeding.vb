' Allocates the feed used between the previous and last recording dates to the cow groups, then
' derives per-group and per-cow feed figures and stores them in the statistics tables.
' Process_Feed drives the whole run: it opens the shared Params and Recording recordsets, sets
' LDAT and the day count ET, and calls the other routines in an order where each reads what an
' earlier one wrote. The module-level recordsets are reused by several routines, so each routine
' closes what it opens. The public routines other than Process_Feed assume Params and Recording
' are already open.
Option Strict Off
Option Explicit On
Module basFeeding
	
	''' <summary>
	''' These cursors are shared by all routines; ADO raises an error when Open is called on a
	''' recordset that is still open, so a cursor must be closed before another routine reuses it.
	''' </summary>
	Private Animals As ADODB.Recordset = New ADODB.Recordset
	Private DailyMilk As ADODB.Recordset = New ADODB.Recordset
	Private Feeds As ADODB.Recordset = New ADODB.Recordset
	Private Groups As ADODB.Recordset = New ADODB.Recordset
	Private Months As ADODB.Recordset = New ADODB.Recordset
    Private Params As ADODB.Recordset = New ADODB.Recordset
    Private Recording As ADODB.Recordset = New ADODB.Recordset
	Private Snap As ADODB.Recordset = New ADODB.Recordset
	Private Statistics As ADODB.Recordset = New ADODB.Recordset
	Private Usage As ADODB.Recordset = New ADODB.Recordset
	Private Weeks As ADODB.Recordset = New ADODB.Recordset
	''' <summary>
	''' Whole days from the previous to the last recording date, set in Process_Feed; per-period
	''' figures are multiplied by it and daily figures are divided by it.
	''' </summary>
	Private ET As Integer
	''' <summary>
	''' Last recording date, which stamps the Feed Statistics rows and chooses the Monthly Figures
	''' month.
	''' </summary>
	Private LDAT As Date
	
	''' <summary>
	''' Doubles single quotes so a value can sit inside a quoted SQL literal; concatenating with ""
	''' first turns a null field into text.
	''' </summary>
	Private Function SqlText(ByVal V As Object) As String
		
		Return Replace(CStr(V & ""), "'", "''")
		
	End Function
	
	''' <summary>
	''' First budget pass: resets the per-cow daily budget of each group's Sequence 1 feed from the
	''' group's concentrate total, then adds each budget row's period quantity (days × cows ×
	''' per-cow budget) to that feed's Feed Usage budget, which Get_Budget2 later divides by; 50
	''' cows, ET 7 and a budget of 2 add 700. Feed Usage totals are added to here, not reset.
	''' </summary>
	Public Sub Get_Budget()
		
		Dim S As String
		
		
		S = "SELECT * FROM [Group Codes] ORDER BY [Code] ASC"
		Groups.Open(S, cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)
		Do Until Groups.EOF
			S = "SELECT * FROM [Feed Budgets] WHERE [Group Code] = '" & SqlText(Groups.Fields("Code").Value) & "'"
			Snap.Open(S, cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)
			Do Until Snap.EOF
				' Only the Sequence 1 row is recalculated; other rows keep their stored Budget
				' Quantity.
				If Snap.Fields("Sequence").Value = 1 Then ' Set the feed budget quantity based on the numbers of animals.
					If Not Groups.Fields("Total Cows").Value = 0 Then
						Snap.Fields("Budget Quantity").Value = Groups.Fields("Total Concs").Value / Groups.Fields("Total Cows").Value
					Else
						Snap.Fields("Budget Quantity").Value = 0
					End If
				End If
				S = "SELECT * FROM [Feed Usage] WHERE [Feed Code] = '" & SqlText(Snap.Fields("Feed Code").Value) & "'"
				Usage.Open(S, cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)
				' Only the first Feed Usage row for the code is updated; a feed with no usage row
				' adds nothing.
				If Not Usage.EOF Then
					Usage.Fields("Budget Quantity").Value = Usage.Fields("Budget Quantity").Value + (ET * Groups.Fields("Total Cows").Value * Snap.Fields("Budget Quantity").Value) ' Increment the budget quantity for each feed in all groups.
					Usage.Update()
				End If
				Usage.Close()
				' The budget row is saved whether or not a usage row was found.
				Snap.Update()
				Snap.MoveNext()
			Loop 
			Snap.Close()
			Groups.MoveNext()
		Loop 
		Groups.Close()
		
	End Sub
	
	''' <summary>
	''' Splits each feed's actual usage between the groups in proportion to their share of the
	''' budget, and builds the group quantity, cost, ratio and correction fields that Update_Cows
	''' and Print_Feed read.
	''' </summary>
	Public Sub Get_Budget2()
		
		Dim S As String
		Dim DA, DC, DE As Single
		Dim N As Single
		
		
		S = "SELECT * FROM [Group Codes] ORDER BY [Code] ASC"
		Groups.Open(S, cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)
		Do Until Groups.EOF
			' Total Concs restarts at zero because it is rebuilt below from allocated actual
			' quantities, after Get_Budget has used it as input.
			Groups.Fields("Total Concs").Value = 0
			S = "Select * FROM [Feed Budgets] WHERE [Group Code] = '" & SqlText(Groups.Fields("Code").Value) & "'"
			Snap.Open(S, cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)
			Do Until Snap.EOF
				' DA is the group's budget for this feed over the period; for example, 2 × 7 days
				' × 50 cows = 700.
				DA = Snap.Fields("Budget Quantity").Value * ET * Groups.Fields("Total Cows").Value
				S = "SELECT * FROM [Feed Usage] WHERE [Feed Code] = '" & SqlText(Snap.Fields("Feed Code").Value) & "'"
				Usage.Open(S, cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)
				If Not Usage.EOF Then
					' DE is the group's share of the herd budget, so a herd budget of 1400 gives
					' 0.5, and an actual usage of 1200 then gives DC = 600. A zero herd budget
					' gives a zero share instead of dividing by zero.
					If Not Usage.Fields("Budget Quantity").Value = 0 Then
						DE = DA / Usage.Fields("Budget Quantity").Value
					Else
						DE = 0
					End If
					DC = Usage.Fields("Actual Quantity").Value * DE
					S = "SELECT * FROM [Feeds] WHERE [Code] = '" & SqlText(Snap.Fields("Feed Code").Value) & "'"
					Feeds.Open(S, cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)
					If Not Feeds.EOF Then
						' Feed Type "C" goes to the concentrate totals and any other type goes to
						' the other-concentrate totals; the price is divided by 1000 before it is
						' applied to the quantity.
						If Feeds.Fields("Feed Type").Value = "C" Then
							Groups.Fields("Total Concs").Value = Groups.Fields("Total Concs").Value + DC
							Groups.Fields("Cost of Concs").Value = Groups.Fields("Cost of Concs").Value + (DC * Feeds.Fields("Price").Value) / 1000
						Else
							Groups.Fields("Total Other Concs").Value = Groups.Fields("Total Other Concs").Value + DC
							Groups.Fields("Cost of Other Concs").Value = Groups.Fields("Cost of Other Concs").Value + (DC * Feeds.Fields("Price").Value) / 1000
						End If
						If Snap.Fields("Sequence").Value = 1 Then ' Set the milking parlour concentrate ratio and value for the group.
							' Parlour Concs becomes the actual-to-budget ratio, 600 / 700 ≈ 0.857
							' in the example, and Update_Cows multiplies each cow's own
							' concentrate figure by it.
							If DA <> 0 Then
								N = DC / DA
							Else
								N = 0
							End If
							Groups.Fields("Parlour Concs").Value = N
							Groups.Fields("Parlour Concs Value").Value = Feeds.Fields("Price").Value / 1000
						Else
							If Feeds.Fields("Feed Type").Value = "C" Then
								Groups.Fields("Other Concs").Value = Groups.Fields("Other Concs").Value + DC
							End If
							' Other Concs Value takes the group's share of the feed's usage Value
							' for every feed except Sequence 1, concentrate or not, while Other
							' Concs only sums type C quantities.
							Groups.Fields("Other Concs Value").Value = Groups.Fields("Other Concs Value").Value + (DE * Usage.Fields("Value").Value)
						End If
					End If
					Feeds.Close()
					' Actual Quantity on the budget row is written only when a usage row exists.
					Snap.Fields("Actual Quantity").Value = DC
					Snap.Update()
				End If
				Usage.Close()
				Snap.MoveNext()
			Loop 
			Snap.Close()
			If Groups.Fields("Total Cows").Value <> 0 Then
				Groups.Fields("Other Concs").Value = Groups.Fields("Other Concs").Value / Groups.Fields("Total Cows").Value ' Average other concentrate quantity and value per cow in the group.
				Groups.Fields("Other Concs Value").Value = Groups.Fields("Other Concs Value").Value / Groups.Fields("Total Cows").Value
			Else
				Groups.Fields("Other Concs").Value = 0
				Groups.Fields("Other Concs Value").Value = 0
			End If
            ' The divisor is the sum of basMilkRecording.ST(2) and ST(3), forced to 1 when zero.
            ' Params Total Milk was set by Update_Concentrates; for example, group milk 1000,
            ' Params 950, divisor 1000 and 50 cows give 10 × 1000 × 0.05 / 50 = 10.
            DC = basMilkRecording.ST(2) + basMilkRecording.ST(3)
            If DC = 0 Then DC = 1
			If Groups.Fields("Total Cows").Value > 0 Then
                DA = (10 * Groups.Fields("Total Milk").Value * (1 - Params.Fields("Total Milk").Value / DC)) / Groups.Fields("Total Cows").Value
			Else
				DA = 0
			End If
			Groups.Fields("Milk Correction").Value = DA
			Groups.Update()
			Groups.MoveNext()
		Loop 
		Groups.Close()
		
	End Sub
	
	''' <summary>
	''' Writes one Feed Statistics row per group for LDAT, scaling group milk by CO / DA and turning
	''' the period totals into daily ones by dividing by ET.
	''' </summary>
	Public Sub Print_Feed()
		
		Dim S As String
		Dim CO, DA As Single
		
        ' Removes rows already written for this date, so a rerun replaces them instead of
        ' duplicating them.
        S = "DELETE * FROM [Feed Statistics] WHERE [Date] = " & "#" & Format_Date(LDAT) & "#"
		cn.Execute(S)
		DA = basMilkRecording.ST(2) + basMilkRecording.ST(3)
		If DA = 0 Then
			DA = 1
		End If
		' A zero Params Total Milk makes CO equal to DA, which leaves group milk unscaled;
		' otherwise DA 1000, CO 950 and group milk 400 give 380.
		If Params.Fields("Total Milk").Value = 0 Then
			CO = DA
		Else
			CO = Params.Fields("Total Milk").Value
		End If
		S = "SELECT * FROM [Feed Statistics]"
		Statistics.Open(S, cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)
		S = "SELECT * FROM [Group Codes] ORDER BY [Code] ASC"
		Groups.Open(S, cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)
		Do Until Groups.EOF
			Statistics.AddNew()
			Statistics.Fields("Date").Value = LDAT
			Statistics.Fields("Group Code").Value = Groups.Fields("Code").Value
			Statistics.Fields("Total Cows").Value = Groups.Fields("Total Cows").Value
			Statistics.Fields("Total Milk").Value = CO * Groups.Fields("Total Milk").Value / DA
			Statistics.Fields("Total Concs").Value = Groups.Fields("Total Concs").Value / ET
			Statistics.Fields("Cost of Concs").Value = Groups.Fields("Cost of Concs").Value / ET
			Statistics.Fields("Total Other Feeds").Value = Groups.Fields("Total Other Concs").Value / ET
			Statistics.Fields("Cost of Other Feeds").Value = Groups.Fields("Cost of Other Concs").Value / ET
			' The milk price is divided by 100 when turning litres into value.
			Statistics.Fields("Milk Value").Value = (Statistics.Fields("Total Milk").Value * Params.Fields("Milk Price").Value) / 100
			Statistics.Update()
			Groups.MoveNext()
		Loop 
		Statistics.Close()
		Groups.Close()
		
	End Sub
	
	''' <summary>
	''' Uses the row with the highest Sequence in LDAT's month; quantities are divided by ET into
	''' daily figures while cost fields are copied unchanged, and nothing is written when that month
	''' has no row.
	''' </summary>
	Public Sub Print_Month2()
		
		Dim S As String
		
        S = "SELECT * FROM [Monthly Figures] WHERE [Year] = " & Year(LDAT)
		S = S & " AND [Month] = " & Month(LDAT)
		S = S & " ORDER BY [Sequence] DESC"
		Months.Open(S, cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)
		If Not Months.EOF Then ' Transfer feed related parameters to the last monthly figures record.
			Months.Fields("Milk Price").Value = Params.Fields("Milk Price").Value
			Months.Fields("Total Milk").Value = Params.Fields("Total Milk").Value
			Months.Fields("Total Concs").Value = Params.Fields("Total Concs").Value / ET
			Months.Fields("Cost of Concs").Value = Params.Fields("Cost of Concs").Value
			Months.Fields("Total Other Concs").Value = Params.Fields("Total Other Concs").Value / ET
			Months.Fields("Cost of Other Concs").Value = Params.Fields("Cost of Other Concs").Value
			Months.Fields("Total Other Feeds").Value = Params.Fields("Total Other Feeds").Value / ET
			Months.Fields("Cost of Other Feeds").Value = Params.Fields("Cost of Other Feeds").Value
			Months.Update()
		End If
		Months.Close()
		
	End Sub
	
	''' <summary>
	''' Order matters here. Get_Budget fills the Feed Usage budgets that Get_Budget2 reads.
	''' Update_Concentrates sets Params Total Milk for Get_Budget2 and Print_Feed. Get_Budget2 sets
	''' the fields Update_Cows uses. Print_Feed adds the rows that Update_OtherStatistics reads.
	''' Group "0000" is built here as the whole-herd group and is then included wherever Group Codes
	''' is scanned.
	''' </summary>
	Public Sub Process_Feed()
		
		Params.Open("SELECT * FROM [Feed Parameters]", cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)
		Recording.Open("SELECT * FROM [Recording Parameters]", cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)
		LDAT = Recording.Fields("Last Recording Date").Value
		
        ' Equal recording dates give ET = 0, and Update_Concentrates then visits no days.
        ET = DateDiff(Microsoft.VisualBasic.DateInterval.Day, Recording.Fields("Previous Recording Date").Value, Recording.Fields("Last Recording Date").Value)
		Get_Budget()
		Update_Concentrates()
		Get_Budget2()
		Update_Cows()
		Update_Groups("0000")
		Update_FeedUsage("0000")
        Print_Feed()
        Print_Month2()
        Update_OtherStatistics()
		' CancelUpdate drops the pending edit to Params Total Milk, so that value serves only this
		' run and is not saved.
		Params.CancelUpdate()
		Params.Close()
		Recording.Close()
		
	End Sub
	
	''' <summary>
	''' Makes sure a Daily Milk row exists for each day after the previous recording date up to and
	''' including the last one, writes the same concentrate figure to each, and sets Params Total
	''' Milk to the average milk of the days that have any.
	''' </summary>
	Public Sub Update_Concentrates()
		
		Dim N As Short
		Dim S As String
		Dim DC As Date
		Dim CO, DA, DB As Single
		Dim DD As Short
		
		' Params Total Concs divided by 10 is written unchanged to every day.
		DA = Params.Fields("Total Concs").Value / 10
		CO = 0
		DD = 0
		For N = 1 To ET
			DC = DateAdd(Microsoft.VisualBasic.DateInterval.Day, N, Recording.Fields("Previous Recording Date").Value)
			S = "SELECT * FROM [Daily Milk] WHERE [Date] = " & "#" & Format_Date(DC) & "#"
			DailyMilk.Open(S, cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)
			' New days get zero milk, while existing days keep their stored total.
			If DailyMilk.EOF Then
				DailyMilk.AddNew()
				DB = 0
			Else
				DB = DailyMilk.Fields("Total Milk").Value
			End If
			DailyMilk.Fields("Date").Value = DC
			DailyMilk.Fields("Total Milk").Value = DB
			DailyMilk.Fields("Total Concs").Value = DA
			If DB > 0 Then
				CO = CO + DB
				DD = DD + 1
			End If
			DailyMilk.Update()
			DailyMilk.Close()
		Next N
		' Days without milk are left out of the average, so 7 days with milk on 5 that sum to 5000
		' give 1000. When no day has milk, the sum of basMilkRecording.ST(2) and ST(3) is used
		' instead.
		If CO > 0 Then
			CO = CO / DD
		Else
			CO = basMilkRecording.ST(2) + basMilkRecording.ST(3)
		End If
		Params.Fields("Total Milk").Value = CO
		
	End Sub
	
	''' <summary>
	''' For each animal below status 8 whose group exists, computes period milk, milk over purchased
	''' feed and concentrate per litre, stores them on the cow record and in Weekly Figures, and
	''' derives previous-week and four-week figures.
	''' </summary>
	Public Sub Update_Cows()
		
		Dim R, X As Short
		Dim S As String
		Dim M As String
		Dim N As Integer
		Dim DA, DB, DC, DD As Single
		Dim FC As Boolean
		
		N = 0
		S = "SELECT * FROM [Cow Records] ORDER BY [Ear Number] ASC"
        ' A static cursor is used because ADO reports RecordCount as unknown for forward-only
        ' cursors, and the progress display needs the count.
        Animals.Open(S, cn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)
		Call Show_Status("Processing", "Feed Statistics", Animals.RecordCount, False)
		Do Until Animals.EOF
			If Animals.Fields("Status").Value < 8 Then ' Cows, heifers, dry cows and springing heifers.
				S = "SELECT * FROM [Group Codes] WHERE [Code] = '" & SqlText(Animals.Fields("Current Group").Value) & "'"
				Groups.Open(S, cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)
				If Not Groups.EOF Then
					' DA is period milk after the group's Milk Correction and DC is its value. DB
					' is the cow's parlour concentrate scaled by the group's actual-to-budget
					' ratio, and DD is that concentrate's cost plus the group's per-cow other
					' concentrate value.
					DA = (Animals.Fields("Current Recording").Value - Groups.Fields("Milk Correction").Value) * ET
					DC = (DA * Params.Fields("Milk Price").Value) / 100 ' Current weeks milk value.
					DB = Animals.Fields("Current Concentrates").Value * Groups.Fields("Parlour Concs").Value * ET
					DD = Groups.Fields("Other Concs Value").Value + (DB * Groups.Fields("Parlour Concs Value").Value)
					Animals.Fields("Current MOPF").Value = Math.Round(700 * (DC - DD) / ET, 1) ' Current weeks milk over purchased feed.
					DB = DB + Groups.Fields("Other Concs").Value ' Current weeks kilograms of concentrate to one litre of milk.
					If Not DA = 0 Then
                        ' Concentrate per litre is kept ×100 and rounded to a whole number, so DB
                        ' 140 and DA 700 give Int(20.5) = 20, which is later stored in Weekly
                        ' Figures as 0.2.
                        DC = Int(100 * DB / DA + 0.5)
					Else
						DC = 0
					End If
					Animals.Fields("Current Kg / Litre").Value = Math.Round(DC, 1)
					' Weekly Figures are kept only for lactation weeks 1 to 44; type 6 holds MOPF
					' and type 7 holds concentrate per litre.
					If Animals.Fields("Lactation Week").Value > 0 And Animals.Fields("Lactation Week").Value < 45 Then
						For X = 6 To 7
							If X = 6 Then
								FC = True
								DC = Animals.Fields("Current MOPF").Value
							Else
								' No concentrate-per-litre figure is written for a week without
								' milk, but the previous-week lookup below still runs.
								FC = (DA > 0)
								DC = Animals.Fields("Current Kg / Litre").Value
							End If
							If FC = True Then
								S = "SELECT * FROM [Weekly Figures] WHERE [Animal Number] = " & Animals.Fields("Animal Number").Value
								S = S & " AND [Lactation Number] = " & Animals.Fields("Lactation Number").Value
								S = S & " AND [Type] = " & X & " AND [Sequence] = " & Animals.Fields("Lactation Week").Value
								Weeks.Open(S, cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)
								If Weeks.EOF Then
									Weeks.AddNew()
									Weeks.Fields("Animal Number").Value = Animals.Fields("Animal Number").Value
									Weeks.Fields("Lactation Number").Value = Animals.Fields("Lactation Number").Value
									Weeks.Fields("Type").Value = X
									Weeks.Fields("Sequence").Value = Animals.Fields("Lactation Week").Value
								End If
								Weeks.Fields("Value").Value = DC / 100
								Weeks.Update()
								Weeks.Close()
							End If
							If X = 6 Then
								M = "MOPF"
							Else
								M = "Kg / Litre"
							End If
							S = "SELECT * FROM [Weekly Figures] WHERE [Animal Number] = " & Animals.Fields("Animal Number").Value
							S = S & " AND [Lactation Number] = " & Animals.Fields("Lactation Number").Value
							' The previous week's value is read back as stored, or 0 when that
							' week has no row.
							S = S & " AND [Type] = " & X & " AND [Sequence] = " & Animals.Fields("Lactation Week").Value - 1
							Weeks.Open(S, cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)
							If Not Weeks.EOF Then
								DC = Weeks.Fields("Value").Value
							Else
								DC = 0
							End If
							Weeks.Close()
							Animals.Fields("Previous " & M).Value = DC
						Next X
						DC = 0
						' M, a string, is reused to carry the last weekly value found.
						M = 0
						R = 1
						' 4 Weeks MOPF sums the current week and the three before it. A missing
						' week is counted at the next found week's value, because R weights that
						' value; over weeks 5–8 with week 6 missing the sum is a + 2b + c. For
						' week 3 or earlier the sum stays 0.
						If Animals.Fields("Lactation Week").Value > 3 Then
							For X = Animals.Fields("Lactation Week").Value - 3 To Animals.Fields("Lactation Week").Value
								S = "SELECT * FROM [Weekly Figures] WHERE [Animal Number] = " & Animals.Fields("Animal Number").Value
								S = S & " AND [Lactation Number] = " & Animals.Fields("Lactation Number").Value
								S = S & " AND [Type] = " & 6 & " AND [Sequence] = " & X
								Weeks.Open(S, cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)
								If Not Weeks.EOF Then
									M = Weeks.Fields("Value").Value
									DC = DC + (R * M)
									R = 1
								Else
									R = R + 1
								End If
								Weeks.Close()
							Next X
						End If
						If R > 1 Then
							DC = DC + (R * M)
						End If
						Animals.Fields("4 Weeks MOPF").Value = DC
					End If
					Animals.Update()
				End If
				Groups.Close()
			End If
			Call Update_Status((N))
			N = N + 1
			Animals.MoveNext()
		Loop 
		Animals.Close()
		
	End Sub
	
	''' <summary>
	''' Rebuilds the budget rows for group X, padded to six characters, with one row per Feed Usage
	''' feed in feed-code order. Sequence counts up from 1, the actual quantity is copied and budget
	''' and price start at zero. The lowest feed code therefore gets Sequence 1, the row Get_Budget
	''' and Get_Budget2 treat specially.
	''' </summary>
	Public Sub Update_FeedUsage(ByVal X As String)
		
		Dim N As Short
		Dim S As String
		
		S = "DELETE * FROM [Feed Budgets] WHERE [Group Code] = '" & SqlText(LSet(X, 6)) & "'"
		cn.Execute(S)
		N = 1
		S = "SELECT * FROM [Feed Usage] ORDER BY [Feed Code] ASC"
		Usage.Open(S, cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)
		Do Until Usage.EOF
			S = "INSERT INTO [Feed Budgets] ([Group Code],[Sequence],[Feed Code]"
			S = S & ",[Actual Quantity],[Budget Quantity],[Price])"
			S = S & " VALUES ('" & SqlText(LSet(X, 6)) & "'," & N & ",'" & SqlText(Usage.Fields("Feed Code").Value) & "'"
			S = S & "," & Usage.Fields("Actual Quantity").Value & ",0,0)"
			cn.Execute(S)
			Usage.MoveNext()
			N = N + 1
		Loop 
		Usage.Close()
		
	End Sub
	
	''' <summary>
	''' Finds or creates the group whose code is X padded to six characters and adds every other
	''' group's totals onto it. The sums go onto whatever the row already holds, whether new or
	''' existing. A new row starts with Times Milked 1 and Omit from Occurrences set.
	''' </summary>
	Public Sub Update_Groups(ByVal X As String)
		
		Dim S As String
		
		' Whole herd

		S = "SELECT * FROM [Group Codes] WHERE [Code] = '" & SqlText(LSet(X, 6)) & "'"
		Groups.Open(S, cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)
		If Groups.EOF Then
			Groups.AddNew()
			Groups.Fields("Code").Value = LSet(X, 6)
			Groups.Fields("Desc").Value = LSet("Whole Herd", 20)
			Groups.Fields("Times Milked").Value = 1
			Groups.Fields("Parlour Concs for Cows").Value = 0
			Groups.Fields("Parlour Concs for Heifers").Value = 0
			Groups.Fields("Total Milk").Value = 0
			Groups.Fields("Total Cows").Value = 0
			Groups.Fields("Total Concs").Value = 0
			Groups.Fields("Cost of Concs").Value = 0
			Groups.Fields("Total Other Concs").Value = 0
			Groups.Fields("Cost of Other Concs").Value = 0
			Groups.Fields("Milk Correction").Value = 0
			Groups.Fields("Parlour Concs").Value = 0
			Groups.Fields("Parlour Concs Value").Value = 0
			Groups.Fields("Other Concs").Value = 0
			Groups.Fields("Other Concs Value").Value = 0
			Groups.Fields("Omit from Occurrences").Value = 1
		End If
		S = "SELECT * FROM [Group Codes] WHERE [Code] <> '" & SqlText(LSet(X, 6)) & "'"
		Snap.Open(S, cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)
		Do Until Snap.EOF
			Groups.Fields("Times Milked").Value = Groups.Fields("Times Milked").Value + Snap.Fields("Times Milked").Value
			Groups.Fields("Parlour Concs for Cows").Value = Groups.Fields("Parlour Concs for Cows").Value + Snap.Fields("Parlour Concs for Cows").Value
			Groups.Fields("Parlour Concs for Heifers").Value = Groups.Fields("Parlour Concs for Heifers").Value + Snap.Fields("Parlour Concs for Heifers").Value
			Groups.Fields("Total Milk").Value = Groups.Fields("Total Milk").Value + Snap.Fields("Total Milk").Value
			Groups.Fields("Total Cows").Value = Groups.Fields("Total Cows").Value + Snap.Fields("Total Cows").Value
			Groups.Fields("Total Concs").Value = Groups.Fields("Total Concs").Value + Snap.Fields("Total Concs").Value
			Groups.Fields("Cost of Concs").Value = Groups.Fields("Cost of Concs").Value + Snap.Fields("Cost of Concs").Value
			Groups.Fields("Total Other Concs").Value = Groups.Fields("Total Other Concs").Value + Snap.Fields("Total Other Concs").Value
			Groups.Fields("Cost of Other Concs").Value = Groups.Fields("Cost of Other Concs").Value + Snap.Fields("Cost of Other Concs").Value
			Snap.MoveNext()
		Loop 
		Groups.Update()
		Groups.Close()
		Snap.Close()
		
	End Sub
	
	''' <summary>
	''' For each group, copies up to the four newest Feed Statistics rows into the Value fields of
	''' its Other Statistics row, seven values per row, and then totals those four rows into the
	''' last block.
	''' </summary>
	Public Sub Update_OtherStatistics()

        Dim I, J, N As Short
        Dim sSQL As String

        sSQL = "SELECT * FROM [Group Codes] ORDER BY [Code] ASC"
        Groups.Open(sSQL, cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)
        Do Until Groups.EOF

            sSQL = "SELECT * FROM [Feed Statistics] WHERE [Group Code] = '" & SqlText(Groups.Fields("Code").Value) & "'"
            sSQL = sSQL & " ORDER BY [Date] DESC"
            Snap.Open(sSQL, cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)

            I = 1
            sSQL = "SELECT * FROM [Other Statistics] WHERE [Group Code] = '" & SqlText(Groups.Fields("Code").Value) & "'"
            Statistics.Open(sSQL, cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)
            If Statistics.EOF Then
                Statistics.AddNew()
            End If
            Statistics.Fields("Group Code").Value = Groups.Fields("Code").Value
            For N = 1 To 30
                ' Str puts a leading space before a positive number, so the field names read
                ' "Value 1" to "Value 30". All thirty are zeroed first, so a group with fewer than
                ' four rows keeps zeros in the unused blocks.
                Statistics.Fields("Value" & Str(N)).Value = 0
            Next N
            Do Until Snap.EOF Or I >= 5
                N = 7 * (I - 1) + 1
                Statistics.Fields("Value" & Str(N)).Value = Snap.Fields("Total Cows").Value
                Statistics.Fields("Value" & Str(N + 1)).Value = Snap.Fields("Total Milk").Value
                Statistics.Fields("Value" & Str(N + 2)).Value = Snap.Fields("Total Concs").Value
                Statistics.Fields("Value" & Str(N + 3)).Value = Snap.Fields("Cost of Concs").Value
                Statistics.Fields("Value" & Str(N + 4)).Value = Snap.Fields("Total Other Feeds").Value
                Statistics.Fields("Value" & Str(N + 5)).Value = Snap.Fields("Cost of Other Feeds").Value
                Statistics.Fields("Value" & Str(N + 6)).Value = Snap.Fields("Milk Value").Value
                I = I + 1
                Snap.MoveNext()
            Loop
            Snap.Close()
            ' Blocks 1–3 are added onto 22–28, so those fields end as the four-row sum; Total Cows
            ' of 100, 102, 98 and 101 leave Value 22 = 401. Values 29 and 30 stay zero.
            For I = 1 To 3
                N = 7 * (I - 1) + 1
                For J = 22 To 28
                    Statistics.Fields("Value" & Str(J)).Value = Statistics.Fields("Value" & Str(J)).Value + Statistics.Fields("Value" & Str(N)).Value
                    N = N + 1
                Next J
            Next I
            Statistics.Update()
            Statistics.Close()
            Groups.MoveNext()

        Loop
        Groups.Close()

    End Sub

End Module
