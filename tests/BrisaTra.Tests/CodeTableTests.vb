' The code-list windows from the program's start (Child's scenarios): a code table kept from the tree, the picker's
' New and double-click, and Add Bull on the calving window.
Partial Public Class StartTests

    <Fact>
    Public Sub BreedCodes_TwoAddedOneDeleted_ADuplicateRefused()
        Dim db = MakeBusiness(1, "Home Farm")

        Dim seen = Run("breed codes")

        ' Skip(1) passes over the first seen= line, so the next three must come in this order: the
        ' code window, the refusal of the duplicate LIM, then the confirmation asked before SIM is
        ' deleted.
        Assert.Equal({"seen=frmBreedCodes", "seen=Code lim is already on file.", "seen=Please confirm the deletion of this Code ?"},
                     seen.Where(Function(s) s.StartsWith("seen=")).Skip(1))
        Dim codes = Query(db, "SELECT * FROM [Breed Codes]").Rows.Cast(Of DataRow)
        Assert.DoesNotContain(codes, Function(r) Trim(r("Code")) = "SIM")
        Dim added = Assert.Single(codes, Function(r) Trim(r("Code")) = "LIM")
        ' Code is stored padded to six characters and Desc to twenty, so rows are found with Trim
        ' while the exact stored widths are compared here.
        Assert.Equal({"LIM   ", LSet("Limousin", 20), "0"}, {added("Code"), added("Desc"), CStr(added("Omit from Occurrences"))})
    End Sub

    <Fact>
    Public Sub Picker_NewAddsAColourCodeThatIsSelected_ADoubleClickChoosesIt()
        Dim db = MakeBusiness(1, "Home Farm")

        Dim seen = Run("picker")

        ' The selected line is the description padded to 70 characters ("Pink" plus 66 spaces)
        ' followed by the code.
        Assert.Contains("selected=Pink" & Space(66) & "PNK", seen)
        Assert.Contains("chosen=PNK", seen)
        Assert.Single(Query(db, "SELECT * FROM [Colour Codes] WHERE [Code] = 'PNK   '").Rows)
    End Sub

    <Fact>
    Public Sub AddBull_OnTheCalvingWindow_TheBullListHoldsIt()
        Dim db = MakeBusiness(1, "Home Farm")

        Dim seen = Run("add bull")

        ' The bull's line is the ear number padded to 10, a space and the tag, all padded to 70,
        ' then animal number 1.
        Assert.Contains("bull=" & LSet(LSet("B7", 10) & " UK700001", 70) & "1", seen)
        Assert.Contains("bulls=B7 UK700001", seen)
        Assert.Equal("1", CStr(Query(db, "SELECT * FROM [Business Parameters]").Rows(0)("Last Animal Number")))
    End Sub

End Class
