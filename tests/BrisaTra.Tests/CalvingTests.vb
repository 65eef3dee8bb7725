' A calving saved on frmCalving as its Save button saves it (ButtonUpdate_Click), in this process, on a business made
' by the program's own builder: a heifer calves one live heifer calf.
Partial Public Class StartTests

    <Fact>
    Public Sub AHeiferCalves_TheCalvingAndTheCalfAreWritten_AndSheBecomesACowInHerFirstLactation()
        Dim db = MakeBusiness(1, "Home Farm")
        Execute(db, "UPDATE [Recording Parameters] SET [Maintain Calf Records] = 1")
        AddRow(db, "Calf Records", "[Animal Number]=5", "[Ear Number]='H5'", "[Live Flag]='L'", "[Sex]=2", "[Date of Birth]=#01/01/2020#")
        App_MxUnits = 999 : TableName = "Calf Records"
        cn.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & db)
        Dim form As New frmCalving
        ' The list holds the dam's Animal Number from character 211.
        form.ListBoxAnimals.SelectedIndex = form.ListBoxAnimals.Items.Add(LSet("H5", 210) & "5")
        form.ClassDataGridView1.Rows.Add("C9", 2, "Female", "", "", "UK9", 0, "", 0, "", False, False, "", "Calfy", "", 0)
        form.ButtonUpdate_Click()
        cn.Close()

        Dim calving = Query(db, "SELECT * FROM [Calvings]").Rows(0)
        Assert.Equal({"5", "1", "C9", "UK9", "2", "1"}, {CStr(calving("Animal Number")), CStr(calving("No of Calves")), Trim(calving("Calf 1 ID")), Trim(calving("Calf 1 Tag")), CStr(calving("Calf 1 Sex")), CStr(calving("Calf 1 Status"))})
        Dim calf = Assert.Single(Query(db, "SELECT * FROM [Calf Records]").Rows.Cast(Of DataRow))
        Assert.Equal({"C9", "H5", "Calfy", "2"}, {Trim(calf("Ear Number")), Trim(calf("Genetic Dam")), Trim(calf("Name")), CStr(calf("Sex"))})
        Dim cow = Assert.Single(Query(db, "SELECT * FROM [Cow Records]").Rows.Cast(Of DataRow))
        Assert.Equal({"H5", "1", Format(Today, "dd/MM/yyyy")}, {Trim(cow("Ear Number")), CStr(cow("Lactation Number")), Format(cow("First Calved"), "dd/MM/yyyy")})
    End Sub

End Class
