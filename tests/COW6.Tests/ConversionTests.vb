''' <summary>
''' One version-5 herd converted through the form: a bull and a cow with rows in several tables, a
''' drug with a batch, a ration, the old BCMS settings (registry and DAT files) and a selective
''' report file; a second business at version 4 beside it.
''' </summary>
Public Class Converted
    Implements IDisposable

    ''' <summary>
    ''' A path prefix ending in a separator. Every file the fixture writes or reads is named from
    ''' it.
    ''' </summary>
    Public ReadOnly Data As String = NewData("converted")
    ''' <summary>
    ''' The messages shown during the one conversion this fixture runs. Tests expect exactly
    ''' "Conversion Complete.".
    ''' </summary>
    Public ReadOnly Messages As List(Of String)
    ''' <summary>
    ''' BUS2's bytes before the run, compared afterwards to show that file was left alone.
    ''' </summary>
    Public ReadOnly Business2 As Byte()
    ''' <summary>
    ''' In version 5, rows link to an animal by its Metal Tag. These values become the Official Tags
    ''' and are replaced by Animal Numbers.
    ''' </summary>
    Const Bull As String = "UK100001200002", Cow As String = "UK100001100001"

    ''' <summary>
    ''' xUnit builds this fixture once for ConversionTests, so every test there reads the result of
    ''' a single conversion.
    ''' </summary>
    Public Sub New()
        ' A driver count of 2 makes both BUS1 and BUS2 candidates. Only BUS1 is at version 5.
        File.WriteAllText(Data & "DAT/COWDRVR.DAT", "2" & vbCrLf)
        ' The three numbers are read back as Last Movement, Passport and Premium Number.
        File.WriteAllText(Data & "DAT/COWSIS.DAT", "11,22,33" & vbCrLf)
        ' Fields come back as the BCMS directory, automatic send 1, the SMTP server and the copy
        ' address, with the last field 2 becoming Method Used.
        File.WriteAllText(Data & "DAT/COWMAIL.DAT", """C:\BCMS\"",1,""smtp.farm"",""from@farm"",""to@bcms"",""cc@farm"",""x"",""x"",""x"",2" & vbCrLf)
        File.WriteAllText(Data & "DAT/COWSRP01.DAT", "2" & vbCrLf & "47" & vbCrLf & "10" & vbCrLf & "1" & vbCrLf & """121"",""Yield"",""L""" & vbCrLf & "1" & vbCrLf & "131" & vbCrLf)
        ' The key lies in the area that VB's SaveSetting uses. A VB string does not escape
        ' backslashes, so the doubled ones are passed as written.
        Dim Vb6 As String = "Software\\VB and VBA Program Settings\\Solrevo\\DAIRYdata"
        ' The user ID and password become BCMS ID and BCMS Password, padded to 15. The date
        ' becomes Last Premium Claimed, 15 March 2005.
        SetKey(Vb6, "User ID 1", "ID42") : SetKey(Vb6, "Password 1", "secret") : SetKey(Vb6, "Calf Premium 1", "15/03/2005")

        Directory.CreateDirectory(Data & "BUS1")
        Version5.Create(Data & "BUS1/DAIRY.MDB")
        Dim Db As New ADODB.Connection
        Db.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Data & "BUS1/DAIRY.MDB")
        ' Null text fields that must come back as "".
        Db.Execute("UPDATE [Business Parameters] SET [CTSSIS Number] = 'SIS123', [Address 4] = Null, [Fax Number] = Null")
        ' The doubled quotes store apostrophes, which must come back as backquotes.
        Db.Execute("UPDATE [Headings] SET [Heading 1] = 'Bob''s Herd', [Copyright] = 'O''Neil'")
        Add(Db, "Bull Records", "Metal Tag", Bull, "Ear Number", "B2")
        ' Bull Used refers to the bull by its Metal Tag and must become Animal Number 1. The null
        ' Date Grouped must become 01/01/1980.
        Add(Db, "Cow Records", "Metal Tag", Cow, "Ear Number", "C1", "Bull Used", Bull, "Date Grouped", DBNull.Value, "Date Replaced", #4/3/2005#)
        ' Two doses from the same drug batch give Sequence 1 and 2, both pointing at Pharmacy
        ' Batch ID 1.
        Add(Db, "Health", "Metal Tag", Cow, "Date", #3/10/2005#, "Drug Code", "PEN", "Batch Number", "B1", "Withdrawal 1", 7)
        Add(Db, "Health", "Metal Tag", Cow, "Date", #3/12/2005#, "Drug Code", "PEN", "Batch Number", "B1", "Withdrawal 1", 7)
        Add(Db, "Services", "Metal Tag", Cow, "Bull Used", Bull, "Service Type", DBNull.Value)
        Add(Db, "Calvings", "Metal Tag", Cow, "Bull Used", Bull, "Lactation Number", 2, "Calf 1 ID", DBNull.Value)
        ' Types M and null stay Movements, and type G moves to Groups.
        Add(Db, "Movements", "Metal Tag", Cow, "Date", #2/1/2005#, "Movement Type", "M", "Comment", DBNull.Value)
        Add(Db, "Movements", "Metal Tag", Cow, "Date", #2/2/2005#, "Movement Type", "G")
        Add(Db, "Movements", "Metal Tag", Cow, "Date", #2/3/2005#, "Movement Type", DBNull.Value)
        Add(Db, "Weighings", "Metal Tag", Bull, "Weight", 800)
        ' This tag matches no animal, so its weighing must get Animal Number 0.
        Add(Db, "Weighings", "Metal Tag", "UK999", "Weight", 300)
        Add(Db, "Drug Codes", "Code", "PEN", "Desc", "Penicillin")
        ' Drug Details becomes Pharmacy. Withdrawal 1 (28) becomes Beef Withdrawal, Withdrawal 2
        ' (4) becomes Milk Withdrawal, and Comment becomes Supplier.
        Add(Db, "Drug Details", "Code", "PEN", "Batch Number", "B1", "Withdrawal 1", 28, "Withdrawal 2", 4, "Comment", "Vet Supplies")
        ' The ration becomes a Feed. Its apostrophe is dropped ("Cows mix") instead of becoming a
        ' backquote, and the null Omit becomes 0.
        Add(Db, "Rations", "Code", "R1", "Desc", "Cow's mix", "Ration Type", "C", "Omit from Occurrences", DBNull.Value)
        Add(Db, "Ration Analysis", "Code", "R1", "Analysis Code", 1, "Value", 12.5)
        Add(Db, "Monthly Yields", "Quantity 1", DBNull.Value, "Value 2", DBNull.Value)
        Add(Db, "Other Statistics", "Value 3", DBNull.Value)
        ' These apostrophes must become backquotes.
        Add(Db, "Yield Breakdown Sets", "Set Number", "S1", "Desc", "Cow's set")
        Add(Db, "Inseminator Records", "Code", "AI", "Desc", "AI", "Comment", "Jim's")
        Db.Close()

        Directory.CreateDirectory(Data & "BUS2")
        Version5.Create(Data & "BUS2/DAIRY.MDB")
        Db.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Data & "BUS2/DAIRY.MDB")
        ' BUS2 is stamped at version 4, which the conversion must skip.
        Db.Execute("UPDATE [Business Parameters] SET [Version Number] = 4")
        Db.Close()
        Business2 = File.ReadAllBytes(Data & "BUS2/DAIRY.MDB")

        ' The conversion runs here, once, over the whole data folder.
        Messages = Run(New COW6.frmConversion6, Data, GetType(COW6.basHeader10))
    End Sub

    ''' <summary>
    ''' Runs after every test of the class has finished.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(Data, True)
    End Sub

End Class

''' <summary>
''' IClassFixture gives each test instance the same Converted.
''' </summary>
Public Class ConversionTests
    Implements IClassFixture(Of Converted)

    ReadOnly C As Converted, Db As String

    Public Sub New(ByVal Fixture As Converted)
        C = Fixture
        ' The converted first business, which the tests read.
        Db = C.Data & "BUS1/DAIRY.MDB"
    End Sub

    ''' <summary>
    ''' Assert.Single fails the test unless the query returns exactly one row.
    ''' </summary>
    Private Function One(ByVal Sql As String) As Dictionary(Of String, Object)
        Dim R As List(Of Dictionary(Of String, Object)) = Rows(Db, Sql)
        Assert.Single(R)
        Return R(0)
    End Function

    <Fact>
    Public Sub RenumbersAnimalsAndMapsTheirRowsToTheNewNumbers()
        Assert.Equal({"Conversion Complete."}, C.Messages)
        Assert.Equal(10, One("SELECT * FROM [Business Parameters]")("Version Number"))
        ' There are two animals, so the last number handed out is 2.
        Assert.Equal(2, One("SELECT * FROM [Business Parameters]")("Last Animal Number"))
        ' Bulls are numbered first; the old Metal Tag is the Official Tag.
        Assert.Equal(1, One("SELECT * FROM [Bull Records] WHERE [Official Tag] = 'UK100001200002'")("Animal Number"))
        Dim Cow = One("SELECT * FROM [Cow Records] WHERE [Official Tag] = 'UK100001100001'")
        Assert.Equal(2, Cow("Animal Number"))
        Assert.Equal(1, Cow("Bull Used"))
        Assert.Equal(#1/1/1980#, Cow("Date Grouped"))
        Assert.Equal(#4/3/2005#, Cow("Date Replaced"))
        Dim Health = Rows(Db, "SELECT * FROM [Health] ORDER BY [Sequence]")
        ' Both health rows now belong to animal 2 (the cow) and are numbered 1 and 2.
        Assert.Equal({2, 2}, Health.Select(Function(R) R("Animal Number")))
        Assert.Equal({1, 2}, Health.Select(Function(R) R("Sequence")))
        Assert.Equal(1, Health(0)("Batch ID"))
        Dim Service = One("SELECT * FROM [Services]")
        ' The null Service Type becomes 0.
        Assert.Equal({2, 1, 0}, {Service("Animal Number"), Service("Bull Used"), Service("Service Type")})
        Dim Calving = One("SELECT * FROM [Calvings]")
        ' Calving Sequence takes the old Lactation Number, 2.
        Assert.Equal({2, 2, 1}, {Calving("Animal Number"), Calving("Sequence"), Calving("Bull Used")})
        Assert.Equal(Space(10), Calving("Calf 1 ID"))
        ' Movement type M, or none, stays a movement; any other type is a group change.
        Assert.Equal({#2/1/2005#, #2/3/2005#}, Rows(Db, "SELECT * FROM [Movements] ORDER BY [Date]").Select(Function(R) R("Date")))
        Assert.Equal(#2/2/2005#, One("SELECT * FROM [Groups]")("Date"))
        ' A tag no animal has gives Animal Number 0.
        Assert.Equal({0, 1}, Rows(Db, "SELECT * FROM [Weighings] ORDER BY [Animal Number]").Select(Function(R) R("Animal Number")))
    End Sub

    <Fact>
    Public Sub MovesDrugDetailsToPharmacyAndRationsToFeeds()
        Dim Batch = One("SELECT * FROM [Pharmacy]")
        ' The drug code is padded to six characters.
        Assert.Equal({"PEN   ", "B1", "Vet Supplies"}, {Batch("Drug Code"), Batch("Batch Number"), Batch("Supplier")})
        Assert.Equal({1, 28, 4}, {Batch("Sequence"), Batch("Beef Withdrawal"), Batch("Milk Withdrawal")})
        Assert.Equal("Penicillin", One("SELECT * FROM [Drug Codes]")("Desc"))
        Dim Feed = One("SELECT * FROM [Feeds]")
        Assert.Equal({"R1    ", "Cows mix", "C"}, {Feed("Code"), Feed("Desc"), Feed("Feed Type")})
        Assert.Equal(0, Feed("Omit from Occurrences"))
        Assert.Equal(12.5, One("SELECT * FROM [Feed Analysis]")("Value"))
    End Sub

    <Fact>
    Public Sub CopiesAnEmptyFieldAsBlankOrZeroAndAnApostropheAsABackquote()
        Dim Business = One("SELECT * FROM [Business Parameters]")
        Assert.Equal({"", ""}, {Business("Address 4"), Business("Fax Number")})
        Assert.Equal("", Rows(Db, "SELECT * FROM [Movements] ORDER BY [Date]")(0)("Comment"))
        Dim Yields = One("SELECT * FROM [Monthly Yields]")
        Assert.Equal({0, 0}, {CInt(Yields("Quantity 1")), CInt(Yields("Value 2"))})
        Assert.Equal(0, CInt(One("SELECT * FROM [Other Statistics]")("Value 3")))
        Assert.Equal("Cow`s set", One("SELECT * FROM [Yield Breakdown Sets]")("Desc"))
        Assert.Equal("Jim`s", RTrim(One("SELECT * FROM [Inseminator Records]")("Comment")))
        Dim Headings = One("SELECT * FROM [Headings]")
        ' RTrim is used because the headings come back padded.
        Assert.Equal({"Bob`s Herd", "O`Neil"}, {RTrim(Headings("Heading 1")), RTrim(Headings("Copyright"))})
    End Sub

    <Fact>
    Public Sub ImportsTheOldBcmsSettings()
        Dim B = One("SELECT * FROM [BCMS Parameters]")
        ' The ID and password are padded to 15 characters.
        Assert.Equal({"SIS123", "ID42           ", "secret         "}, {B("SIS Number"), B("BCMS ID"), B("BCMS Password")})
        Assert.Equal(#3/15/2005#, B("Last Premium Claimed"))
        Assert.Equal({11, 22, 33, 1, 2}, {B("Last Movement Number"), B("Last Passport Number"), B("Last Premium Number"), B("Automatically Send Valid Files"), B("Method Used")})
        Assert.Equal({"C:\BCMS\", "smtp.farm", "cc@farm"}, {B("Directory for BCMS Files"), B("SMTP Mail Server"), B("SIS Carbon Copy Address")}.Select(Function(V) RTrim(CStr(V))))
    End Sub

    <Fact>
    Public Sub RemapsTheSelectiveReportScreens()
        ' Input reads one comma- or line-separated field at a time, with quotes removed.
        Dim Values As New List(Of String), F As Integer = FreeFile(), V As String = ""
        FileOpen(F, C.Data & "DAT/COWSRP01.DAT", OpenMode.Input)
        Do While Not EOF(F)
            Input(F, V) : Values.Add(V.Trim())
        Loop
        FileClose(F)
        ' 47 became 105, 121 became 93 and 131 became 101. Every other value is unchanged.
        Assert.Equal({"2", "105", "10", "1", "93", "Yield", "L", "1", "101"}, Values)
    End Sub

    <Fact>
    Public Sub LeavesABusinessAtAnotherVersionAlone()
        ' Byte equality shows the version-4 file was not even rewritten.
        Assert.Equal(C.Business2, File.ReadAllBytes(C.Data & "BUS2/DAIRY.MDB"))
    End Sub

    ''' <summary>COW11 takes the version-10 file this program writes on to version 11.</summary>
    <Fact>
    Public Sub Cow11ConvertsTheResultToVersion11()
        ' A separate folder, so the fixture's result stays as COW6 wrote it for the other tests.
        Dim Data As String = NewData("chain")
        File.Copy(C.Data & "DAT/COWDRVR.DAT", Data & "DAT/COWDRVR.DAT")
        For Each Bus As String In {"BUS1", "BUS2"}
            Directory.CreateDirectory(Data & Bus)
            File.Copy(C.Data & Bus & "/DAIRY.MDB", Data & Bus & "/DAIRY.MDB")
        Next
        ' COW11's module type is looked up by name through its assembly.
        Dim Messages = Run(New COW11.frmConversion11, Data, GetType(COW11.frmConversion11).Assembly.GetType("COW11.basHeader11"))
        Assert.Equal({"Conversion Complete."}, Messages)
        Dim Db11 As String = Data & "BUS1/DAIRY.MDB"
        Assert.Equal(11, Rows(Db11, "SELECT * FROM [Business Parameters]")(0)("Version Number"))
        Dim Cow = Rows(Db11, "SELECT * FROM [Cow Records]").Single()
        Assert.Equal({2, 1}, {Cow("Animal Number"), Cow("Bull Used")})
        Assert.Equal("UK100001100001", Cow("Official Tag"))
        ' Each of the two health rows gets Duration 1 from COW11.
        Assert.Equal({1, 1}, Rows(Db11, "SELECT * FROM [Health]").Select(Function(R) R("Duration")))
        Assert.Equal("PEN   ", Rows(Db11, "SELECT * FROM [Pharmacy]").Single()("Drug Code"))
        Assert.Equal("Cows mix", Rows(Db11, "SELECT * FROM [Feeds]").Single()("Desc"))
        ' The split from COW6 holds: two Movements rows and one Groups row.
        Assert.Equal({2, 1}, {Rows(Db11, "SELECT * FROM [Movements]").Count, Rows(Db11, "SELECT * FROM [Groups]").Count})
        ' The fixture's Dispose does not cover this folder, so the test deletes it itself.
        Directory.Delete(Data, True)
    End Sub

End Class

''' <summary>The cases the conversion checks for: settings files it may not find, a driver file it must.</summary>
Public Class MissingFilesTests
    Implements IDisposable

    ''' <summary>
    ''' Each test makes only one of these folders, so the other may be missing.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        For Each Name As String In {"nosettings", "nodriver"}
            If Directory.Exists(Path.Combine(Root, Name)) Then Directory.Delete(Path.Combine(Root, Name), True)
        Next
    End Sub

    <Fact>
    Public Sub WithoutTheOldSettingsTheBcmsDefaultsStay()
        ' No COWSIS, COWMAIL or COWSRP file is written, and the calf premium setting is set to
        ' Nothing.
        Dim Data As String = NewData("nosettings")
        File.WriteAllText(Data & "DAT/COWDRVR.DAT", "1" & vbCrLf)
        SetKey("Software\\VB and VBA Program Settings\\Solrevo\\DAIRYdata", "Calf Premium 1", Nothing)
        Directory.CreateDirectory(Data & "BUS1")
        Version5.Create(Data & "BUS1/DAIRY.MDB")
        Assert.Equal({"Conversion Complete."}, Run(New COW6.frmConversion6, Data, GetType(COW6.basHeader10)))
        Dim B = Rows(Data & "BUS1/DAIRY.MDB", "SELECT * FROM [BCMS Parameters]").Single()
        ' Without those files, the counters and method stay 0 and automatic send is 1.
        Assert.Equal({0, 0, 1}, {B("Last Movement Number"), B("Method Used"), B("Automatically Send Valid Files")})
        Assert.Equal(Today, B("Last Premium Claimed"))
        ' The data path, with its trailing "/" removed, followed by "\MAIL\".
        Assert.Equal(Data.TrimEnd("/"c) & "\MAIL\", RTrim(CStr(B("Directory for BCMS Files"))))
    End Sub

    <Fact>
    Public Sub WithoutTheDriverFileNothingIsConverted()
        Dim Data As String = NewData("nodriver")
        Directory.CreateDirectory(Data & "BUS1")
        Version5.Create(Data & "BUS1/DAIRY.MDB")
        ' With no COWDRVR.DAT, the FileNotFoundException escapes the conversion.
        Assert.Throws(Of FileNotFoundException)(Sub() Run(New COW6.frmConversion6, Data, GetType(COW6.basHeader10)))
        ' The file stays at version 5, so nothing was converted before the failure.
        Assert.Equal(5, Rows(Data & "BUS1/DAIRY.MDB", "SELECT * FROM [Business Parameters]").Single()("Version Number"))
    End Sub

End Class
