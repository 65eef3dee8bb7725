' The ribbon window frmMenu2020 as a user opens it from the program's start (Utilities, Run, "M2"), on businesses made
' by the program's own builder, in the program's own process (Child's "ribbon" scenarios, under a window manager).
Partial Public Class StartTests

    ''' <summary>Home Farm: a live cow, calf and bull, and a cow that has left the herd.</summary>
    Private Sub MakeRibbonHerd()
        Dim db = MakeBusiness(1, "Home Farm")
        AddRow(db, "Cow Records", "[Animal Number]=1", "[Ear Number]='C1'", "[Live Flag]='L'")
        AddRow(db, "Cow Records", "[Animal Number]=2", "[Ear Number]='C2'", "[Live Flag]='D'")
        AddRow(db, "Calf Records", "[Animal Number]=3", "[Ear Number]='K3'", "[Live Flag]='L'", "[Sex]=1")
        AddRow(db, "Bull Records", "[Animal Number]=4", "[Ear Number]='B4'", "[Live Flag]='L'", "[Bull Type]=1")
    End Sub

    <Fact>
    Public Sub Ribbon_OpensOnTheLiveAnimalsAndTheLegacyChoice_ResetsItsSize_AndClosingKeepsTheChoice()
        MakeRibbonHerd()

        Dim seen = Run("ribbon")

        Assert.Equal({"ribbon=Dairydata. Dairy Management System : Home Farm", "row=B4,Bull,Stock Bull", "row=C1,Cow,Female", "row=K3,Calf,Male",
                      "legacy box=True", "reset to the centre at its first size=True", "UseLegacyMenu=0", "closed, connection state=0"}, seen)
    End Sub

    <Fact>
    Public Sub Ribbon_CalvingCowsAndMovementsCows_OpenTheirFormsForCowsByGroupAndByLocation()
        MakeRibbonHerd()

        Assert.Equal({"frmCalving=Cow Records, Group", "frmMovements=Cow Records, Location"}, Run("ribbon items").Where(Function(s) s.StartsWith("frm")))
    End Sub

    <Fact>
    Public Sub Ribbon_ChangeBusiness_ShowsTheChosenBusinessAndItsAnimals()
        MakeRibbonHerd()
        AddRow(MakeBusiness(2, "Hill Farm"), "Cow Records", "[Animal Number]=1", "[Ear Number]='H1'", "[Live Flag]='L'")

        Assert.Equal({"ribbon=Dairydata. Dairy Management System : Hill Farm", "row=H1,Cow,Female"}, Run("ribbon change").Where(Function(s) s.StartsWith("r")))
    End Sub

End Class
