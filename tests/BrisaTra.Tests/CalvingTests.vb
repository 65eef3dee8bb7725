' Calving and external transfer from the program's start (Child's occurrence scenarios, Occurrences.vb): Animal
' Occurrences › Calf Occurrences › Calving or External Transfer, on businesses made by the program's own builder.
Partial Public Class StartTests

    ''' <summary>Business 1 with heifers UK105 and UK106 and bull B1; new animals are numbered from 11.</summary>
    Private Function MakeCalvingHerd() As String
        ' The returned database path is what every helper call below writes into, so all the rows
        ' added here land in business 1's database.
        Dim db = MakeBusiness(1, "Home Farm")
        ' The program numbers new animals on from Last Animal Number, so with 10 here the two
        ' calves of the first test come out as 11 and 12.
        Execute(db, "UPDATE [Business Parameters] SET [Last Animal Number] = 10")
        ' Both heifers get the same fields and differ only by n. For n=5 that is animal 5, ear
        ' "H5" padded to ten characters, tag "UK105" padded to twenty, female (Sex 2), born
        ' 01/01/2020.
        For Each n In {5, 6}
            ' Text as the program writes it, padded to the column's width: the list reads the number from character 211.
            AddRow(db, "Calf Records", "[Animal Number]=" & n, "[Ear Number]='" & LSet("H" & n, 10) & "'", "[Official Tag]='" & LSet("UK10" & n, 20) & "'",
                   "[Live Flag]='L'", "[Sex]=2", "[Status]=3", "[Breed]='HF    '", "[Date of Birth]=#01/01/2020#")
        Next
        ' The single bull gives the calving a sire. His Animal Number 1 comes back as the
        ' calving's Bull Used, and his ear B1 as each calf's Genetic Sire.
        AddRow(db, "Bull Records", "[Animal Number]=1", "[Ear Number]='B1        '", "[Official Tag]='UK101'")
        Return db
    End Function

    <Fact>
    Public Sub Calving_AHeiferFromTheListCalvesTwo_TheCalvingBothCalvesAndHerFirstLactationAreWritten()
        Dim db = MakeCalvingHerd()

        ' seen holds the lines the child logged, in order, so the assertions below read them by
        ' position.
        Dim seen = Run("calving")

        ' First the list offered both heifers, then the calving window took two calves with colour
        ' "B" padded to six, then only one dam was left to offer.
        Assert.Equal({"dams=2", "calves=2, colour=B     ", "dams=1", "seen=frmCalving"}, seen.Take(4))
        Dim calving = Query(db, "SELECT * FROM [Calvings]").Rows(0)
        ' Calf 2 has sex 1 and an empty colour, which is why the expected string "C12 1  1" has a
        ' double space where Trim left the colour blank.
        Assert.Equal({"5", "2", "A", "1", "C11 2 B 1", "C12 1  1"},
                     {CStr(calving("Animal Number")), CStr(calving("No of Calves")), Trim(calving("Score Code")), CStr(calving("Bull Used")),
                      String.Join(" ", Trim(calving("Calf 1 ID")), calving("Calf 1 Sex"), Trim(calving("Calf 1 Colour")), calving("Calf 1 Status")),
                      String.Join(" ", Trim(calving("Calf 2 ID")), calving("Calf 2 Sex"), Trim(calving("Calf 2 Colour")), calving("Calf 2 Status"))})
        ' Heifer 5 has calved, so besides the two new calves only heifer 6 is still a calf record.
        ' The outer Trim removes the trailing spaces left by 6's empty colour, dam and sire.
        Assert.Equal({"6 H6 2", "11 C11 2 B H5 B1", "12 C12 1  H5 B1"},
                     Query(db, "SELECT * FROM [Calf Records] ORDER BY [Animal Number]").Rows.Cast(Of DataRow).Select(
                         Function(r) Trim(String.Join(" ", r("Animal Number"), Trim(r("Ear Number")), r("Sex"), Trim(r("Colour")), Trim(r("Genetic Dam")), Trim(r("Genetic Sire"))))))
        ' The dam H5 now has a cow record with lactation 1, first calved today, the date the
        ' scenario enters.
        Dim cow = Assert.Single(Query(db, "SELECT * FROM [Cow Records]").Rows.Cast(Of DataRow))
        Assert.Equal({"H5", "1", Format(Today, "dd/MM/yyyy")}, {Trim(cow("Ear Number")), CStr(cow("Lactation Number")), Format(cow("First Calved"), "dd/MM/yyyy")})
    End Sub

    <Fact>
    Public Sub Calving_ADateBeforeTheDamsBirth_IsRefusedAndNothingIsWritten()
        Dim db = MakeCalvingHerd()

        Dim seen = Run("calving refused")

        ' The refused date must come before the birth date 01/01/2020 that MakeCalvingHerd gave
        ' both heifers.
        Assert.Contains("seen=Please enter a calving date after 01/01/2020.", seen)
        ' Skip(2) looks only after the refusal, where the list must still offer both dams.
        Assert.Contains("dams=2", seen.Skip(2))
        ' Neither table changed: there is no calving row, and both heifers are still calves.
        Assert.Equal(0, Query(db, "SELECT * FROM [Calvings]").Rows.Count)
        Assert.Equal(2, Query(db, "SELECT * FROM [Calf Records]").Rows.Count)
    End Sub

    <Fact>
    Public Sub ExternalTransfer_OneAnimalMovedAndOneSold_AreInTheOtherBusinessWithNewNumbersAndGoneFromThisOne()
        Dim home = MakeBusiness(1, "Home Farm")
        ' A second business gives the transfer a destination, and the list offers it after
        ' "(Please Select)".
        Dim hill = MakeBusiness(2, "Hill Farm")
        AddRow(home, "Calf Records", "[Animal Number]=7", "[Ear Number]='A7'", "[Official Tag]='UK107'", "[Live Flag]='L'", "[Sex]=2", "[Current Location]='SHED'")
        AddRow(home, "Calf Records", "[Animal Number]=8", "[Ear Number]='B8'", "[Official Tag]='UK108'", "[Live Flag]='L'", "[Sex]=1", "[Current Location]='SHED'")
        ' Hill Farm's counter at 20 is why the moved animals arrive as 21 and 22.
        Execute(hill, "UPDATE [Business Parameters] SET [Last Animal Number] = 20")
        ' FIELD is defined only at the receiving business, and the transferred animals end up
        ' located there.
        AddRow(hill, "Location Codes", "[Code]='FIELD'", "[Desc]='Top Field'")

        Dim seen = Run("transfer")

        Assert.Equal({"listed=2, to=(Please Select),Hill Farm", "listed=0"}, seen.Take(2))
        Assert.Equal({"21 A7 L FIELD", "22 B8 L FIELD"}, Query(hill, "SELECT * FROM [Calf Records] ORDER BY [Animal Number]").Rows.Cast(Of DataRow).Select(
                     Function(r) String.Join(" ", r("Animal Number"), Trim(r("Ear Number")), r("Live Flag"), Trim(r("Current Location")))))
        ' Both animals leave Home Farm with Live Flag D. Animal 7 was moved, so it has no sale
        ' type and price 0. Animal 8 was sold: sale type S, price 550.
        Assert.Equal({"7 D  0", "8 D S 550"}, Query(home, "SELECT * FROM [Calf Records] ORDER BY [Animal Number]").Rows.Cast(Of DataRow).Select(
                     Function(r) String.Join(" ", r("Animal Number"), r("Live Flag"), Trim(r("Sale Type")), r("Sale Price"))))
        ' Each business logs one movement per animal under its own numbering: 7 and 8 at home, 21
        ' and 22 at the hill.
        For Each business In {New With {.Db = home, .Numbers = "7,8"}, New With {.Db = hill, .Numbers = "21,22"}}
            Dim moves = Query(business.Db, "SELECT * FROM [Movements] ORDER BY [Animal Number]").Rows.Cast(Of DataRow)
            Assert.Equal(business.Numbers, String.Join(",", moves.Select(Function(r) r("Animal Number"))))
            ' Each movement row carries the same route SHED to FIELD, the vehicle AB12 CDE and
            ' today's date.
            Assert.All(moves, Sub(r) Assert.Equal("SHED FIELD AB12 CDE " & Format(Today, "dd/MM/yyyy"),
                                                  String.Join(" ", Trim(r("Moved From")), Trim(r("Moved To")), Trim(r("Vehicle Number")), Format(r("Date"), "dd/MM/yyyy"))))
        Next
    End Sub

End Class
