' The start converts a business database older than version 14 (Start -> Run_Conversion -> frmConversion). The older
' file is made by the version-13 program's own builder (COW13's basHeader13.Create_BlankDb), given rows, and opened
' through the program's start in its own process (Child's "convert" scenario); the file is then read back.
Partial Public Class StartTests

    ''' <summary>Makes BUS1\Dairy.MDB at version 13 with COW13's builder and returns its path.</summary>
    Private Function MakeVersion13() As String
        Directory.CreateDirectory(Path.Combine(DataDir, "BUS1"))
        Dim db = Path.Combine(DataDir, "BUS1", "Dairy.MDB")
        ' basHeader13 is reached by name through the COW13 assembly, and its shared path fields
        ' are set before Create_BlankDb is invoked, since that method takes no arguments.
        Dim header = GetType(COW13.frmConversion13).Assembly.GetType("COW13.basHeader13")
        header.GetField("BUS_FILE").SetValue(Nothing, db)
        header.GetField("PROG_PATH").SetValue(Nothing, "")
        header.GetField("DATA_PATH").SetValue(Nothing, DataDir & "\")
        header.GetMethod("Create_BlankDb").Invoke(Nothing, Nothing)
        Return db
    End Function

    ''' <summary>
    ''' Adds a row with every column filled as the program fills it (text blank, numbers 0, dates 01/01/2000), apart
    ''' from the columns given as "[Column]=literal".
    ''' </summary>
    Private Sub AddRow(db As String, table As String, ParamArray values As String())
        Dim names As New List(Of String), literals As New List(Of String)
        ' Columns come from the schema of a SELECT on the table, so every column gets a value even
        ' when the table holds no rows yet.
        For Each column As DataColumn In Query(db, "SELECT * FROM [" & table & "]").Columns
            Dim name = "[" & column.ColumnName & "]"
            ' The "=" after the bracketed name keeps "[Date]" from matching a value such as "[Date
            ' Out]=Null"; a value that names no column is ignored.
            Dim given = values.FirstOrDefault(Function(v) v.StartsWith(name & "="))
            names.Add(name)
            ' The text after "=" goes into the SQL as written, so strings need their quotes and
            ' Null may be given; for example "[Ear Number]='B1'" supplies 'B1'. Otherwise a string
            ' column gets ' ', a date column #01/01/2000# and any other column 0.
            literals.Add(If(given IsNot Nothing, given.Substring(name.Length + 1),
                         If(column.DataType Is GetType(String), "' '", If(column.DataType Is GetType(Date), "#01/01/2000#", "0"))))
        Next
        Execute(db, "INSERT INTO [" & table & "] (" & String.Join(",", names) & ") VALUES (" & String.Join(",", literals) & ")")
    End Sub

    <Fact>
    Public Sub Version13File_IsConvertedAtStart_KeepingItsRows()
        Dim db = MakeVersion13()
        ' The doubled quote stores O'Neil; after conversion the name is expected with a backquote
        ' in its place, and the three Null fields are expected back as empty text.
        Execute(db, "UPDATE [Business Parameters] SET [Business Name] = 'O''Neil Farm', [Address 4] = Null, [Fax Number] = Null, [Email Address] = Null",
                "UPDATE [BES Parameters] SET [ScotEID Username] = 'scot1'",
                "INSERT INTO [Breed Codes] ([Code],[Desc],[Omit from Occurrences]) VALUES ('XX    ','Cross',0)")
        AddRow(db, "Bull Records", "[Animal Number]=1", "[Ear Number]='B1'")
        ' Jet date literals are month first, so #03/04/2015# is 4 March 2015 and is read back as
        ' 04/03/2015 by the dd/MM/yyyy check below.
        AddRow(db, "Cow Records", "[Animal Number]=2", "[Ear Number]='C2'", "[Name]='Daisy'", "[Date of Birth]=#03/04/2015#", "[Date Replaced]=#03/05/2018#")
        AddRow(db, "Calvings", "[Animal Number]=2", "[Date]=#02/01/2020#", "[Bull Used]=1", "[Calf 1 Tag]='UK3'")
        ' This null Date Out is expected to come out of the conversion as 01/01/1980.
        AddRow(db, "Services", "[Animal Number]=2", "[Date]=#04/25/2020#", "[Bull Used]=1", "[Date Out]=Null")
        AddRow(db, "Health", "[Animal Number]=2", "[Date]=#12/25/2019#", "[Health Code]='MAST'", "[Comment]='Left fore'")
        AddRow(db, "Feed Prices", "[Feed Code]='HAY'", "[Date]=#06/01/2020#", "[Price]=120.5")
        ' Empty (null) fields: text is copied as empty and numbers as 0.
        AddRow(db, "Movements", "[Animal Number]=2", "[Comment]=Null")
        AddRow(db, "Monthly Yields", "[Quantity 1]=Null", "[Value 2]=Null")
        AddRow(db, "Other Statistics", "[Value 3]=Null")
        AddRow(db, "Health Plan", "[Omit from Occurrences]=Null")

        Dim seen = Run("convert")

        Assert.Contains("seen=Conversion Complete.", seen)
        Dim params = Query(db, "SELECT * FROM [Business Parameters]").Rows(0)
        Assert.Equal(14, params("Version Number"))
        Assert.Equal("O`Neil Farm", Trim(params("Business Name")))
        ' The program started itself again on the converted file.
        Assert.Contains("tree=O`Neil Farm", File.ReadAllLines(Path.Combine(DataDir, "restart.log")))
        ' The ScotEID username set on BES Parameters is expected to end up on the ScotEID
        ' Parameters table.
        Assert.Equal("scot1", Trim(Query(db, "SELECT * FROM [ScotEID Parameters]").Rows(0)("ScotEID Username")))
        Assert.Equal("Cross", Trim(Query(db, "SELECT * FROM [Breed Codes] WHERE [Code] = 'XX    '").Rows(0)("Desc")))
        Assert.Equal("B1", Trim(Query(db, "SELECT * FROM [Bull Records]").Rows(0)("Ear Number")))
        Dim cow = Query(db, "SELECT * FROM [Cow Records]").Rows(0)
        Assert.Equal({"2", "Daisy", "04/03/2015", "05/03/2018"}, {CStr(cow("Animal Number")), Trim(cow("Name")), Format(cow("Date of Birth"), "dd/MM/yyyy"), Format(cow("Date Replaced"), "dd/MM/yyyy")})
        Dim calving = Query(db, "SELECT * FROM [Calvings]").Rows(0)
        Assert.Equal({"2", "1", "UK3", "01/02/2020"}, {CStr(calving("Animal Number")), CStr(calving("Bull Used")), Trim(calving("Calf 1 Tag")), Format(calving("Date"), "dd/MM/yyyy")})
        Dim service = Query(db, "SELECT * FROM [Services]").Rows(0)
        Assert.Equal({"2", "1", "25/04/2020", "01/01/1980"}, {CStr(service("Animal Number")), CStr(service("Bull Used")), Format(service("Date"), "dd/MM/yyyy"), Format(service("Date Out"), "dd/MM/yyyy")})
        Dim health = Query(db, "SELECT * FROM [Health]").Rows(0)
        Assert.Equal({"2", "MAST", "Left fore", "25/12/2019"}, {CStr(health("Animal Number")), Trim(health("Health Code")), Trim(health("Comment")), Format(health("Date"), "dd/MM/yyyy")})
        Dim price = Query(db, "SELECT * FROM [Feed Prices]").Rows(0)
        Assert.Equal({"HAY", "01/06/2020", "120.5"}, {Trim(price("Feed Code")), Format(price("Date"), "dd/MM/yyyy"), CStr(price("Price"))})
        Assert.Equal({"", "", ""}, {params("Address 4"), params("Fax Number"), params("Email Address")}.Select(Function(v) Trim(v)))
        Assert.Equal("", Trim(Query(db, "SELECT * FROM [Movements]").Rows(0)("Comment")))
        Dim yields = Query(db, "SELECT * FROM [Monthly Yields]").Rows(0)
        Assert.Equal({0, 0}, {CInt(yields("Quantity 1")), CInt(yields("Value 2"))})
        Assert.Equal(0, CInt(Query(db, "SELECT * FROM [Other Statistics]").Rows(0)("Value 3")))
        Assert.Equal(0, CInt(Query(db, "SELECT * FROM [Health Plan]").Rows(0)("Omit from Occurrences")))
    End Sub

    ''' <summary>Before version 12 pregnancy diagnoses sit on the Services rows: they become PDs rows and the cow's Last PD.</summary>
    <Fact>
    Public Sub Version11File_PDsComeFromTheServices()
        Dim db = MakeVersion13()
        ' With version 11 and the PDs table dropped, the PDs rows read below exist only if the
        ' conversion makes them from the Services row.
        Execute(db, "UPDATE [Business Parameters] SET [Version Number] = 11", "DROP TABLE [PDs]", "DROP TABLE [Notifications]")
        AddRow(db, "Cow Records", "[Animal Number]=2", "[Times Served]=1", "[Last Served]=#04/25/2020#")
        AddRow(db, "Services", "[Animal Number]=2", "[Date]=#04/25/2020#", "[PD Date]=#06/09/2020#", "[PD Result]=1")

        Assert.Contains("seen=Conversion Complete.", Run("convert"))

        Dim pd = Query(db, "SELECT * FROM [PDs]").Rows(0)
        ' Worked numbers: from the service on 25/04/2020 to the PD on 09/06/2020 is 45 days, the
        ' Age of Foetus; 25/04/2020 plus the 283-day gestation is 02/02/2021, the Calving Due.
        Assert.Equal({"2", "1", "45", "283", "02/02/2021"}, {CStr(pd("Animal Number")), CStr(pd("PD Result")), CStr(pd("Age of Foetus")), CStr(pd("Gestation")), Format(pd("Calving Due"), "dd/MM/yyyy")})
        Dim cow = Query(db, "SELECT * FROM [Cow Records]").Rows(0)
        ' The cow's Last PD is the Services row's PD Date, and her Calving Due matches the one on
        ' the new PDs row.
        Assert.Equal({"09/06/2020", "02/02/2021"}, {Format(cow("Last PD"), "dd/MM/yyyy"), Format(cow("Calving Due"), "dd/MM/yyyy")})
    End Sub

End Class
