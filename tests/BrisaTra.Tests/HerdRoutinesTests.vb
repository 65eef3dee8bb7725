' The herd routines and utilities from the program's start (Child's scenarios), on a business of the program's own
' making: Period End and Re-Calculate Action List, Utilities › Run, Compact and Repair, Backup and Restore, Copy Data
' and the toolbar's Print.
Partial Public Class StartTests

    ''' <summary>A business with two cows in their first lactation, recorded at 30 and 20 litres.</summary>
    Private Function RecordedCows() As String
        Dim db = MakeBusiness(1, "Home Farm")
        ' Both cows are live, status 1, in their first lactation and in group G1, with Milk Input
        ' 30 and 20, so the herd's recorded milk adds to 50.
        AddRow(db, "Cow Records", "[Animal Number]=1", "[Ear Number]='C1'", "[Live Flag]='L'", "[Status]=1", "[Lactation Number]=1", "[Last Calved]=#01/10/2024#", "[Milk Input]=30", "[Current Group]='G1'")
        AddRow(db, "Cow Records", "[Animal Number]=2", "[Ear Number]='C2'", "[Live Flag]='L'", "[Status]=1", "[Lactation Number]=1", "[Last Calved]=#01/20/2024#", "[Milk Input]=20", "[Current Group]='G1'")
        AddRow(db, "Group Codes", "[Code]='G1'", "[Desc]='Milkers'")
        Return db
    End Function

    <Fact>
    Public Sub PeriodEnd_TheCowsRecordingsGoToTheMonthlyFiguresAndTheirLactations()
        Dim db = RecordedCows()

        Assert.Contains("seen=frmPeriodEnd", Run("period end"))

        Dim month = Assert.Single(Query(db, "SELECT * FROM [Monthly Figures]").Rows.Cast(Of DataRow))
        ' Total Milk 50 is the two Milk Input values added, and both cows count as in milk.
        Assert.Equal({"2024", "3", "2", "2", "50"}, {"Year", "Month", "Total Cows", "Total In Milk", "Total Milk"}.Select(Function(c) CStr(month(c))))
        ' Seven days at 30 litres since the previous recording.
        Dim cow = Query(db, "SELECT * FROM [Cow Records] WHERE [Ear Number] = 'C1'").Rows(0)
        ' Milk Input goes back to 0 once Period End has taken it into Current Recording and Total
        ' Yield.
        Assert.Equal({30.0F, 210.0F, 0.0F}, {cow("Current Recording"), cow("Total Yield"), cow("Milk Input")})
        ' Group G1 holds both cows, so its total is also 30 + 20.
        Assert.Equal("50", CStr(Query(db, "SELECT * FROM [Group Statistics] WHERE [Group Code] = 'G1'").Rows(0)("Total Milk")))
        ' Both cows calved in January in their first lactation: the month's yields count them once, in March 2024.
        Dim yields = Assert.Single(Query(db, "SELECT * FROM [Monthly Yields]").Rows.Cast(Of DataRow))
        Assert.Equal({"2024", "3", "2"}, {"Year", "Month", "Quantity 1"}.Select(Function(c) CStr(yields(c))))
        ' Feed is not budgeted: no feed statistics.
        Assert.Empty(Query(db, "SELECT * FROM [Feed Statistics]").Rows)
    End Sub

    <Fact>
    Public Sub PeriodEnd_WhenFeedIsBudgeted_TheFeedStatisticsFollowOnTheRecordedMilk()
        Dim db = RecordedCows()
        ' Feed budgeting on is what lets Period End write Feed Statistics, which the previous test
        ' finds empty without it.
        Execute(db, "UPDATE [Recording Parameters] SET [Feed Budgeting Required] = 1", "UPDATE [Feed Parameters] SET [Total Concs] = 70, [Milk Price] = 30")

        Run("period end")

        Dim stats = Query(db, "SELECT * FROM [Feed Statistics] WHERE [Group Code] = 'G1'").Rows(0)
        ' Both cows and 50 litres appear again; the Milk Value of 15 agrees with 50 litres at the
        ' Milk Price of 30 divided by 100.
        Assert.Equal({"08/03/2024", "2", "50", "15"}, {Format(stats("Date"), "dd/MM/yyyy"), CStr(stats("Total Cows")), CStr(stats("Total Milk")), CStr(stats("Milk Value"))})
        Dim month = Query(db, "SELECT * FROM [Monthly Figures]").Rows(0)
        Assert.Equal({"30", "10"}, {CStr(month("Milk Price")), CStr(month("Total Concs"))})
    End Sub

    <Fact>
    Public Sub ReCalculateActionList_ListsTheCowsActions()
        Dim db = RecordedCows()
        Execute(db, "UPDATE [Recording Parameters] SET [Last Action List Date] = #03/01/2024#")

        Run("action list")

        ' Distinct reduces the list to the cows that have any action, and both must appear, in the
        ' order 1 then 2.
        Assert.Equal({"1", "2"}, Query(db, "SELECT * FROM [Action List]").Rows.Cast(Of DataRow).Select(Function(r) CStr(r("Animal Number"))).Distinct())
        ' The recalculation also writes exactly one Fertility Statistics row.
        Assert.Single(Query(db, "SELECT * FROM [Fertility Statistics]").Rows)
        ' Only Period End takes the recorded milk in.
        Assert.Equal(30.0F, Query(db, "SELECT * FROM [Cow Records] WHERE [Ear Number] = 'C1'").Rows(0)("Milk Input"))
    End Sub

    <Fact>
    Public Sub RunCalvings_RenumbersACowsCalvingsAndSetsHerLactation()
        Dim db = RecordedCows()
        ' The sequences 7 and 5 run against the dates; the run must renumber them 1 and 2 in date
        ' order.
        AddRow(db, "Calvings", "[Animal Number]=1", "[Date]=#01/01/2023#", "[Sequence]=7")
        AddRow(db, "Calvings", "[Animal Number]=1", "[Date]=#02/01/2022#", "[Sequence]=5")

        Assert.Contains("seen=frmInput", Run("run CALVINGS"))

        Assert.Equal({"01/02/2022 1", "01/01/2023 2"}, Query(db, "SELECT * FROM [Calvings] ORDER BY [Date]").Rows.Cast(Of DataRow).Select(Function(r) Format(r("Date"), "dd/MM/yyyy") & " " & CStr(r("Sequence"))))
        ' Ordered by ear number, C1 with its two calvings gets lactation 2, and C2, which has no
        ' calvings, goes from 1 to 0.
        Assert.Equal({"2", "0"}, Query(db, "SELECT * FROM [Cow Records] ORDER BY [Ear Number]").Rows.Cast(Of DataRow).Select(Function(r) CStr(r("Lactation Number"))))
    End Sub

    <Fact>
    Public Sub CompactAndRepair_KeepsTheRows()
        Dim db = RecordedCows()

        Assert.Contains("seen=The database was successfully compacted.", Run("compact"))

        Assert.Equal({"C1", "C2"}, Query(db, "SELECT * FROM [Cow Records] ORDER BY [Ear Number]").Rows.Cast(Of DataRow).Select(Function(r) Trim(r("Ear Number"))))
    End Sub

    <Fact>
    Public Sub BackupThenRestore_BringsBackTheBusinessChangedInBetween_AndTheLogKeepsTheBackup()
        Dim db = RecordedCows()

        Dim seen = Run("backup restore")

        ' Skip(1) passes over the first seen= line and Take(3) checks only the backup window, its
        ' success message and the restore window, in that order.
        Assert.Equal({"seen=frmBackup", "seen=The data was successfully backed up.", "seen=frmRestore"}, seen.Where(Function(s) s.StartsWith("seen=")).Skip(1).Take(3))
        ' After the restore the business again holds the two cows of RecordedCows.
        Assert.Equal(2, Query(db, "SELECT * FROM [Cow Records]").Rows.Count)
        ' The backup log holds the business number as " 1 " and today's date in quotes as
        ' dd/MM/yyyy.
        Assert.Equal({" 1 ", """" & Format(Today, "dd/MM/yyyy") & """"}, File.ReadAllLines(Path.Combine(DataDir, "DAT", "COWBACKUP.LOG")))
    End Sub

    <Fact>
    Public Sub CopyData_CopiesTheBusinessToAnotherFolder()
        RecordedCows()

        Run("copy data")

        ' The copy is a whole Dairy.MDB in the copy folder, holding both cows.
        Assert.Equal(2, Query(Path.Combine(DataDir, "copy", "Dairy.MDB"), "SELECT * FROM [Cow Records]").Rows.Count)
    End Sub

    <Fact>
    Public Sub Print_WithNoPrinter_EndsWithTheMessageOfPrintingsErrorPath()
        RecordedCows()

        Assert.Contains("seen=No printers are installed.", Run("print"))
        ' No Animals.txt is left in the tmp folder once the printing fails.
        Assert.Empty(Directory.GetFiles(Path.Combine(DataDir, "tmp"), "Animals.txt"))
    End Sub

End Class
