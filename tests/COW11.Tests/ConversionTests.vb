Imports COW11

' Runs 001_COW11's conversion through its own form: a data folder of version-10 businesses built with the
' program's own builder, the form loaded, Start pressed, the converted databases read back.
Public Class ConversionTests
    Implements IDisposable
    ''' <summary>
    ''' Root is one folder per test process, since the process id names it. The shared constructor
    ''' puts the registry home under it. Dispose deletes only DataDir, so the registry written by
    ''' one test is still there for the next test in the same run.
    ''' </summary>
    Private Shared ReadOnly Root As String = Path.Combine(Path.GetTempPath(), "cow11-tests-" & Process.GetCurrentProcess().Id)
    ''' <summary>
    ''' xUnit builds a new instance for each test, so each test gets its own GUID-named folder for
    ''' its businesses, DAT files and temp files.
    ''' </summary>
    Private ReadOnly DataDir As String = Path.Combine(Root, Guid.NewGuid().ToString("N"))

    ''' <summary>
    ''' Runs once, before the first instance is built, so the registry store is moved before any
    ''' test writes "Folder for Data Files" through Set_RegistryKey.
    ''' </summary>
    Shared Sub New()
        ' Mono keeps the registry under $HOME/.mono/registry and reads HOME only once, when the process starts,
        ' so the tests point its user store at a home of their own.
        GetType(Object).Assembly.GetType("Microsoft.Win32.KeyHandler").GetField("user_store", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).SetValue(Nothing, Path.Combine(Root, "home", ".mono", "registry"))
        ' CATCODE.DAT is read from DAT\ under the program folder, which Get_Config gives as "" here.
        Environment.CurrentDirectory = AppDomain.CurrentDomain.BaseDirectory
    End Sub

    ''' <summary>
    ''' Called after each test. The recursive delete removes the BUSn, DAT and temp folders
    ''' together.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(DataDir, True)
    End Sub

    ''' <summary>Builds BUSn\DAIRY.MDB with the program's own builder, stamped with the given version.</summary>
    Private Function MakeBusiness(n As Integer, version As Integer) As String
        ' Create_BusDb builds the file named by the shared BUS_FILE, so BUS_FILE and DATA_PATH
        ' (with the trailing "/" the program appends names to) must be set before the call.
        Directory.CreateDirectory(Path.Combine(DataDir, "BUS" & n))
        BUS_FILE = Path.Combine(DataDir, "BUS" & n, "DAIRY.MDB")
        DATA_PATH = DataDir & "/"
        Create_BusDb()
        ' The version is stamped after building, so the conversion's version check sees 10 or 9.
        ' The path is returned because the next MakeBusiness call overwrites BUS_FILE.
        Execute(BUS_FILE, "UPDATE [Business Parameters] SET [Version Number] = " & version)
        Return BUS_FILE
    End Function

    ''' <summary>
    ''' Opens a separate connection for each call and runs the statements in the given order on it.
    ''' This lets AddRow's UPDATE see the row that its INSERT just added.
    ''' </summary>
    Private Sub Execute(db As String, ParamArray sql() As String)
        Dim cn As New ADODB.Connection
        cn.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & db)
        For Each s In sql
            cn.Execute(s)
        Next
        cn.Close()
    End Sub

    ''' <summary>Adds an animal with its other columns filled as AddRow fills them.</summary>
    Private Sub AddAnimal(db As String, table As String, number As Integer, earNumber As String, born As Date)
        ' A quote in the ear number is doubled so that the SQL literal stays whole, and Jet stores
        ' a single quote. The date is written month first, as Jet reads # literals: 3 April 2015
        ' becomes #04/03/2015#.
        AddRow(db, table, "[Animal Number] = " & number, "[Ear Number] = '" & Replace(earNumber, "'", "''") & "'",
               "[Date of Birth] = #" & Format(born, "MM/dd/yyyy") & "#")
    End Sub

    ''' <summary>Adds a row with its columns filled as the program fills them (spaces, 01/01/1980, 0), then sets the given "[Column]=value" pairs on it (on every row of a table with no Animal Number).</summary>
    Private Sub AddRow(db As String, table As String, ParamArray settings() As String)
        ' The whole table is filled only to learn its column names and types. Fill gives the
        ' columns even when the table has no rows.
        Dim columns = Query(db, "SELECT * FROM [" & table & "]")
        Dim names = "", values = ""
        For Each col As DataColumn In columns.Columns
            names &= ",[" & col.ColumnName & "]"
            ' Each column gets a default literal by type: a single space for String, #01/01/1980#
            ' for Date, and 0 for everything else.
            values &= "," & If(col.DataType Is GetType(String), "' '", If(col.DataType Is GetType(Date), "#01/01/1980#", "0"))
        Next
        ' Mid(…, 2) drops the leading comma. The INSERT leaves Animal Number at 0, so the UPDATE's
        ' WHERE finds the new row. Example: AddRow(db, "Movements", "[Animal Number]=1",
        ' "[Comment]=Null") inserts animal 0, then runs SET [Animal Number]=1,[Comment]=Null WHERE
        ' [Animal Number] = 0. Tables without that column get the settings on every row.
        Execute(db, "INSERT INTO [" & table & "] (" & Mid(names, 2) & ") VALUES (" & Mid(values, 2) & ")",
                "UPDATE [" & table & "] SET " & String.Join(",", settings) & If(columns.Columns.Contains("Animal Number"), " WHERE [Animal Number] = 0", ""))
    End Sub

    ''' <summary>Starts the program's form on the data folder, presses Start and closes the closing message.</summary>
    Private Sub RunConversion(businesses As Integer)
        Directory.CreateDirectory(Path.Combine(DataDir, "DAT"))
        ' COWDRVR.DAT holds the number of businesses. The callers make one BUSn folder for each,
        ' BUS1 up to the count.
        File.WriteAllText(Path.Combine(DataDir, "DAT", "COWDRVR.DAT"), businesses & vbCrLf)
        ' TEMP_PATH is pointed here below, so the folder must exist before Start is pressed.
        Directory.CreateDirectory(Path.Combine(DataDir, "temp"))
        ' PRODUCT is set before Get_Config runs. Only then is the data folder written to the
        ' registry.
        PRODUCT = "DAIRY"
        Get_Config()
        Set_RegistryKey("Folder for Data Files", DataDir & "/")
        Dim form As New frmConversion11
        form.Show()
        ' This is assigned after Show, so the value in force when Start runs is this test's temp
        ' folder, whatever the form's load did.
        TEMP_PATH = Path.Combine(DataDir, "temp") & "/"
        ' The timer runs on the UI thread. It can tick only while a message loop pumps, which
        ' happens while the closing message box shows modally. Each tick closes every open form
        ' except the conversion form.
        Dim closer As New Windows.Forms.Timer With {.Interval = 100}
        AddHandler closer.Tick, Sub()
                                    ' ToArray takes a snapshot, because closing a form changes
                                    ' Application.OpenForms during the loop.
                                    For Each f As Windows.Forms.Form In Windows.Forms.Application.OpenForms.Cast(Of Windows.Forms.Form).ToArray()
                                        If f IsNot form Then f.Close()
                                    Next
                                End Sub
        closer.Start()
        ' PerformClick runs the whole conversion on this thread and returns only after the timer
        ' has closed the message box.
        form.ButtonStart.PerformClick()
        ' Disposing the timer stops it, so no tick can close forms during a later test.
        closer.Dispose()
        ' The form is disposed only once the Start handler has closed it, so a conversion that
        ' stopped early fails here.
        Assert.True(form.IsDisposed)
    End Sub

    ''' <summary>
    ''' The rows are filled into a detached DataTable and the connection is closed, so the file is
    ''' not held open by the test.
    ''' </summary>
    Private Function Query(db As String, sql As String) As DataTable
        Dim result As New DataTable
        Dim c As New OleDb.OleDbConnection("Data Source=" & db)
        c.Open()
        Call New OleDb.OleDbDataAdapter(sql, c).Fill(result)
        c.Close()
        Return result
    End Function

    ''' <summary>
    ''' Two version-10 businesses are converted in one run, which checks that the loop reaches both
    ''' BUS folders.
    ''' </summary>
    <Fact>
    Public Sub Start_ConvertsEveryVersion10Business()
        Dim bus1 = MakeBusiness(1, 10)
        ' The apostrophe is here to check that the conversion turns it into a backquote.
        AddAnimal(bus1, "Cow Records", 1, "O'Neil", #4/3/2015#)
        AddAnimal(bus1, "Cow Records", 2, "Daisy", #12/25/2016#)
        ' Day before month under en-GB: 5 June, spliced into the SQL as a date.
        Execute(bus1, "UPDATE [Cow Records] SET [Date Replaced] = #06/05/2018# WHERE [Animal Number] = 1")
        ' The second business holds only a calf, so its rows can only come out right if BUS2 was
        ' converted too.
        Dim bus2 = MakeBusiness(2, 10)
        AddAnimal(bus2, "Calf Records", 7, "Calf 7", #1/2/2020#)

        RunConversion(2)

        ' Both files must end at version 11.
        Assert.Equal(11, Query(bus1, "SELECT * FROM [Business Parameters]").Rows(0)("Version Number"))
        Dim cows = Query(bus1, "SELECT * FROM [Cow Records] ORDER BY [Animal Number]")
        Assert.Equal(2, cows.Rows.Count)
        Assert.Equal("O`Neil", cows.Rows(0)("Ear Number"))
        Assert.Equal(#4/3/2015#, cows.Rows(0)("Date of Birth"))
        Assert.Equal(#6/5/2018#, cows.Rows(0)("Date Replaced"))
        Assert.Equal(#12/25/2016#, cows.Rows(1)("Date of Birth"))
        Assert.Equal(11, Query(bus2, "SELECT * FROM [Business Parameters]").Rows(0)("Version Number"))
        Assert.Equal("Calf 7", Query(bus2, "SELECT * FROM [Calf Records]").Rows(0)("Ear Number"))
        ' The code tables are seeded again from CATCODE.DAT: text codes padded to six characters.
        Dim breeds = Query(bus1, "SELECT * FROM [Breed Codes] ORDER BY [Code]")
        ' Ordered by code, row 1 is "HF" padded to six characters: "HF" followed by four spaces.
        Assert.Equal(2, breeds.Rows.Count)
        Assert.Equal("HF    ", breeds.Rows(1)("Code"))
        Assert.Equal(2, Query(bus2, "SELECT * FROM [Unit Codes]").Rows.Count)
    End Sub

    <Fact>
    Public Sub Start_LeavesABusinessNotAtVersion10Alone()
        ' Version 9 is not 10, so the conversion must skip this file.
        Dim bus1 = MakeBusiness(1, 9)
        AddAnimal(bus1, "Cow Records", 1, "O'Neil", #4/3/2015#)
        ' The raw bytes are taken before the run. Equality afterwards shows the file was not
        ' rewritten, not only that its values survive.
        Dim before = File.ReadAllBytes(bus1)

        RunConversion(1)

        Assert.Equal(before, File.ReadAllBytes(bus1))
        Assert.Equal("O'Neil", Query(bus1, "SELECT * FROM [Cow Records]").Rows(0)("Ear Number"))
    End Sub

    <Fact>
    Public Sub Start_CopiesANullTextFieldAsEmptyWhereTheCodeAddsEmptyText()
        Dim bus1 = MakeBusiness(1, 10)
        ' Only three columns are given, so the other columns of both rows stay null. The doubled
        ' quote stores A'1.
        Execute(bus1, "INSERT INTO [Anilog New Tags] ([Electronic Tag],[Official Tag],[Ear Number]) VALUES ('982 000000000001','UK123456700001','A''1')",
                "INSERT INTO [ReTaggings] ([Animal Number],[Date],[Sequence]) VALUES (1,#02/01/2019#,1)",
                "UPDATE [Business Parameters] SET [Address 4] = Null, [Fax Number] = Null, [Email Address] = Null")
        ' Each AddRow call sets a null over the default that AddRow filled in.
        AddRow(bus1, "Movements", "[Animal Number]=1", "[Comment]=Null")
        AddRow(bus1, "Pharmacy", "[Batch Number]=Null", "[Supplier]=Null")
        ' A null number in these tables goes in as 0.
        AddRow(bus1, "Monthly Yields", "[Quantity 1]=Null", "[Value 2]=Null")
        AddRow(bus1, "Other Statistics", "[Value 3]=Null")
        AddRow(bus1, "Health Plan", "[Omit from Occurrences]=Null")

        RunConversion(1)

        Dim tags = Query(bus1, "SELECT * FROM [Anilog New Tags]")
        ' Null text comes back as "", a null date as 01/01/1980, and the quote as a backquote.
        Assert.Equal("A`1", tags.Rows(0)("Ear Number"))
        Assert.Equal("", tags.Rows(0)("Comment"))
        Assert.Equal(#1/1/1980#, tags.Rows(0)("Date of Birth"))
        Dim retaggings = Query(bus1, "SELECT * FROM [ReTaggings]")
        Assert.Equal("", retaggings.Rows(0)("Previous Tag"))
        Assert.Equal("", retaggings.Rows(0)("Comment"))
        Assert.Equal("", Query(bus1, "SELECT * FROM [Movements]").Rows(0)("Comment"))
        Dim batch = Query(bus1, "SELECT * FROM [Pharmacy]").Rows(0)
        Assert.Equal({"", ""}, {batch("Batch Number"), batch("Supplier")})
        Dim business = Query(bus1, "SELECT * FROM [Business Parameters]").Rows(0)
        Assert.Equal({"", "", ""}, {business("Address 4"), business("Fax Number"), business("Email Address")})
        Dim yields = Query(bus1, "SELECT * FROM [Monthly Yields]").Rows(0)
        ' CInt is used because these columns may not be Integer, and Assert.Equal compares by
        ' type.
        Assert.Equal({0, 0}, {CInt(yields("Quantity 1")), CInt(yields("Value 2"))})
        Assert.Equal(0, CInt(Query(bus1, "SELECT * FROM [Other Statistics]").Rows(0)("Value 3")))
        Assert.Equal(0, Query(bus1, "SELECT * FROM [Health Plan]").Rows(0)("Omit from Occurrences"))
    End Sub

    <Fact>
    Public Sub Start_ConvertsASingleCalfCalvingAServiceAwaitingItsPDAndAHeadingWithAnApostrophe()
        ' The calving has one calf, with the calf-2 and calf-3 columns left null. The service has
        ' no bull, PD result or date out.
        Dim bus1 = MakeBusiness(1, 10)
        AddRow(bus1, "Calvings", "[Animal Number]=1", "[Sequence]=1", "[No of Calves]=1", "[Calf 1 Sex]=2",
               "[Calf 2 Sex]=Null", "[Calf 2 Status]=Null", "[Calf 3 Sex]=Null", "[Calf 3 Status]=Null")
        AddRow(bus1, "Services", "[Animal Number]=1", "[Sequence]=1", "[Bull Used]=Null", "[PD Result]=Null", "[Date Out]=Null")
        Execute(bus1, "UPDATE [Headings] SET [Heading 1] = 'O''Neil''s herd'")

        RunConversion(1)

        Dim calving = Query(bus1, "SELECT * FROM [Calvings]").Rows(0)
        Assert.Equal(2, calving("Calf 1 Sex"))
        ' Here nulls stay null instead of becoming "" or 0 as in the other tables.
        Assert.Equal({DBNull.Value, DBNull.Value}, {calving("Calf 2 Sex"), calving("Calf 3 Status")})
        Dim service = Query(bus1, "SELECT * FROM [Services]").Rows(0)
        Assert.Equal({DBNull.Value, DBNull.Value}, {service("Bull Used"), service("PD Result")})
        ' The null Date Out is the only one in this row that is filled, with 01/01/1980.
        Assert.Equal(#1/1/1980#, service("Date Out"))
        ' The apostrophe in a heading is kept, unlike in ear numbers.
        Assert.Equal("O'Neil's herd", Query(bus1, "SELECT * FROM [Headings]").Rows(0)("Heading 1"))
    End Sub
End Class
