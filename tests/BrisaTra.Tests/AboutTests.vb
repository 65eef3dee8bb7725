' Help › About on the trial, and the sex Find Animal lists, from the program's start.
Partial Public Class StartTests

    <Fact>
    Public Sub About_OnTheTrial_ShowsTheTrialsEnd()
        MakeBusiness(1, "Home Farm")
        ' The trial ends two months on, kept to the month (its first day).
        Dim ends = DateAdd(DateInterval.Month, 2, Today)

        Assert.Contains("about=Expires: " & Format(DateSerial(Year(ends), Month(ends), 1), "dd/MM/yyyy"), Run("about"))
    End Sub

    <Fact>
    Public Sub FindAnimal_ListsACowACalfAndABullWithTheirSex()
        Dim db = MakeBusiness(1, "Home Farm")
        AddRow(db, "Cow Records", "[Animal Number]=1", "[Ear Number]='C1'", "[Official Tag]='UK1'", "[Live Flag]='L'")
        AddRow(db, "Calf Records", "[Animal Number]=2", "[Ear Number]='K2'", "[Official Tag]='UK2'", "[Live Flag]='L'", "[Sex]=1")
        AddRow(db, "Bull Records", "[Animal Number]=3", "[Ear Number]='B3'", "[Official Tag]='UK3'", "[Live Flag]='L'", "[Bull Type]=1")

        ' Cows and calves show the first letter of their Sex, bulls their Bull Type.
        Assert.Equal({"found=C1|F", "found=K2|M", "found=B3|Stock Bull"}, Run("find").Where(Function(s) s.StartsWith("found=")))
    End Sub

End Class
