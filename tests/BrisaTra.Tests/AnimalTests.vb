' The animal records (frmAnimals) opened from the program's start on Animal Records > Cows in Herd, on a business of the
' program's own making with two cows; the file is read back once the program has ended.
Partial Public Class StartTests

    ''' <summary>
    ''' Two live cows, numbers 1 and 2; only cow 1 has a breed and a weighing, while cow 2 gets one
    ''' row in each history table, each with Sequence 1.
    ''' </summary>
    Private Function MakeTwoCows() As String
        Dim db = MakeBusiness(1, "Home Farm")
        ' Going direct to the animal records makes the tree's Cows in Herd node open frmAnimals,
        ' and Last Animal Number 2 matches the two cows.
        Execute(db, "UPDATE [Misc Values] SET [Go Direct to Animal Records] = 1", "UPDATE [Business Parameters] SET [Last Animal Number] = 2")
        AddRow(db, "Cow Records", "[Animal Number]=1", "[Ear Number]='C1'", "[Live Flag]='L'", "[Name]='Daisy'", "[Breed]='HF    '")
        AddRow(db, "Cow Records", "[Animal Number]=2", "[Ear Number]='C2'", "[Live Flag]='L'", "[Name]='Rosie'")
        AddRow(db, "Weighings", "[Animal Number]=1", "[Date]=#03/01/2024#", "[Sequence]=1", "[Weight]=250")
        For Each history In {"Weighings", "Health", "Movements", "Services", "Notifications"}
            AddRow(db, history, "[Animal Number]=2", "[Sequence]=1")
        Next
        Return db
    End Function

    Private Function Count(db As String, sql As String) As Integer
        Return Query(db, sql).Rows.Count
    End Function

    <Fact>
    Public Sub CowsInHerd_TheFirstCowShows_AFieldAndAWeighingAreSaved_NextAndPreviousMoveBetweenTheCows()
        Dim db = MakeTwoCows()

        Dim seen = Run("animal record")

        ' And binds before Or, so this keeps each non-warning line holding a bar, plus the
        ' frmAnimals line; Previous shows Buttercup because Save stored it.
        Assert.Equal({"shown=C1|Daisy|Holstein Friesian|1", "next=C2|Rosie|(Please Select)|1", "previous=C1|Buttercup|Holstein Friesian|1", "seen=frmAnimals"},
                     seen.Where(Function(s) Not s.StartsWith("seen=frmWarning") And s.Contains("|") Or s = "seen=frmAnimals"))
        Assert.Equal("Buttercup", Trim(Query(db, "SELECT * FROM [Cow Records] WHERE [Animal Number] = 1").Rows(0)("Name")))
        ' Weight reads back as a Single, hence 321.0F for the 321 typed into the weighing cell.
        Assert.Equal(321.0F, Query(db, "SELECT * FROM [Weighings] WHERE [Animal Number] = 1").Rows(0)("Weight"))
    End Sub

    <Fact>
    Public Sub New_MakesACowNumberedAfterTheLast_AndIsRefusedOnceTheLicenceIsFull()
        Dim db = MakeTwoCows()
        ' With 97 calves the herd holds 99 live animals, one short of a one-unit licence.
        For n = 3 To 99
            AddRow(db, "Calf Records", "[Animal Number]=" & n, "[Ear Number]='K" & n & "'", "[Live Flag]='L'")
        Next
        ' A new cow takes Last Animal Number plus one, so it becomes number 100 and fills the
        ' licence.
        Execute(db, "UPDATE [Business Parameters] SET [Last Animal Number] = 99")

        Dim seen = Run("new animal")

        Assert.Contains("saved=C3|Bluebell|(Please Select)|0", seen)
        ' The second New is refused after the licence message, so the form still shows Bluebell.
        Assert.Contains("refused=C3|Bluebell|(Please Select)|0", seen)
        Assert.Contains(seen, Function(s) s.StartsWith("seen=This herd is only licensed for 100 live animals."))
        Dim cow = Query(db, "SELECT * FROM [Cow Records] WHERE [Animal Number] = 100").Rows(0)
        Assert.Equal({"C3", "Bluebell", "L"}, {Trim(cow("Ear Number")), Trim(cow("Name")), cow("Live Flag")})
        Assert.Equal(100, Query(db, "SELECT * FROM [Business Parameters]").Rows(0)("Last Animal Number"))
        Assert.Equal(3, Count(db, "SELECT * FROM [Cow Records]"))
    End Sub

    <Fact>
    Public Sub Delete_OnAHistoryTabRemovesTheRow_OnTheAnimalTabTheCowAndHerHistory()
        Dim db = MakeTwoCows()

        ' On cow 1 the Weighings-tab Delete removes only her weighing; on cow 2 the animal-tab
        ' Delete removes the cow and every history row, leaving one ear number listed.
        Dim seen = Run("delete animal")

        Assert.Contains("seen=Please confirm the deletion of this Weighing ?", seen)
        Assert.Contains("seen=Please confirm the deletion of this Animal ?", seen)
        Assert.Contains("shown=C1|Daisy|Holstein Friesian|0", seen)
        Assert.Contains("listed=1", seen)
        Assert.Equal(0, Count(db, "SELECT * FROM [Cow Records] WHERE [Animal Number] = 2"))
        For Each history In {"Weighings", "Health", "Movements", "Services", "Notifications"}
            Assert.Equal(0, Count(db, "SELECT * FROM [" & history & "] WHERE [Animal Number] = 2"))
        Next
        Assert.Equal(0, Count(db, "SELECT * FROM [Weighings] WHERE [Animal Number] = 1"))
        Assert.Equal(1, Count(db, "SELECT * FROM [Cow Records] WHERE [Animal Number] = 1"))
    End Sub

    <Fact>
    Public Sub HistoryRows_TwoTypedBeforeOneSave_AreSavedWithTheCowsNumberTheNextSequencesAndTheCode_ARowBegunWithNewWithOnlyItsDateAsksToSave()
        Dim db = MakeTwoCows()
        ' Typing Mastitis into the health cell picks this code, which the saved rows then carry as
        ' MAS.
        AddRow(db, "Health Codes", "[Code]='MAS   '", "[Desc]='" & LSet("Mastitis", 20) & "'")

        Dim seen = Run("history rows")

        Assert.Equal({"tabbed to=Health", "tabbed to=Health"}, seen.Where(Function(s) s.StartsWith("tabbed")))
        Assert.Contains("seen=Save Changes ?", seen)
        ' Sequence 1 is the existing row, so the two typed rows take 2 and 3; the date-only row
        ' was answered No at the Save prompt and is absent.
        Dim health = Query(db, "SELECT * FROM [Health] WHERE [Animal Number] = 2 AND [Sequence] > 1 ORDER BY [Sequence]").Rows.Cast(Of DataRow)
        Assert.Equal({"2 01/03/2024 MAS", "3 02/03/2024 MAS"}, health.Select(Function(h) h("Sequence") & " " & Format(h("Date"), "dd/MM/yyyy") & " " & Trim(h("Health Code"))))
    End Sub

    <Fact>
    Public Sub HistoryRow_DeleteKeyOnItsHeader_AsksFirst_NoKeepsIt_YesTakesItFromTheTable()
        Dim db = MakeTwoCows()

        Dim seen = Run("history delete")

        ' The prompt shows once per Delete key; the first answer, No, keeps the row, the second,
        ' Yes, removes it, and Rows.Count less one skips the grid's new-record row.
        Assert.Equal(2, seen.Count(Function(s) s = "seen=Please confirm the deletion of this Health Record ?"))
        Assert.Equal({"kept=1", "left=0"}, seen.Where(Function(s) s.StartsWith("kept") Or s.StartsWith("left")))
        Assert.Equal(0, Count(db, "SELECT * FROM [Health] WHERE [Animal Number] = 2"))
        ' Only the Health row goes; cow 2's weighing remains.
        Assert.Equal(1, Count(db, "SELECT * FROM [Weighings] WHERE [Animal Number] = 2"))
    End Sub
End Class
