' Builds a new, empty business database in the Jet 4 format and keeps the paths and registry
' settings that the build and the rest of the program share. Get_Config, Get_DataFolder and
' Get_TempFolder fill PROG_PATH, REG_KEY, HELP_FILE, DATA_PATH and TEMP_PATH, so they must run
' before anything that reads those values. Create_BusDb creates the file at BUS_FILE and opens the
' shared NewBusiness connection. It then calls one Create_ routine per table, and each one
' assembles a CREATE TABLE statement, often with an index or a seed row, and runs it on that
' connection. Create_Codes and Set_Code also read the code lists from a text file under PROG_PATH.
Imports System.Reflection
Imports Microsoft.Win32

''' <summary>
''' Shared settings and helpers, and the builder of a new business database in the version-10
''' layout: Create_BusDb makes the Jet file and creates every table through NewBusiness.
''' </summary>
Module basHeader10

    Public APP_NAME, COPYRIGHT As String

    Public BusStr As String
    Public cn As ADODB.Connection = New ADODB.Connection
    ''' <summary>
    ''' The connection every Create_ and Set_Code routine executes on. Create_BusDb opens it at the
    ''' start of a build and closes it at the end, so those routines only work between those two
    ''' points.
    ''' </summary>
    Public NewBusiness As ADODB.Connection = New ADODB.Connection
    Public No As Short
    ''' <summary>
    ''' Part of the help file name, the registry key and the default data folder, so it must be set
    ''' before Get_Config or Get_DataFolder runs.
    ''' </summary>
    Public PRODUCT As String
    ''' <summary>
    ''' Filled by Get_DataFolder and always ends in a backslash after that, so file names are simply
    ''' appended to it.
    ''' </summary>
    Public DATA_PATH As String
    Public PROG_PATH As String
    Public REG_KEY As String
    Public TEMP_PATH As String

    ''' <summary>
    ''' Full path of the database that Create_BusDb creates. It must be set before a build.
    ''' </summary>
    Public BUS_FILE As String
    Public CODE_FILE As String
    Public DRVR_FILE As String
    Public HELP_FILE As String

    ''' <summary>
    ''' Written unchanged into the [Milk Flag] column of the new [Misc Values] row. Unless it is
    ''' changed first, every new business gets -1.
    ''' </summary>
    Public MilkFlag As Short = -1

    ''' <summary>
    ''' Returns the magnitude of a Short, e.g. -5 gives 5 and 7 stays 7.
    ''' </summary>
    Public Function Abs(ByVal X As Short) As Short
        If X < 0 Then Abs = -X Else Abs = X
    End Function

    ''' <summary>
    ''' Changes the caller's variable. Trailing spaces are trimmed and one backslash is added only
    ''' if the path does not already end in one, e.g. "C:\DATA  " becomes "C:\DATA\". An empty
    ''' string becomes "\".
    ''' </summary>
    Public Sub Add_Slash(ByRef strPathName As String)
        If Right$(RTrim$(strPathName), 1) <> "\" Then strPathName = RTrim$(strPathName) & "\"
    End Sub

    ''' <summary>
    ''' Deletes every .MDB file in TEMP_PATH. Dir$ is checked first so Kill is not called when
    ''' nothing matches. Any error from Kill, such as a file still open elsewhere, is then ignored
    ''' for the rest of the procedure.
    ''' </summary>
    Public Sub Clean_UpFiles()

        Dim StrX As String : StrX = Dir$(TEMP_PATH & "*.MDB")
        If StrX <> "" Then
            On Error Resume Next
            Kill(TEMP_PATH & "*.MDB")
        End If
    End Sub

    ''' <summary>
    ''' Each Create_ routine below builds its SQL text piece by piece and runs it once on
    ''' NewBusiness. Where a loop uses Str$ in a column name, the number gets a leading space, e.g.
    ''' Str$(1) is " 1", so the column is [Value 1] and not [Value1].
    ''' </summary>
    Public Sub Create_ActionList()

        Dim Sql1 As String

        Sql1 = "CREATE TABLE [Action List] ([Animal Number] LONG, [Date] DATETIME"
        Sql1 = Sql1 & ",[Action] INTEGER)"
        NewBusiness.Execute(Sql1)
    End Sub

    ''' <summary>
    ''' Four spare text columns are generated as [Data 1] to [Data 4], each 25 characters.
    ''' </summary>
    Public Sub Create_AnilogHistory()

        Dim Sql1 As String

        Sql1 = "CREATE TABLE [Anilog History] ([Type] TEXT (1), [Date] DATETIME"
        Sql1 = Sql1 & ",[Electronic Tag] TEXT (20), [Sequence] INTEGER"
        Sql1 = Sql1 & ",[Sub Type] TEXT (1)"
        For I As Short = 1 To 4
            Sql1 = Sql1 & ",[Data" & Str$(I) & "] TEXT (25)"
        Next
        Sql1 = Sql1 & ")"
        NewBusiness.Execute(Sql1)
    End Sub

    Public Sub Create_AnilogNewTags()

        Dim Sql1 As String

        Sql1 = "CREATE TABLE [Anilog New Tags] ([Electronic Tag] TEXT (20)"
        Sql1 = Sql1 & ",[Official Tag] TEXT (20), [Ear Number] TEXT (10)"
        Sql1 = Sql1 & ",[Comment] TEXT (50))"
        NewBusiness.Execute(Sql1)
    End Sub

    Public Sub Create_AnilogTagBucket()

        Dim Sql1 As String

        Sql1 = "CREATE TABLE [Anilog Tag Bucket] ([Electronic Tag] TEXT (20)"
        Sql1 = Sql1 & ",[Official Tag] TEXT (20), [Ear Number] TEXT (10))"
        NewBusiness.Execute(Sql1)
    End Sub

    ''' <summary>
    ''' Creates the single-row BCMS settings table and seeds it at once. Text settings are filled
    ''' with spaces of the column width rather than left null.
    ''' </summary>
    Public Sub Create_BCMSParameters()

        Dim Sql1 As String

        Sql1 = "CREATE TABLE [BCMS Parameters] ([Method Used] INTEGER"
        Sql1 = Sql1 & ",[BCMS ID] TEXT (15), [BCMS Password] TEXT (15)"
        Sql1 = Sql1 & ",[SIS Number] TEXT (15), [SMTP Mail Server] TEXT (50)"
        Sql1 = Sql1 & ",[Authentication Required] INTEGER, [Username] TEXT (50)"
        Sql1 = Sql1 & ",[Password] TEXT (50), [SIS Source Address] TEXT (50)"
        Sql1 = Sql1 & ",[SIS Destination Address] TEXT (50), [SIS Carbon Copy Address] TEXT (50)"
        Sql1 = Sql1 & ",[Last Movement Notified] DATETIME, [Last Movement Number] INTEGER"
        Sql1 = Sql1 & ",[Last Passport Notified] DATETIME, [Last Passport Number] INTEGER"
        Sql1 = Sql1 & ",[Last Premium Claimed] DATETIME, [Last Premium Number] INTEGER"
        Sql1 = Sql1 & ",[Directory for BCMS Files] TEXT (50), [Automatically Send Valid Files] INTEGER)"
        NewBusiness.Execute(Sql1)

        ' The VALUES list must match the 19 columns named here in order. Method Used is 0, the ID,
        ' password and SIS number are 15 spaces each, the mail server is 50 spaces and
        ' Authentication Required is 0.
        Sql1 = "INSERT INTO [BCMS Parameters] ([Method Used],[BCMS ID],[BCMS Password]"
        Sql1 = Sql1 & ",[SIS Number],[SMTP Mail Server],[Authentication Required],[Username]"
        Sql1 = Sql1 & ",[Password],[SIS Source Address],[SIS Destination Address]"
        Sql1 = Sql1 & ",[SIS Carbon Copy Address],[Last Movement Notified],[Last Movement Number]"
        Sql1 = Sql1 & ",[Last Passport Notified],[Last Passport Number],[Last Premium Claimed]"
        Sql1 = Sql1 & ",[Last Premium Number]"
        Sql1 = Sql1 & ",[Directory for BCMS Files],[Automatically Send Valid Files])"
        Sql1 = Sql1 & " VALUES (0,'" & Space$(15) & "','" & Space$(15) & "'"

        Sql1 = Sql1 & ",'" & Space$(15) & "','" & Space$(50) & "',0"

        ' Five blank 50-character values for Username, Password and the source, destination and
        ' carbon copy addresses, in that order.
        For I As Short = 1 To 5
            Sql1 = Sql1 & ",'" & Space$(50) & "'"
        Next

        ' Three date/number pairs for the last movement, passport and premium, each starting at
        ' today and 0.
        For I As Short = 1 To 3
            ' Format_Date gives month/day/year, which is the order Jet reads inside # date
            ' literals.
            Sql1 = Sql1 & ",#" & Format_Date(Today) & "#,0"
        Next

        ' The BCMS directory defaults to a MAIL subfolder of DATA_PATH, padded or cut to 50
        ' characters, with any quote doubled for the SQL literal. Automatically Send Valid Files
        ' starts at 1.
        Sql1 = Sql1 & ",'" & Replace(LSet$(DATA_PATH & "MAIL\", 50), "'", "''") & "',1)"
        NewBusiness.Execute(Sql1)
    End Sub

    Public Sub Create_BullPerformance()

        Dim Sql1 As String

        ' One row per animal, keyed on [Animal Number], with ten integer columns [Value 1] to
        ' [Value 10].
        Sql1 = "CREATE TABLE [Bull Performance] ([Animal Number] LONG"
        For I As Short = 1 To 10
            Sql1 = Sql1 & ",[Value" & Str$(I) & "] INTEGER"
        Next
        Sql1 = Sql1 & ",CONSTRAINT [Main Index] PRIMARY KEY ([Animal Number]))"
        NewBusiness.Execute(Sql1)
    End Sub

    Public Sub Create_BusDb()

        Dim CAT As New ADOX.Catalog
        ' Engine Type=5 makes ADOX write the file in Jet 4 format. The catalog keeps its own
        ' connection open after Create.
        CAT.Create("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & BUS_FILE & ";Jet OLEDB:Engine Type=5")
        ' Closes the catalog's connection before NewBusiness opens the same file, so only one
        ' connection is in use while the tables are built.
        CType(CAT.ActiveConnection, ADODB.Connection).Close()
        NewBusiness.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & BUS_FILE, "", "")

        ' The calls run in sequence on one connection. Apart from Create_Codes, which reads its
        ' file in a fixed order, each call builds an independent table.
        Create_ActionList()
        Create_AnilogHistory()
        Create_AnilogNewTags()
        Create_AnilogTagBucket()
        Create_BCMSParameters()
        Create_BullPerformance()
        Create_Calvings()
        Create_Codes()
        Create_DailyMilk()
        Create_FeedAnalysis()
        Create_FeedBudgets()
        Create_FeedParameters()
        Create_Feeds()
        Create_FeedStatistics()
        Create_FeedUsage()
        Create_FertilityStatistics()
        Create_ForageParameters()
        Create_Groups()
        Create_GroupStatistics()
        Create_Headings()
        Create_Health()
        Create_HerdMilkAnalysis()
        Create_IACSParameters()
        Create_MilkRecordings()
        Create_MiscValues()
        Create_MonthlyAverages()
        Create_MonthlyFigures()
        Create_MonthlyPerformance()
        Create_MonthlyYields()
        Create_Months()
        Create_Movements()
        Create_OtherStatistics()
        Create_Parameters()
        Create_Peaks()
        Create_Pharmacy()
        Create_Premiums()
        Create_Quota()
        Create_RecordingParameters()
        ' One routine builds all three animal tables. The second argument picks the extra columns:
        ' 0 for cows, 1 for calves, 2 for bulls.
        Call Create_Records("Cow Records", 0)
        Call Create_Records("Calf Records", 1)
        Call Create_Records("Bull Records", 2)
        Create_Replacements()
        Create_ReTaggings()
        Create_Services()
        Create_Statistics()
        Create_WeeklyFigures()
        Create_WeeklyStatistics()
        Create_Weighings()
        Create_YieldBreakdowns()
        Create_YieldBreakdownSets()
        Create_YieldParameters()
        ' The first argument names the table and the second sets the number of [Value n] columns:
        ' 12, 1 or 30 here. The third argument adds no columns.
        Call Create_Yields("Yield in Milk", 12, 0)
        Call Create_Yields("Yield Dried Off", 12, 0)
        Call Create_Yields("Yield Culled", 12, 0)
        Call Create_Yields("Yield Calvings", 1, 0)
        Call Create_Yields("Yield Dry", 1, 0)
        Call Create_Yields("Yield Culls", 1, 0)
        Call Create_Yields("Yield 305", 12, 0)
        Call Create_Yields("Yield Totals", 12, 0)
        Call Create_Yields("Yield Values", 30, 0)

        ' Closing NewBusiness ends the build. It must be opened again before any Create_ routine
        ' can run.
        NewBusiness.Close()

        CAT = Nothing

    End Sub

    ''' <summary>
    ''' Each row is one calving, keyed on animal, date and sequence. The loop adds five columns for
    ''' each of three calves, named [Calf 1 ID], [Calf 1 Tag] and so on up to [Calf 3 Status].
    ''' </summary>
    Public Sub Create_Calvings()

        Dim Sql1, St As String

        Sql1 = "CREATE TABLE [Calvings] ([Animal Number] LONG"
        Sql1 = Sql1 & ",[Date] DATETIME, [Sequence] INTEGER"
        Sql1 = Sql1 & ",[No of Calves] INTEGER, [Score Code] TEXT (6)"
        Sql1 = Sql1 & ",[Bull Used] LONG"

        For I As Short = 1 To 3
            St = Str$(I)
            Sql1 = Sql1 & ",[Calf" & St & " ID] TEXT (10)"
            Sql1 = Sql1 & ",[Calf" & St & " Tag] TEXT (20)"
            Sql1 = Sql1 & ",[Calf" & St & " Sex] INTEGER"
            Sql1 = Sql1 & ",[Calf" & St & " Colour] TEXT (6)"
            Sql1 = Sql1 & ",[Calf" & St & " Status] INTEGER"
        Next

        Sql1 = Sql1 & ",[Peak Yield] SINGLE, [Total Yield] SINGLE"
        Sql1 = Sql1 & ",[305 Day Yield] SINGLE, [Butterfat] SINGLE"
        Sql1 = Sql1 & ",[Protein] SINGLE, [Lactose] SINGLE"
        Sql1 = Sql1 & ",[Cell Count] SINGLE, [Times Milked] INTEGER"
        Sql1 = Sql1 & ",[Production Index] SINGLE, [Dried Off] DATETIME"

        Sql1 = Sql1 & ",CONSTRAINT [Main Index] PRIMARY KEY ([Animal Number],[Date],[Sequence]))"
        NewBusiness.Execute(Sql1)
        ' Besides the key there are indexes on the animal, on each calf tag ([Calf 1 Index] to
        ' [Calf 3 Index]), on the bull used and on the calving score code.
        Sql1 = "CREATE INDEX [Animal Index] ON [Calvings] ([Animal Number])"
        NewBusiness.Execute(Sql1)
        For I As Short = 1 To 3
            Sql1 = "CREATE INDEX [Calf" & Str$(I) & " Index] ON [Calvings] ([Calf" & Str$(I) & " Tag])"
            NewBusiness.Execute(Sql1)
        Next

        Sql1 = "CREATE INDEX [Bull Index] ON [Calvings] ([Bull Used])"
        NewBusiness.Execute(Sql1)

        Sql1 = "CREATE INDEX [Score Index] ON [Calvings] ([Score Code])"
        NewBusiness.Execute(Sql1)
    End Sub

    ''' <summary>
    ''' RecType 0 gives a six-character text [Code] plus [Omit from Occurrences]. Any other RecType
    ''' gives an integer [Code] and no omit column. Options 1 to 6 add the columns for one kind of
    ''' code list; any other value adds none.
    ''' </summary>
    Public Sub Create_Code(ByVal TableX As String, ByVal RecType As Short, ByVal Options As Short)

        Dim Sql1 As String

        ' The table name is pasted into the SQL between brackets, so it must not contain a closing
        ' bracket.
        Sql1 = "CREATE TABLE [" & TableX & "] ([Code]"
        If RecType = 0 Then Sql1 = Sql1 & " TEXT (6)" Else Sql1 = Sql1 & " INTEGER"
        Sql1 = Sql1 & ",[Desc] TEXT (20)"

        Select Case Options

            Case 1
                Sql1 = Sql1 & ",[Unit Code] TEXT (6), [Batch Number] TEXT (20)"
                Sql1 = Sql1 & ",[Expiry] DATETIME, [Beef Withdrawal] INTEGER"
                Sql1 = Sql1 & ",[Milk Withdrawal] INTEGER"

            Case 2
                Sql1 = Sql1 & ",[Times Milked] INTEGER, [Parlour Concs for Heifers] SINGLE"
                Sql1 = Sql1 & ",[Parlour Concs for Cows] SINGLE, [Total Milk] SINGLE"
                Sql1 = Sql1 & ",[Total Cows] INTEGER, [Total Concs] SINGLE"
                Sql1 = Sql1 & ",[Cost of Concs] SINGLE, [Total Other Concs] SINGLE"
                Sql1 = Sql1 & ",[Cost of Other Concs] SINGLE, [Milk Correction] SINGLE"
                Sql1 = Sql1 & ",[Parlour Concs] SINGLE, [Parlour Concs Value] SINGLE"
                Sql1 = Sql1 & ",[Other Concs] SINGLE, [Other Concs Value] SINGLE"

            Case 3
                Sql1 = Sql1 & ",[Start Date] DATETIME, [Total Services] INTEGER"
                Sql1 = Sql1 & ",[Total Positives] INTEGER, [Total Negatives] INTEGER"
                Sql1 = Sql1 & ",[Total Wastes] INTEGER, [Total PD Positives] INTEGER"
                Sql1 = Sql1 & ",[Total PD Negatives] INTEGER, [Comment] TEXT (30)"

            Case 4
                For I As Short = 1 To 4
                    Sql1 = Sql1 & ",[Address" & Str$(I) & "] TEXT (32)"
                Next
                Sql1 = Sql1 & ",[Holding Number] TEXT (15), [Herd Number] INTEGER"
                Sql1 = Sql1 & ",[Location Type] INTEGER"

            Case 5
                Sql1 = Sql1 & ",[Units] TEXT (10)"

            Case 6
                Sql1 = Sql1 & ",[Eligible for SPS] INTEGER"

        End Select

        ' Only text-coded lists get the omit flag, and Set_Code adds its insert value under the
        ' same RecType test so that columns and values stay matched.
        If RecType = 0 Then Sql1 = Sql1 & ",[Omit from Occurrences] INTEGER"
        ' [Code] is the primary key, so two rows with the same code make the CREATE or a later
        ' INSERT fail. For text codes, the padding to six characters is part of the value.
        Sql1 = Sql1 & ",CONSTRAINT [Main Index] PRIMARY KEY ([Code]))"
        NewBusiness.Execute(Sql1)

        ' Only the drug list (Options 1) carries [Unit Code], so only that table gets a unit
        ' index.
        If Options = 1 Then
            Sql1 = "CREATE INDEX [Unit Index] ON [" & TableX & "] ([Unit Code])"
            NewBusiness.Execute(Sql1)
        End If

    End Sub

    ''' <summary>
    ''' Builds every code list. The first six tables are created directly, and the rest are created
    ''' and filled from CATCODE.DAT under PROG_PATH, which must exist when this runs.
    ''' </summary>
    Public Sub Create_Codes()

        ' Drug Codes gets the pharmacy columns and Group Codes the feeding totals. Health Codes
        ' gets no extra columns, Herd Numbers gets integer codes, and Inseminator Records and
        ' Location Codes get the service and address columns.
        Create_Code("Drug Codes", 0, 1)
        Create_Code("Group Codes", 0, 2)
        Create_Code("Health Codes", 0, 0)
        Create_Code("Herd Numbers", 1, 0)
        Create_Code("Inseminator Records", 0, 3)
        Create_Code("Location Codes", 0, 4)

        CODE_FILE = PROG_PATH & "DAT\CATCODE.DAT"
        ' FreeFile gives a file number not in use. The same number is passed to every Set_Code
        ' call so that each one carries on reading where the previous one stopped.
        Dim FNO As Short = FreeFile()
        FileOpen(FNO, CODE_FILE, OpenMode.Input)

        ' The tables below are read from CATCODE.DAT in exactly this order, each as a count
        ' followed by its records. Moving, adding or removing a call shifts every later table onto
        ' the wrong data. The six tables created above read nothing from the file and start
        ' empty.
        Set_Code(FNO, "Analysis Type", 1, 5)
        Set_Code(FNO, "Breed Codes", 0, 0)
        Set_Code(FNO, "Bull Type", 1, 0)
        Set_Code(FNO, "Calf Status", 1, 0)
        Set_Code(FNO, "Calving Codes", 0, 0)
        Set_Code(FNO, "CCD Status", 1, 0)
        Set_Code(FNO, "Colour Codes", 0, 0)
        Set_Code(FNO, "Cull Codes", 0, 6)
        Set_Code(FNO, "Feed Type", 0, 0)
        Set_Code(FNO, "Method Used", 1, 0)

        Set_Code(FNO, "Movement Status", 1, 0)
        Set_Code(FNO, "Options", 1, 0)
        Set_Code(FNO, "Passport Type", 1, 0)
        Set_Code(FNO, "PD Results", 1, 0)
        Set_Code(FNO, "Premium Status", 1, 0)
        Set_Code(FNO, "Sale Type", 0, 0)
        Set_Code(FNO, "Service Type", 1, 0)
        Set_Code(FNO, "Sex", 1, 0)
        Set_Code(FNO, "Status", 1, 0)
        Set_Code(FNO, "Sub Status", 1, 0)
        Set_Code(FNO, "Unit Codes", 0, 0)

        ' The file is closed only after the last table. An error in any Set_Code call leaves it
        ' open, because nothing catches errors here.
        FileClose(FNO)

    End Sub

    ''' <summary>
    ''' One row per date, holding that day's total milk and concentrates.
    ''' </summary>
    Public Sub Create_DailyMilk()

        Dim Sql1 As String

        Sql1 = "CREATE TABLE [Daily Milk] ([Date] DATETIME"
        Sql1 = Sql1 & ",[Total Milk] SINGLE, [Total Concs] SINGLE"
        Sql1 = Sql1 & ",CONSTRAINT [Main Index] PRIMARY KEY ([Date]))"
        NewBusiness.Execute(Sql1)
    End Sub

    ''' <summary>
    ''' Holds one value per feed and analysis code. The composite key allows each pair only once.
    ''' </summary>
    Public Sub Create_FeedAnalysis()

        Dim Sql1 As String

        Sql1 = "CREATE TABLE [Feed Analysis] ([Code] TEXT (6)"
        Sql1 = Sql1 & ",[Analysis Code] INTEGER ,[Value] DOUBLE"
        Sql1 = Sql1 & ",CONSTRAINT [Main Index] PRIMARY KEY ([Code],[Analysis Code]))"
        NewBusiness.Execute(Sql1)
    End Sub

    ''' <summary>
    ''' The key is group plus sequence, so a group can have many feed lines. The extra indexes
    ''' support lookups by group alone or by feed.
    ''' </summary>
    Public Sub Create_FeedBudgets()

        Dim Sql1 As String

        Sql1 = "CREATE TABLE [Feed Budgets] ([Group Code] TEXT (6)"
        Sql1 = Sql1 & ",[Sequence] INTEGER, [Feed Code] TEXT (6)"
        Sql1 = Sql1 & ",[Actual Quantity] SINGLE, [Budget Quantity] SINGLE"
        Sql1 = Sql1 & ",[Price] SINGLE"
        Sql1 = Sql1 & ",CONSTRAINT [Main Index] PRIMARY KEY ([Group Code],[Sequence]))"
        NewBusiness.Execute(Sql1)
        Sql1 = "CREATE INDEX [Group Index] ON [Feed Budgets] ([Group Code])"
        NewBusiness.Execute(Sql1)
        Sql1 = "CREATE INDEX [Feed Index] ON [Feed Budgets] ([Feed Code])"
        NewBusiness.Execute(Sql1)
    End Sub

    Public Sub Create_FeedParameters()

        Dim Sql1 As String

        ' A single-row table of feed and milk totals. The insert below starts all eight values at
        ' 0.
        Sql1 = "CREATE TABLE [Feed Parameters] ([Milk Price] SINGLE, [Total Milk] SINGLE"
        Sql1 = Sql1 & ",[Total Concs] SINGLE, [Cost of Concs] SINGLE, [Total Other Concs] SINGLE"
        Sql1 = Sql1 & ",[Cost of Other Concs] SINGLE, [Total Other Feeds] SINGLE, [Cost of Other Feeds] SINGLE)"
        NewBusiness.Execute(Sql1)

        Sql1 = "INSERT INTO [Feed Parameters] ([Milk Price],[Total Milk],[Total Concs],[Cost of Concs]"
        Sql1 = Sql1 & ",[Total Other Concs],[Cost of Other Concs],[Total Other Feeds],[Cost of Other Feeds])"
        Sql1 = Sql1 & " VALUES (0,0,0,0,0,0,0,0)"
        NewBusiness.Execute(Sql1)
    End Sub

    Public Sub Create_Feeds()

        Dim Sql1 As String

        Sql1 = "CREATE TABLE [Feeds] ([Code] TEXT (6)"
        Sql1 = Sql1 & ",[Desc] TEXT (20), [Feed Type] TEXT (1)"
        Sql1 = Sql1 & ",[Analysis Type] TEXT (1), [Price] SINGLE"
        Sql1 = Sql1 & ",[Omit from Occurrences] INTEGER"
        Sql1 = Sql1 & ",CONSTRAINT [Main Index] PRIMARY KEY ([Code]))"
        NewBusiness.Execute(Sql1)
    End Sub

    ''' <summary>
    ''' Each row is keyed on date and group, so one snapshot per group per date. A group index is
    ''' also created.
    ''' </summary>
    Public Sub Create_FeedStatistics()

        Dim Sql1 As String

        Sql1 = "CREATE TABLE [Feed Statistics] ([Date] DATETIME"
        Sql1 = Sql1 & ",[Group Code] TEXT (6), [Total Cows] INTEGER"
        Sql1 = Sql1 & ",[Total Milk] SINGLE, [Total Concs] SINGLE"
        Sql1 = Sql1 & ",[Cost of Concs] SINGLE, [Total Other Feeds] SINGLE"
        Sql1 = Sql1 & ",[Cost of Other Feeds] SINGLE, [Milk Value] SINGLE"
        Sql1 = Sql1 & ",CONSTRAINT [Main Index] PRIMARY KEY ([Date],[Group Code]))"
        NewBusiness.Execute(Sql1)
        Sql1 = "CREATE INDEX [Group Index] ON [Feed Statistics] ([Group Code])"
        NewBusiness.Execute(Sql1)
    End Sub

    Public Sub Create_FeedUsage()

        Dim Sql1 As String

        Sql1 = "CREATE TABLE [Feed Usage] ([Feed Code] TEXT (6)"
        Sql1 = Sql1 & ",[Actual Quantity] SINGLE, [Budget Quantity] SINGLE"
        Sql1 = Sql1 & ",[Price] SINGLE, [Value] SINGLE"
        Sql1 = Sql1 & ",CONSTRAINT [Main Index] PRIMARY KEY ([Feed Code]))"
        NewBusiness.Execute(Sql1)
    End Sub

    Public Sub Create_FertilityStatistics()

        Dim Sql1 As String

        ' Each loop pass appends a trailing comma, so the [Dummy] column is needed to end the
        ' column list with valid SQL. Here that gives 84 integer columns, [Value 1] to [Value 84].
        Sql1 = "CREATE TABLE [Fertility Statistics] ("
        For I As Short = 1 To 84
            Sql1 = Sql1 & "[Value" & Str$(I) & "] INTEGER,"
        Next
        Sql1 = Sql1 & "[Dummy] TEXT (1))"
        NewBusiness.Execute(Sql1)
    End Sub

    Public Sub Create_ForageParameters()

        Dim Sql1 As String

        ' Twelve monthly columns [Month 1] to [Month 12]. As elsewhere, [Dummy] absorbs the loop's
        ' trailing comma.
        Sql1 = "CREATE TABLE [Forage Parameters] ("
        For I As Short = 1 To 12
            Sql1 = Sql1 & "[Month" & Str$(I) & "] SINGLE,"
        Next
        Sql1 = Sql1 & "[Dummy] TEXT (1))"
        NewBusiness.Execute(Sql1)

        ' The insert repeats the same column and comma pattern. The row gets twelve zeros and a
        ' single space for [Dummy].
        Sql1 = "INSERT INTO [Forage Parameters] ("
        For I As Short = 1 To 12
            Sql1 = Sql1 & "[Month" & Str$(I) & "],"
        Next
        Sql1 = Sql1 & "[Dummy]) VALUES ("
        For I As Short = 1 To 12
            Sql1 = Sql1 & "0,"
        Next
        Sql1 = Sql1 & "'" & Space$(1) & "')"
        NewBusiness.Execute(Sql1)
    End Sub

    Public Sub Create_Groups()

        Dim Sql1 As String

        ' The table has the same shape and indexes as [Movements]: from and to codes for each
        ' dated move, with separate indexes on each side of the move.
        Sql1 = "CREATE TABLE [Groups] ([Animal Number] LONG"
        Sql1 = Sql1 & ",[Date] DATETIME, [Sequence] INTEGER"
        Sql1 = Sql1 & ",[Moved From] TEXT (6), [Moved To] TEXT (6)"
        Sql1 = Sql1 & ",[Registered] INTEGER, [Comment] TEXT (30)"
        Sql1 = Sql1 & ",CONSTRAINT [Main Index] PRIMARY KEY ([Animal Number],[Date],[Sequence]))"
        NewBusiness.Execute(Sql1)

        Sql1 = "CREATE INDEX [Animal Index] ON [Groups] ([Animal Number])"
        NewBusiness.Execute(Sql1)
        Sql1 = "CREATE INDEX [From Index] ON [Groups] ([Moved From])"
        NewBusiness.Execute(Sql1)
        Sql1 = "CREATE INDEX [To Index] ON [Groups] ([Moved To])"
        NewBusiness.Execute(Sql1)
    End Sub

    Public Sub Create_GroupStatistics()

        Dim Sql1 As String

        ' Keyed on date and group, with separate indexes on each part so either can be searched
        ' alone.
        Sql1 = "CREATE TABLE [Group Statistics] ([Date] DATETIME"
        Sql1 = Sql1 & ",[Group Code] TEXT (6), [Total Milk] SINGLE"
        Sql1 = Sql1 & ",[Total Cows] INTEGER, [Total Concs] SINGLE"
        Sql1 = Sql1 & ",CONSTRAINT [Main Index] PRIMARY KEY ([Date],[Group Code]))"
        NewBusiness.Execute(Sql1)
        Sql1 = "CREATE INDEX [Date Index] ON [Group Statistics] ([Date])"
        NewBusiness.Execute(Sql1)
        Sql1 = "CREATE INDEX [Group Index] ON [Group Statistics] ([Group Code])"
        NewBusiness.Execute(Sql1)
    End Sub

    Public Sub Create_Headings()

        Dim Sql1 As String

        Sql1 = "CREATE TABLE [Headings] ("
        For I As Short = 1 To 5
            Sql1 = Sql1 & "[Heading" & Str$(I) & "] TEXT (64),"
        Next
        Sql1 = Sql1 & "[Copyright] TEXT (64))"
        NewBusiness.Execute(Sql1)

        Sql1 = "INSERT INTO [Headings] ("
        For I As Short = 1 To 5
            Sql1 = Sql1 & "[Heading" & Str$(I) & "],"
        Next
        Sql1 = Sql1 & "[Copyright]) VALUES ("

        For I As Short = 1 To 5
            Sql1 = Sql1 & "'" & Space$(64) & "',"
        Next
        Sql1 = Sql1 & "'" & Replace(LSet$(COPYRIGHT, 64), "'", "''") & "')"
        NewBusiness.Execute(Sql1)

    End Sub

    Public Sub Create_Health()

        Dim Sql1 As String

        ' One row per treatment, keyed on animal, date and sequence. Batch, expiry and withdrawal
        ' columns match the drug code list, and there are indexes on animal, health code and drug
        ' code.
        Sql1 = "CREATE TABLE [Health] ([Animal Number] LONG"
        Sql1 = Sql1 & ",[Date] DATETIME, [Sequence] INTEGER"
        Sql1 = Sql1 & ",[Health Code] TEXT (6), [Drug Code] TEXT (6)"
        Sql1 = Sql1 & ",[Quantity] SINGLE, [Cost] SINGLE"
        Sql1 = Sql1 & ",[Batch ID] INTEGER, [Batch Number] TEXT (20)"
        Sql1 = Sql1 & ",[Expiry] DATETIME, [Beef Withdrawal] INTEGER"
        Sql1 = Sql1 & ",[Milk Withdrawal] INTEGER, [Person] TEXT (10)"
        Sql1 = Sql1 & ",[Comment] TEXT (30)"
        Sql1 = Sql1 & ",CONSTRAINT [Main Index] PRIMARY KEY ([Animal Number],[Date],[Sequence]))"
        NewBusiness.Execute(Sql1)

        Sql1 = "CREATE INDEX [Animal Index] ON [Health] ([Animal Number])"
        NewBusiness.Execute(Sql1)
        Sql1 = "CREATE INDEX [Health Index] ON [Health] ([Health Code])"
        NewBusiness.Execute(Sql1)
        Sql1 = "CREATE INDEX [Drug Index] ON [Health] ([Drug Code])"
        NewBusiness.Execute(Sql1)
    End Sub

    Public Sub Create_HerdMilkAnalysis()

        Dim Sql1 As String

        ' One row per date of whole-herd milk quality figures.
        Sql1 = "CREATE TABLE [Herd Milk Analysis] ([Date] DATETIME"
        Sql1 = Sql1 & ",[Butterfat] SINGLE, [Protein] SINGLE"
        Sql1 = Sql1 & ",[Lactose] SINGLE, [Cell Count] SINGLE"
        Sql1 = Sql1 & ",[Bacterial Count] SINGLE"
        Sql1 = Sql1 & ",CONSTRAINT [Main Index] PRIMARY KEY ([Date]))"
        NewBusiness.Execute(Sql1)
    End Sub

    Public Sub Create_IACSParameters()

        Dim Sql1 As String

        ' A single-row table of stocking settings.
        Sql1 = "CREATE TABLE [IACS Parameters] ([Density Limit] SINGLE"
        Sql1 = Sql1 & ",[LUs for Cows] SINGLE, [LUs for Males under 2] SINGLE"
        Sql1 = Sql1 & ",[LUs for Males over 2] SINGLE, [LUs for Heifers under 2] SINGLE"
        Sql1 = Sql1 & ",[LUs for Heifers over 2] SINGLE, [LUs for Sheep] SINGLE"
        Sql1 = Sql1 & ",[Sheep Claimed] INTEGER, [LUs for Dairy Cows] SINGLE"
        Sql1 = Sql1 & ",[Dairy Cows Claimed] INTEGER, [Forage Area] SINGLE)"
        NewBusiness.Execute(Sql1)

        Sql1 = "INSERT INTO [IACS Parameters] ([Density Limit],[LUs for Cows],[LUs for Males under 2]"
        Sql1 = Sql1 & ",[LUs for Males over 2],[LUs for Heifers under 2],[LUs for Heifers over 2]"
        Sql1 = Sql1 & ",[LUs for Sheep],[Sheep Claimed],[LUs for Dairy Cows],[Dairy Cows Claimed],[Forage Area])"
        ' In column order: density limit 2, LUs for cows 1, males under 2 0.6, males over 2 1,
        ' heifers under 2 0.6, heifers over 2 1, sheep 0.15, sheep claimed 0, LUs for dairy cows
        ' 1, dairy cows claimed 0, forage area 0.
        Sql1 = Sql1 & " VALUES (2,1,0.6,1,0.6,1,0.15,0,1,0,0)"
        NewBusiness.Execute(Sql1)
    End Sub

    Public Sub Create_MilkRecordings()

        Dim Sql1 As String

        ' Keyed on [Animal Number], so each animal has at most one row, holding three recordings
        ' [Recording 1] to [Recording 3].
        Sql1 = "CREATE TABLE [Milk Recordings] ([Ear Number] TEXT (10)"
        Sql1 = Sql1 & ",[Official Tag] TEXT (20), [Animal Number] LONG"
        Sql1 = Sql1 & ",[Group Code] TEXT (6)"

        For I As Short = 1 To 3
            Sql1 = Sql1 & ",[Recording" & Str$(I) & "] SINGLE"
        Next
        Sql1 = Sql1 & ",CONSTRAINT [Main Index] PRIMARY KEY ([Animal Number]))"
        NewBusiness.Execute(Sql1)
    End Sub

    Public Sub Create_MiscValues()

        ' The first pass writes no comma, so the list starts cleanly. Each of Male, Female and
        ' Bull then gets four columns, e.g. [Male Calf Weight] and [Bull Kill Out].
        Dim Sql1 As String = "CREATE TABLE [Misc Values] ("
        Dim ST() As String = {"Male", "Female", "Bull"}
        For I As Short = 0 To 2
            If I > 0 Then Sql1 = Sql1 & ","
            Sql1 = Sql1 & "[" & ST(I) & " Calf Weight] SINGLE"
            Sql1 = Sql1 & ",[" & ST(I) & " Calf Value] SINGLE"
            Sql1 = Sql1 & ",[" & ST(I) & " DLWG] SINGLE"
            Sql1 = Sql1 & ",[" & ST(I) & " Kill Out] SINGLE"
        Next
        Sql1 = Sql1 & ",[Pence Kg LWG] SINGLE, [Cow Value] SINGLE"
        Sql1 = Sql1 & ",[Bull Value] SINGLE, [Verify Official Tags] INTEGER"
        Sql1 = Sql1 & ",[Show Official Tags on Reports] INTEGER"
        Sql1 = Sql1 & ",[Sort Animals By Official Tag] INTEGER, [Double Spaced SRP] INTEGER"
        Sql1 = Sql1 & ",[Stock Control in Pharmacy] INTEGER, [Go Direct to Animal Records] INTEGER"
        Sql1 = Sql1 & ",[Generate Official Tags in Calvings] INTEGER, [Milk Flag] INTEGER)"
        NewBusiness.Execute(Sql1)

        Sql1 = "INSERT INTO [Misc Values] ("
        ' Unlike the CREATE loop, this loop ends every pass with a comma, which the following
        ' literal column list closes.
        For I As Short = 0 To 2
            Sql1 = Sql1 & "[" & ST(I) & " Calf Weight],[" & ST(I) & " Calf Value]"
            Sql1 = Sql1 & ",[" & ST(I) & " DLWG],[" & ST(I) & " Kill Out],"
        Next
        Sql1 = Sql1 & "[Pence Kg LWG],[Cow Value],[Bull Value],[Verify Official Tags]"
        Sql1 = Sql1 & ",[Show Official Tags on Reports],[Sort Animals By Official Tag]"
        Sql1 = Sql1 & ",[Double Spaced SRP],[Stock Control in Pharmacy]"
        Sql1 = Sql1 & ",[Go Direct to Animal Records],[Generate Official Tags in Calvings]"
        Sql1 = Sql1 & ",[Milk Flag])"
        ' 23 values for 23 columns. Male, female and bull calves each get weight 50, value 100,
        ' DLWG 0.8, 0.7 or 0.9, and kill-out 0. Then come 0.8 pence per kg, cow value 400 and bull
        ' value 550, followed by the flags, with only official-tag verification and pharmacy stock
        ' control set to 1.
        Sql1 = Sql1 & " VALUES (50,100,0.8,0,50,100,0.7,0,50,100,0.9,0,0.8,400,550,1"
        ' MilkFlag is concatenated as a number, so a negative value such as -1 appears in the SQL
        ' as -1.
        Sql1 = Sql1 & ",0,0,0,1,0,0," & MilkFlag & ")"
        NewBusiness.Execute(Sql1)

    End Sub

    Public Sub Create_MonthlyAverages()

        Dim Sql1 As String

        ' Keyed on month alone, with six quantity and value pairs plus service and FCI totals.
        Sql1 = "CREATE TABLE [Monthly Averages] ([Month] INTEGER"
        For I As Short = 1 To 6
            Sql1 = Sql1 & ",[Quantity" & Str$(I) & "] INTEGER"
            Sql1 = Sql1 & ",[Value" & Str$(I) & "] SINGLE"
        Next
        Sql1 = Sql1 & ",[Times Served] INTEGER, [Total Served] INTEGER"
        Sql1 = Sql1 & ",[FCI] SINGLE, [Total FCI] INTEGER"
        Sql1 = Sql1 & ",CONSTRAINT [Main Index] PRIMARY KEY ([Month]))"
        NewBusiness.Execute(Sql1)
    End Sub

    Public Sub Create_MonthlyFigures()

        Dim Sql1 As String

        ' Keyed on year, month and sequence, so a month can hold several rows told apart by
        ' sequence.
        Sql1 = "CREATE TABLE [Monthly Figures] ([Year] INTEGER"
        Sql1 = Sql1 & ",[Month] INTEGER, [Sequence] INTEGER"
        Sql1 = Sql1 & ",[Total Cows] INTEGER, [Total In Milk] INTEGER"
        Sql1 = Sql1 & ",[Total Culled] INTEGER, [Total Purchased] INTEGER"
        Sql1 = Sql1 & ",[Total Calvings] INTEGER, [Total Milk] SINGLE"
        Sql1 = Sql1 & ",[Total Other Milk] SINGLE, [Milk Quota] SINGLE"
        Sql1 = Sql1 & ",[Milk Price] SINGLE, [Butterfat] SINGLE"
        Sql1 = Sql1 & ",[Protein] SINGLE, [Lactose] SINGLE"
        Sql1 = Sql1 & ",[Cell Count] SINGLE, [Bacterial Count] SINGLE"
        Sql1 = Sql1 & ",[Total Concs] SINGLE, [Cost of Concs] SINGLE"
        Sql1 = Sql1 & ",[ME of Concs] SINGLE, [DM of Concs] SINGLE"
        Sql1 = Sql1 & ",[Total Other Concs] SINGLE, [Cost of Other Concs] SINGLE"
        Sql1 = Sql1 & ",[ME of Other Concs] SINGLE, [DM of Other Concs] SINGLE"
        Sql1 = Sql1 & ",[Total Other Feeds] SINGLE, [Cost of Other Feeds] SINGLE"
        Sql1 = Sql1 & ",[ME of Other Feeds] SINGLE, [DM of Other Feeds] SINGLE"
        Sql1 = Sql1 & ",CONSTRAINT [Main Index] PRIMARY KEY ([Year],[Month],[Sequence]))"
        NewBusiness.Execute(Sql1)
    End Sub

    Public Sub Create_MonthlyPerformance()

        Dim Sql1 As String

        Sql1 = "CREATE TABLE [Monthly Performance] ("
        ' 160 single columns [Value 1] to [Value 160], with [Dummy] closing the list.
        For I As Short = 1 To 160
            Sql1 = Sql1 & "[Value" & Str$(I) & "] SINGLE,"
        Next
        Sql1 = Sql1 & "[Dummy] TEXT (1))"
        NewBusiness.Execute(Sql1)
    End Sub

    Public Sub Create_MonthlyYields()

        Dim Sql1 As String

        Sql1 = "CREATE TABLE [Monthly Yields] ([Year] INTEGER"
        Sql1 = Sql1 & ",[Month] INTEGER, [Sequence] INTEGER"
        ' Twenty-four quantity and value pairs, [Quantity 1]/[Value 1] to [Quantity 24]/[Value
        ' 24].
        For I As Short = 1 To 24
            Sql1 = Sql1 & ",[Quantity" & Str$(I) & "] INTEGER"
            Sql1 = Sql1 & ",[Value" & Str$(I) & "] SINGLE"
        Next
        Sql1 = Sql1 & ",[Total Dry] INTEGER, [Total Culled] INTEGER"
        Sql1 = Sql1 & ",[Total Purchased] INTEGER, [Total Entries] INTEGER"
        Sql1 = Sql1 & ",CONSTRAINT [Main Index] PRIMARY KEY ([Year],[Month],[Sequence]))"
        NewBusiness.Execute(Sql1)
    End Sub

    Public Sub Create_Months()

        Dim Sql1 As String

        Sql1 = "CREATE TABLE [Months] ([Code] INTEGER, [Desc] TEXT (20)"
        Sql1 = Sql1 & ",CONSTRAINT [Main Index] PRIMARY KEY ([Code]))"
        NewBusiness.Execute(Sql1)

        ' Inserts codes 1 to 12. Each description is the first three letters of the system's month
        ' name, padded to 20, so the text follows the machine's language settings.
        For I As Short = 1 To 12
            Sql1 = "INSERT INTO [Months] ([Code],[Desc])"
            Sql1 = Sql1 & " VALUES (" & I & ",'" & LSet$(Left(MonthName(I, False), 3), 20) & "')"
            NewBusiness.Execute(Sql1)
        Next
    End Sub

    Public Sub Create_Movements()

        Dim Sql1 As String

        ' Keyed on animal, date and sequence, so one animal can move several times on one day. The
        ' from and to codes each have their own index.
        Sql1 = "CREATE TABLE [Movements] ([Animal Number] LONG"
        Sql1 = Sql1 & ",[Date] DATETIME, [Sequence] INTEGER"
        Sql1 = Sql1 & ",[Moved From] TEXT (6), [Moved To] TEXT (6)"
        Sql1 = Sql1 & ",[Registered] INTEGER, [Comment] TEXT (30)"
        Sql1 = Sql1 & ",CONSTRAINT [Main Index] PRIMARY KEY ([Animal Number],[Date],[Sequence]))"
        NewBusiness.Execute(Sql1)

        Sql1 = "CREATE INDEX [Animal Index] ON [Movements] ([Animal Number])"
        NewBusiness.Execute(Sql1)
        Sql1 = "CREATE INDEX [From Index] ON [Movements] ([Moved From])"
        NewBusiness.Execute(Sql1)
        Sql1 = "CREATE INDEX [To Index] ON [Movements] ([Moved To])"
        NewBusiness.Execute(Sql1)
    End Sub

    Public Sub Create_OtherStatistics()

        Dim Sql1 As String

        ' One row per group, with thirty single values and [Dummy].
        Sql1 = "CREATE TABLE [Other Statistics] ([Group Code] TEXT (6)"
        For I As Short = 1 To 30
            Sql1 = Sql1 & ",[Value" & Str$(I) & "] SINGLE"
        Next
        Sql1 = Sql1 & ",[Dummy] TEXT (1)"
        Sql1 = Sql1 & ",CONSTRAINT [Main Index] PRIMARY KEY ([Group Code]))"
        NewBusiness.Execute(Sql1)
    End Sub

    Public Sub Create_Parameters()

        Dim Sql1 As String

        ' Creates the single-row business details table. Text columns are seeded with spaces of
        ' their full width, and both SIS dates are seeded with today.
        Sql1 = "CREATE TABLE [Business Parameters] ([Business Name] TEXT (32)"
        For I As Short = 1 To 4
            Sql1 = Sql1 & ",[Address" & Str$(I) & "] TEXT (32)"
        Next

        Sql1 = Sql1 & ",[Post Code] TEXT (20), [Tel Number] TEXT (20)"
        Sql1 = Sql1 & ",[Fax Number] TEXT (20), [Email Address] TEXT (50)"
        Sql1 = Sql1 & ",[Holding Number] TEXT (15), [CTSSIS Number] TEXT (15)"
        Sql1 = Sql1 & ",[Last CTSSIS Date] DATETIME, [IPASIS Number] TEXT (10)"
        Sql1 = Sql1 & ",[Last IPASIS Date] DATETIME, [Password] TEXT (10)"
        Sql1 = Sql1 & ",[Anilog Version] INTEGER, [Com Port] INTEGER"
        Sql1 = Sql1 & ",[Version Number] INTEGER, [Last Animal Number] LONG"
        Sql1 = Sql1 & ",[Last Pharmacy Number] INTEGER)"
        NewBusiness.Execute(Sql1)

        Sql1 = "INSERT INTO [Business Parameters] ([Business Name]"
        For I As Short = 1 To 4
            Sql1 = Sql1 & ",[Address" & Str$(I) & "]"
        Next
        Sql1 = Sql1 & ",[Post Code],[Tel Number],[Fax Number],[Email Address],[Holding Number]"
        Sql1 = Sql1 & ",[CTSSIS Number],[Last CTSSIS Date],[IPASIS Number],[Last IPASIS Date]"
        Sql1 = Sql1 & ",[Password],[Anilog Version],[Com Port],[Version Number],[Last Animal Number]"
        Sql1 = Sql1 & ",[Last Pharmacy Number])"
        Sql1 = Sql1 & " VALUES ('" & Space$(32) & "'"
        For I As Short = 1 To 4
            Sql1 = Sql1 & ",'" & Space$(32) & "'"
        Next
        Sql1 = Sql1 & ",'" & Space$(20) & "','" & Space$(20) & "','" & Space$(20) & "','" & Space$(50) & "'"
        Sql1 = Sql1 & ",'" & Space$(15) & "','" & Space$(10) & "',#" & Format_Date(Today) & "#"
        Sql1 = Sql1 & ",'" & Space$(10) & "',#" & Format_Date(Today) & "#,'" & Space$(10) & "'"
        ' In order: Anilog Version 0, Com Port 0, Version Number 10, then the last animal and
        ' pharmacy numbers, both starting at 0.
        Sql1 = Sql1 & ",0,0,10,0,0)"
        NewBusiness.Execute(Sql1)
    End Sub

    Public Sub Create_Peaks()

        Dim Sql1 As String

        ' Twelve pairs of columns, [Heifers 1]/[Cows 1] to [Heifers 12]/[Cows 12], with [Dummy]
        ' ending the list. No row is inserted.
        Sql1 = "CREATE TABLE [Peaks] ("
        For I As Short = 1 To 12
            Sql1 = Sql1 & "[Heifers" & Str$(I) & "] SINGLE, [Cows" & Str$(I) & "] SINGLE,"
        Next
        Sql1 = Sql1 & "[Dummy] TEXT (1))"
        NewBusiness.Execute(Sql1)
    End Sub

    Public Sub Create_Pharmacy()

        Dim Sql1 As String

        ' Each purchase of a drug is a row keyed on drug code, date and sequence. [Batch Index] on
        ' drug plus batch number allows lookup of one batch of one drug.
        Sql1 = "CREATE TABLE [Pharmacy] ([Drug Code] TEXT (6)"
        Sql1 = Sql1 & ",[Date] DATETIME, [Sequence] INTEGER"
        Sql1 = Sql1 & ",[Quantity Purchased] SINGLE, [Current Stock] SINGLE"
        Sql1 = Sql1 & ",[Cost] SINGLE, [Batch Number] TEXT (20)"
        Sql1 = Sql1 & ",[Expiry] DATETIME, [Beef Withdrawal] INTEGER"
        Sql1 = Sql1 & ",[Milk Withdrawal] INTEGER, [Expired] INTEGER"
        Sql1 = Sql1 & ",[Supplier] TEXT (30)"
        Sql1 = Sql1 & ",CONSTRAINT [Main Index] PRIMARY KEY ([Drug Code],[Date],[Sequence]))"
        NewBusiness.Execute(Sql1)

        Sql1 = "CREATE INDEX [Batch Index] ON [Pharmacy] ([Drug Code],[Batch Number])"
        NewBusiness.Execute(Sql1)
        Sql1 = "CREATE INDEX [Drug Index] ON [Pharmacy] ([Drug Code])"
        NewBusiness.Execute(Sql1)
    End Sub

    Public Sub Create_Premiums()

        Dim Sql1 As String

        ' Keyed on animal, date and sequence, with an extra index on the animal alone.
        Sql1 = "CREATE TABLE [Premiums] ([Animal Number] LONG"
        Sql1 = Sql1 & ",[Date] DATETIME, [Sequence] INTEGER"
        Sql1 = Sql1 & ",[Year] INTEGER, [Claimed] INTEGER"
        Sql1 = Sql1 & ",[Comment] TEXT (30)"
        Sql1 = Sql1 & ",CONSTRAINT [Main Index] PRIMARY KEY ([Animal Number],[Date],[Sequence]))"
        NewBusiness.Execute(Sql1)

        Sql1 = "CREATE INDEX [Animal Index] ON [Premiums] ([Animal Number])"
        NewBusiness.Execute(Sql1)
    End Sub

    Public Sub Create_Quota()

        Dim Sql1 As String

        ' Keyed on year and month, so each month of a year has one quota and price.
        Sql1 = "CREATE TABLE [Quota] ([Year] INTEGER"
        Sql1 = Sql1 & ",[Month] INTEGER, [Quota] SINGLE"
        Sql1 = Sql1 & ",[Price] SINGLE"
        Sql1 = Sql1 & ",CONSTRAINT [Main Index] PRIMARY KEY ([Year],[Month]))"
        NewBusiness.Execute(Sql1)
    End Sub

    Public Sub Create_RecordingParameters()

        Dim Sql1 As String

        ' Creates the single-row recording, action list, fertility and feeding settings table.
        Sql1 = "CREATE TABLE [Recording Parameters] ([Milk Region] INTEGER"
        Sql1 = Sql1 & ",[Milk Recording Method] INTEGER, [Current Recording Date] DATETIME"
        Sql1 = Sql1 & ",[Last Recording Date] DATETIME, [Previous Recording Date] DATETIME"
        Sql1 = Sql1 & ",[Inter Recording Change Trigger] SINGLE, [Drop in Yield Trigger] SINGLE"
        Sql1 = Sql1 & ",[Total Milk] SINGLE, [Current Action List Date] DATETIME"
        Sql1 = Sql1 & ",[Last Action List Date] DATETIME, [Period Covered by Action List] INTEGER"
        Sql1 = Sql1 & ",[Service Year Start Date] DATETIME, [Target days for 1st Service] INTEGER"
        Sql1 = Sql1 & ",[Financial Year Start Date] DATETIME, [PD Period] INTEGER"
        Sql1 = Sql1 & ",[Dry Period] INTEGER, [Minimum Concentrates for Cows] SINGLE"
        Sql1 = Sql1 & ",[Maximum Concentrates for Cows] SINGLE, [Minimum Concentrates for Heifers] SINGLE"
        Sql1 = Sql1 & ",[Maximum Concentrates for Heifers] SINGLE, [In Parlour Concentrates Value] SINGLE"
        Sql1 = Sql1 & ",[Parlour Feeder Graduation] SINGLE, [Lead Feed Method] INTEGER"
        Sql1 = Sql1 & ",[Lead Feed Period] INTEGER, [Feed Value for Cows] SINGLE"
        Sql1 = Sql1 & ",[Feed Value for Heifers] SINGLE, [Feed Budgeting Required] INTEGER"
        Sql1 = Sql1 & ",[Maintain Bull Records] INTEGER, [Maintain Inseminator Records] INTEGER"
        Sql1 = Sql1 & ",[Maintain Calf Records] INTEGER, [Calf Business Number] INTEGER"
        Sql1 = Sql1 & ",[Calf Location] TEXT (6))"
        NewBusiness.Execute(Sql1)

        Sql1 = "INSERT INTO [Recording Parameters] ([Milk Region],[Milk Recording Method]"
        Sql1 = Sql1 & ",[Current Recording Date],[Last Recording Date],[Previous Recording Date]"
        Sql1 = Sql1 & ",[Inter Recording Change Trigger],[Drop in Yield Trigger]"
        Sql1 = Sql1 & ",[Total Milk],[Current Action List Date],[Last Action List Date]"
        Sql1 = Sql1 & ",[Period Covered by Action List],[Service Year Start Date]"
        Sql1 = Sql1 & ",[Target days for 1st Service],[Financial Year Start Date],[PD Period]"
        Sql1 = Sql1 & ",[Dry Period],[Minimum Concentrates for Cows],[Maximum Concentrates for Cows]"
        Sql1 = Sql1 & ",[Minimum Concentrates for Heifers],[Maximum Concentrates for Heifers]"
        Sql1 = Sql1 & ",[In Parlour Concentrates Value],[Parlour Feeder Graduation],[Lead Feed Method]"
        Sql1 = Sql1 & ",[Lead Feed Period],[Feed Value for Cows],[Feed Value for Heifers]"
        Sql1 = Sql1 & ",[Feed Budgeting Required],[Maintain Bull Records],[Maintain Inseminator Records]"
        Sql1 = Sql1 & ",[Maintain Calf Records],[Calf Business Number],[Calf Location])"
        ' Values in column order: region 0 and method 0, then three recording dates of today. Next
        ' come change trigger 3, yield drop 0.09, total milk 0, two action list dates of today,
        ' period 7, service year start today and first service target 60. After those: financial
        ' year start today, PD period 42, dry period 60, concentrate limits 1 and 8 for cows and
        ' again for heifers, parlour value 0.4, graduation 0.5, lead method 0, lead period 60,
        ' feed values 35 and 30, budgeting 0, the three maintain flags 1, calf business 1 and a
        ' blank six-character location.
        Sql1 = Sql1 & " VALUES (0,0,#" & Format_Date(Today) & "#,#" & Format_Date(Today) & "#"
        Sql1 = Sql1 & ",#" & Format_Date(Today) & "#,3,0.09,0,#" & Format_Date(Today) & "#"
        Sql1 = Sql1 & ",#" & Format_Date(Today) & "#,7,#" & Format_Date(Today) & "#,60"
        Sql1 = Sql1 & ",#" & Format_Date(Today) & "#,42,60,1,8,1,8,0.4,0.5,0,60,35,30"
        Sql1 = Sql1 & ",0,1,1,1,1,'" & Space$(6) & "')"
        NewBusiness.Execute(Sql1)
    End Sub

    ''' <summary>
    ''' Every animal table shares the columns up to [Dried Off]. AnimalType then adds type-specific
    ''' columns: 0 adds lactation and milk figures, 1 adds sex and castration, 2 adds bull stock and
    ''' service results. Any other value adds none in the Select.
    ''' </summary>
    Public Sub Create_Records(ByVal TableX As String, ByVal AnimalType As Short)

        Dim Sql1, ST As String

        Sql1 = "CREATE TABLE [" & TableX & "] ([Ear Number] TEXT (10)"
        Sql1 = Sql1 & ",[Live Flag] TEXT (1), [Date of Birth] DATETIME"
        Sql1 = Sql1 & ",[Genetic Sire] TEXT (10), [Genetic Sire Tag] TEXT (20)"
        Sql1 = Sql1 & ",[Genetic Dam] TEXT (10), [Genetic Dam Tag] TEXT (20)"
        Sql1 = Sql1 & ",[Surrogate Dam] TEXT (10), [Surrogate Dam Tag] TEXT (20)"
        Sql1 = Sql1 & ",[Breed] TEXT (6), [Colour] TEXT (6), [Animal Number] LONG"
        Sql1 = Sql1 & ",[Official Tag] TEXT (20), [Electronic Tag] TEXT (20)"
        Sql1 = Sql1 & ",[Name] TEXT (30), [Comment] TEXT (30)"
        Sql1 = Sql1 & ",[Current Location] TEXT (6), [Date Moved] DATETIME"
        Sql1 = Sql1 & ",[Current Group] TEXT (6), [Date Grouped] DATETIME"
        Sql1 = Sql1 & ",[Last Claimed] DATETIME, [Last Health] DATETIME"
        Sql1 = Sql1 & ",[Last ReTagged] DATETIME, [Last Weighed] DATETIME"
        Sql1 = Sql1 & ",[Date Bought] DATETIME, [Bought From] TEXT (6)"
        Sql1 = Sql1 & ",[Purchase Price] SINGLE, [Purchase Invoice Number] TEXT (10)"
        Sql1 = Sql1 & ",[Passport Type] INTEGER, [Method Used] INTEGER"
        Sql1 = Sql1 & ",[Premium Status] INTEGER, [CCD Number] TEXT (25)"
        Sql1 = Sql1 & ",[Date Registered] DATETIME, [First Premium Date] DATETIME"
        Sql1 = Sql1 & ",[First Premium Value] SINGLE, [Second Premium Date] DATETIME"
        Sql1 = Sql1 & ",[Second Premium Value] SINGLE, [Date Sold] DATETIME"
        Sql1 = Sql1 & ",[Sale Type] TEXT (1), [Cull Code] TEXT (6)"
        Sql1 = Sql1 & ",[Sold To] TEXT (6), [Dead Weight] SINGLE"
        Sql1 = Sql1 & ",[Sale Price] SINGLE, [Sales Invoice Number] TEXT (10)"
        Sql1 = Sql1 & ",[Grade] TEXT (10), [Replaced By] TEXT (20)"
        Sql1 = Sql1 & ",[Date Replaced] DATETIME, [Slaughter Premium Claimed] INTEGER"
        Sql1 = Sql1 & ",[Slaughter Premium Date] DATETIME, [Slaughter Premium Value] SINGLE"
        Sql1 = Sql1 & ",[Status] INTEGER, [Sub Status] INTEGER"
        Sql1 = Sql1 & ",[Dried Off] DATETIME"

        Select Case AnimalType

            Case 0
                Sql1 = Sql1 & ",[Lactation Number] INTEGER, [Lactation Week] INTEGER"
                Sql1 = Sql1 & ",[First Calved] DATETIME, [Last Calved] DATETIME"
                Sql1 = Sql1 & ",[Condition Score] SINGLE, [Current Recording] SINGLE"
                Sql1 = Sql1 & ",[Previous Recording] SINGLE, [Current Concentrates] SINGLE"
                Sql1 = Sql1 & ",[Previous Concentrates] SINGLE, [Milk Input] SINGLE"
                Sql1 = Sql1 & ",[Peak Yield] SINGLE, [Total Yield] SINGLE"
                Sql1 = Sql1 & ",[305 Day Yield] SINGLE, [Butterfat] SINGLE"
                Sql1 = Sql1 & ",[Protein] SINGLE, [Lactose] SINGLE"
                Sql1 = Sql1 & ",[Cell Count] SINGLE, [Current MOPF] SINGLE"
                Sql1 = Sql1 & ",[Previous MOPF] SINGLE, [4 Weeks MOPF] SINGLE"
                Sql1 = Sql1 & ",[Current Kg / Litre] SINGLE, [Previous Kg / Litre] SINGLE"
                Sql1 = Sql1 & ",[Weeks < Par] INTEGER"

            Case 1
                Sql1 = Sql1 & ",[Sex] INTEGER, [Date Castrated] DATETIME"

            Case 2
                Sql1 = Sql1 & ",[Bull Type] INTEGER, [Gestation] INTEGER"
                Sql1 = Sql1 & ",[Current Stock] INTEGER, [Stock Price] SINGLE"
                ' The first pass writes totals and the second current figures, giving ten pairs
                ' such as [Total Services] and [Current Services].
                For I As Short = 1 To 2
                    If I = 1 Then ST = "Total " Else ST = "Current "
                    Sql1 = Sql1 & ",[" & ST & "Services] INTEGER"
                    Sql1 = Sql1 & ",[" & ST & "Positives] INTEGER"
                    Sql1 = Sql1 & ",[" & ST & "Negatives] INTEGER"
                    Sql1 = Sql1 & ",[" & ST & "Wastes] INTEGER"
                    Sql1 = Sql1 & ",[" & ST & "Males] INTEGER"
                    Sql1 = Sql1 & ",[" & ST & "Females] INTEGER"
                    Sql1 = Sql1 & ",[" & ST & "Male Twins] INTEGER"
                    Sql1 = Sql1 & ",[" & ST & "Female Twins] INTEGER"
                    Sql1 = Sql1 & ",[" & ST & "Other Twins] INTEGER"
                    Sql1 = Sql1 & ",[" & ST & "Stillborns] INTEGER"
                Next
                Sql1 = Sql1 & ",[Omit from Occurrences] INTEGER"
        End Select

        ' Cows and calves (types 0 and 1) also get the service and oestrus history columns. Bulls
        ' do not.
        If AnimalType < 2 Then
            Sql1 = Sql1 & ",[Times Served] INTEGER, [First Oestrus] DATETIME"
            Sql1 = Sql1 & ",[Last Oestrus] DATETIME, [First Served] DATETIME"
            Sql1 = Sql1 & ",[Last Served] DATETIME, [Bull Used] LONG"
            Sql1 = Sql1 & ",[Inseminator Used] TEXT (6), [Claimed] INTEGER"
        End If

        ' [Animal Number] is the primary key, so each animal has one row. The same seven lookup
        ' indexes are added to every animal table.
        Sql1 = Sql1 & ",CONSTRAINT [Main Index] PRIMARY KEY ([Animal Number]))"
        NewBusiness.Execute(Sql1)

        ' Ear number is paired with [Live Flag], so the index separates animals that share an ear
        ' number but differ in that flag.
        Sql1 = "CREATE INDEX [Ear Index] ON [" & TableX & "] ([Ear Number],[Live Flag])"
        NewBusiness.Execute(Sql1)
        Sql1 = "CREATE INDEX [Cull Index] ON [" & TableX & "] ([Cull Code])"
        NewBusiness.Execute(Sql1)
        Sql1 = "CREATE INDEX [Electronic Index] ON [" & TableX & "] ([Electronic Tag])"
        NewBusiness.Execute(Sql1)
        Sql1 = "CREATE INDEX [Breed Index] ON [" & TableX & "] ([Breed])"
        NewBusiness.Execute(Sql1)
        Sql1 = "CREATE INDEX [Colour Index] ON [" & TableX & "] ([Colour])"
        NewBusiness.Execute(Sql1)
        Sql1 = "CREATE INDEX [Group Index] ON [" & TableX & "] ([Current Group])"
        NewBusiness.Execute(Sql1)
        Sql1 = "CREATE INDEX [Replacement Index] ON [" & TableX & "] ([Replaced By])"
        NewBusiness.Execute(Sql1)
    End Sub

    Public Sub Create_Replacements()

        Dim Sql1 As String

        ' Although [Date] and [Sequence] are present, the key is [Animal Number] alone, so each
        ' animal has at most one replacement row.
        Sql1 = "CREATE TABLE [Replacements] ([Animal Number] LONG"
        Sql1 = Sql1 & ",[Date] DATETIME, [Sequence] INTEGER"
        Sql1 = Sql1 & ",[Replaced By] TEXT (20), [Last Claimed] DATETIME"
        Sql1 = Sql1 & ",[Comment] TEXT (30)"
        Sql1 = Sql1 & ",CONSTRAINT [Main Index] PRIMARY KEY ([Animal Number]))"
        NewBusiness.Execute(Sql1)

        Sql1 = "CREATE INDEX [Replacement Index] ON [Replacements] ([Replaced By])"
        NewBusiness.Execute(Sql1)
    End Sub

    Public Sub Create_ReTaggings()

        Dim Sql1 As String

        Sql1 = "CREATE TABLE [ReTaggings] ([Animal Number] LONG"
        Sql1 = Sql1 & ",[Date] DATETIME, [Sequence] INTEGER"
        Sql1 = Sql1 & ",[Previous Tag] TEXT (20), [Comment] TEXT (30)"
        Sql1 = Sql1 & ",CONSTRAINT [Main Index] PRIMARY KEY ([Animal Number],[Date],[Sequence]))"
        NewBusiness.Execute(Sql1)

        Sql1 = "CREATE INDEX [Animal Index] ON [ReTaggings] ([Animal Number])"
        NewBusiness.Execute(Sql1)
    End Sub

    Public Sub Create_Services()

        Dim Sql1 As String

        ' One row per service, keyed on animal, date and sequence. [Type Index] orders an animal's
        ' services by date and then service type.
        Sql1 = "CREATE TABLE [Services] ([Animal Number] LONG"
        Sql1 = Sql1 & ",[Date] DATETIME, [Sequence] INTEGER"
        Sql1 = Sql1 & ",[Service Type] INTEGER, [Bull Used] LONG"
        Sql1 = Sql1 & ",[Inseminator Used] TEXT (6), [Date Out] DATETIME"
        Sql1 = Sql1 & ",[PD Date] DATETIME, [PD Result] INTEGER"
        Sql1 = Sql1 & ",[Comment] TEXT (30)"
        Sql1 = Sql1 & ",CONSTRAINT [Main Index] PRIMARY KEY ([Animal Number],[Date],[Sequence]))"
        NewBusiness.Execute(Sql1)

        Sql1 = "CREATE INDEX [Animal Index] ON [Services] ([Animal Number])"
        NewBusiness.Execute(Sql1)
        Sql1 = "CREATE INDEX [Bull Index] ON [Services] ([Bull Used])"
        NewBusiness.Execute(Sql1)
        Sql1 = "CREATE INDEX [Inseminator Index] ON [Services] ([Inseminator Used])"
        NewBusiness.Execute(Sql1)
        Sql1 = "CREATE INDEX [Type Index] ON [Services] ([Animal Number],[Date],[Service Type],[Sequence])"
        NewBusiness.Execute(Sql1)
    End Sub

    Public Sub Create_Statistics()

        Dim Sql1 As String

        ' Builds and seeds the [Premium Parameters] table, a single row with all seven values 0.
        Sql1 = "CREATE TABLE [Premium Parameters] ([Region] INTEGER"
        Sql1 = Sql1 & ",[Check for Claims on Startup] INTEGER, [Enable Beef Calf Premium] INTEGER"
        Sql1 = Sql1 & ",[Beef Calf Limit] INTEGER, [Beef Calf Claimed] INTEGER"
        Sql1 = Sql1 & ",[Beef Calf Value] SINGLE, [Print Bar Codes on Claim Forms] INTEGER)"
        NewBusiness.Execute(Sql1)

        Sql1 = "INSERT INTO [Premium Parameters] ([Region],[Check for Claims on Startup],[Enable Beef Calf Premium]"
        Sql1 = Sql1 & ",[Beef Calf Limit],[Beef Calf Claimed],[Beef Calf Value],[Print Bar Codes on Claim Forms])"
        Sql1 = Sql1 & " VALUES (0,0,0,0,0,0,0)"
        NewBusiness.Execute(Sql1)
    End Sub

    Public Sub Create_WeeklyFigures()
        Dim Sql1 As String
        ' The four-part key allows one value per animal, lactation, type and sequence, e.g. one
        ' weekly figure per week number within a lactation.
        Sql1 = "CREATE TABLE [Weekly Figures] ([Animal Number] LONG"
        Sql1 = Sql1 & ",[Lactation Number] INTEGER, [Type] INTEGER"
        Sql1 = Sql1 & ",[Sequence] INTEGER, [Value] SINGLE"
        Sql1 = Sql1 & ",CONSTRAINT [Main Index] PRIMARY KEY ([Animal Number],[Lactation Number],[Type],[Sequence]))"
        NewBusiness.Execute(Sql1)
    End Sub

    Public Sub Create_WeeklyStatistics()

        Dim Sql1 As String

        ' One row per date with 56 single columns [Value 1] to [Value 56].
        Sql1 = "CREATE TABLE [Weekly Statistics] ([Date] DATETIME"
        For I As Short = 1 To 56
            Sql1 = Sql1 & ",[Value" & Str$(I) & "] SINGLE"
        Next
        Sql1 = Sql1 & ",CONSTRAINT [Main Index] PRIMARY KEY ([Date]))"
        NewBusiness.Execute(Sql1)
    End Sub

    Public Sub Create_Weighings()

        Dim Sql1 As String

        ' One weight per animal, date and sequence, with an extra index on the animal.
        Sql1 = "CREATE TABLE [Weighings] ([Animal Number] LONG"
        Sql1 = Sql1 & ",[Date] DATETIME, [Sequence] INTEGER"
        Sql1 = Sql1 & ",[Weight] SINGLE, [Comment] TEXT (30)"
        Sql1 = Sql1 & ",CONSTRAINT [Main Index] PRIMARY KEY ([Animal Number],[Date],[Sequence]))"
        NewBusiness.Execute(Sql1)

        Sql1 = "CREATE INDEX [Animal Index] ON [Weighings] ([Animal Number])"
        NewBusiness.Execute(Sql1)
    End Sub

    Public Sub Create_YieldBreakdowns()

        Dim Sql1 As String

        ' Keyed on set number, type and sequence. [Set Number] is six-character text that matches
        ' [Yield Breakdown Sets].
        Sql1 = "CREATE TABLE [Yield Breakdowns] ([Set Number] TEXT (6)"
        Sql1 = Sql1 & ",[Type] INTEGER, [Sequence] INTEGER"
        For I As Short = 1 To 12
            Sql1 = Sql1 & ",[Value" & Str$(I) & "] SINGLE"
        Next
        Sql1 = Sql1 & ",CONSTRAINT [Main Index] PRIMARY KEY ([Set Number],[Type],[Sequence]))"
        NewBusiness.Execute(Sql1)
        Sql1 = "CREATE INDEX [Set Index] ON [Yield Breakdowns] ([Set Number])"
        NewBusiness.Execute(Sql1)
    End Sub

    Public Sub Create_YieldBreakdownSets()

        Dim Sql1 As String

        Sql1 = "CREATE TABLE [Yield Breakdown Sets] ([Set Number] TEXT (6)"
        Sql1 = Sql1 & ", [Desc] TEXT (32), [Omit from Occurrences] INTEGER"
        Sql1 = Sql1 & ",CONSTRAINT [Main Index] PRIMARY KEY ([Set Number]))"
        NewBusiness.Execute(Sql1)

        ' Seeds one default set, "0000" padded to six characters and described as "Default" padded
        ' to 32, so a new business starts with a set to refer to.
        Sql1 = "INSERT INTO [Yield Breakdown Sets] ([Set Number],[Desc],[Omit from Occurrences])"
        Sql1 = Sql1 & " VALUES ('" & LSet$("0000", 6) & "','" & LSet$("Default", 32) & "',0)"
        NewBusiness.Execute(Sql1)
    End Sub

    Public Sub Create_YieldParameters()

        Dim Sql1 As String

        ' A single-row table holding two dates, both seeded with today.
        Sql1 = "CREATE TABLE [Yield Parameters] ([Yield Date] DATETIME, [Prediction Date] DATETIME)"
        NewBusiness.Execute(Sql1)
        Sql1 = "INSERT INTO [Yield Parameters] ([Yield Date],[Prediction Date])"
        Sql1 = Sql1 & " VALUES (#" & Format_Date(Today) & "#,#" & Format_Date(Today) & "#)"
        NewBusiness.Execute(Sql1)
    End Sub

    ''' <summary>
    ''' Builds a table keyed on type and sequence with Mx single columns, e.g. Mx 12 gives [Value 1]
    ''' to [Value 12]. Options is not read here.
    ''' </summary>
    Public Sub Create_Yields(ByVal TableX As String, ByVal Mx As Short, ByVal Options As Short)

        Dim Sql1 As String

        Sql1 = "CREATE TABLE [" & TableX & "] ([Type] INTEGER"
        Sql1 = Sql1 & ",[Sequence] INTEGER"

        For I As Short = 1 To Mx
            Sql1 = Sql1 & ",[Value" & Str$(I) & "] SINGLE"
        Next

        Sql1 = Sql1 & ",CONSTRAINT [Main Index] PRIMARY KEY ([Type],[Sequence]))"
        NewBusiness.Execute(Sql1)

        Sql1 = "CREATE INDEX [Type Index] ON [" & TableX & "] ([Type])"
        NewBusiness.Execute(Sql1)
    End Sub

    Public Function Format_Date(ByVal Date1 As Date) As String
        ' The backslashes make each slash a literal character instead of the locale's date
        ' separator, so the result is always month/day/year, e.g. 5 March 2024 gives "03/05/2024",
        ' as Jet # literals expect.
        Return Format$(Date1, "MM\/dd\/yyyy")
    End Function

    ''' <summary>
    ''' Derives the program folder from the running assembly's path up to and including the last
    ''' backslash, e.g. "C:\Apps\prog.exe" gives "C:\Apps\". HELP_FILE and REG_KEY are built from
    ''' PRODUCT, so PRODUCT must be set first, and the registry helpers below need REG_KEY.
    ''' </summary>
    Public Sub Get_Config()

        Dim ST As String : ST = Assembly.GetExecutingAssembly().Location
        PROG_PATH = Microsoft.VisualBasic.Left(ST, InStrRev(ST, "\"))
        HELP_FILE = PROG_PATH & PRODUCT & "data.chm"
        REG_KEY = "Software\\Solrevo\\" & PRODUCT & "data"

    End Sub

    Public Sub Get_DataFolder()

        ' If the stored data folder setting is blank or absent, a default folder built from
        ' PRODUCT is used and written back to the registry, so later starts read it from there.
        DATA_PATH = Get_RegistryKey("Folder for Data Files")
        If Trim$(DATA_PATH) = "" Then
            DATA_PATH = "C:\SOLREVO\" & PRODUCT & "32\"
            Set_RegistryKey("Folder for Data Files", DATA_PATH)
        End If
        ' A missing folder shows a message and ends the whole program with End, so nothing after
        ' this runs.
        If Not My.Computer.FileSystem.DirectoryExists(DATA_PATH) Then
            MsgBox("The folder '" & DATA_PATH & "' specified for the Data Files cannot be found.", MsgBoxStyle.Exclamation, APP_NAME)
            End
        End If
        ' Only the registry value can lack the trailing backslash, because the default already has
        ' one. Appending it here keeps DATA_PATH usable for plain concatenation.
        Add_Slash(DATA_PATH)

    End Sub

    Public Function Get_RegistryKey(ByVal strKey As String) As String

        Dim strValue As String = ""
        ' Opens the key read-only under the current user. A missing key, or a missing value within
        ' it, gives an empty string.
        Dim OpenKey As RegistryKey = Registry.CurrentUser.OpenSubKey(REG_KEY, False)

        If Not OpenKey Is Nothing Then
            strValue = CStr(OpenKey.GetValue(strKey, ""))
            OpenKey.Close()
        End If
        Return strValue
    End Function

    ''' <summary>
    ''' Tries X1.MDB, X2.MDB and so on in TEMP_PATH until a name is not taken. E.g. with X "BUS",
    ''' and BUS1 and BUS2 already present, it returns TEMP_PATH &amp; "BUS3.MDB". ToStr is used
    ''' instead of Str$ so that no space appears in the name.
    ''' </summary>
    Public Function Get_TempFile(ByVal X As String) As String

        Dim FOUND As Boolean
        Dim I As Short = 1

        While FOUND = False
            If Dir$(TEMP_PATH & X & ToStr(I) & ".MDB") = "" Then
                FOUND = True
            Else
                I = I + 1
            End If
        End While

        Return TEMP_PATH & X & ToStr(I) & ".MDB"

    End Function

    Public Sub Get_TempFolder()

        ' Takes the user's temporary folder and ensures it ends in a backslash, as Clean_UpFiles
        ' and Get_TempFile require.
        TEMP_PATH = My.Computer.FileSystem.SpecialDirectories.Temp
        Add_Slash(TEMP_PATH)

    End Sub

    ''' <summary>
    ''' Creates one code table and fills it from the already-open file. The file must supply a
    ''' record count and then the fields for each record. RecType 0 reads a code and a description,
    ''' any other RecType reads only a description, and Options 5 also reads a units value.
    ''' </summary>
    Public Sub Set_Code(ByVal FileNo As Short, ByVal TableX As String, ByVal RecType As Short, ByVal Options As Short)

        Dim Count As Short
        Dim Sql1, ST As String : ST = ""

        Create_Code(TableX, RecType, Options)
        Input(FileNo, Count)

        For I As Short = 1 To Count
            Input(FileNo, ST)

            Sql1 = "INSERT INTO [" & TableX & "] ([Code],[Desc]"
            If Options = 5 Then Sql1 = Sql1 & ",[Units]"
            If Options = 6 Then Sql1 = Sql1 & ",[Eligible for SPS]"
            If RecType = 0 Then Sql1 = Sql1 & ",[Omit from Occurrences]"

            Sql1 = Sql1 & ") VALUES ("
            If RecType = 0 Then
                ' Text codes are padded or cut to six characters and quotes are doubled. The next
                ' Input then moves on to the description field for the same record.
                Sql1 = Sql1 & "'" & Replace(LSet$(ST, 6), "'", "''") & "'"
                Input(FileNo, ST)
            Else
                ' Integer lists take no code from the file and are numbered from 0 by position,
                ' e.g. a count of 3 gives codes 0, 1 and 2.
                Sql1 = Sql1 & I - 1
            End If
            ' Descriptions are padded or cut to 20 characters, matching the [Desc] width from
            ' Create_Code.
            Sql1 = Sql1 & ",'" & Replace(LSet$(ST, 20), "'", "''") & "'"

            If Options = 5 Then
                Input(FileNo, ST)
                Sql1 = Sql1 & ",'" & Replace(LSet$(ST, 10), "'", "''") & "'"
            End If
            ' Options 6 sets [Eligible for SPS] to 1 and reads nothing from the file.
            If Options = 6 Then Sql1 = Sql1 & ",1"
            ' Text-coded lists start with [Omit from Occurrences] set to 0, matching the column
            ' added only for RecType 0.
            If RecType = 0 Then Sql1 = Sql1 & ",0"
            Sql1 = Sql1 & ")"

            NewBusiness.Execute(Sql1)

        Next

    End Sub


    ''' <summary>
    ''' Opens the key for writing, creating it if absent, and then stores the value as a string
    ''' under the current user.
    ''' </summary>
    Public Sub Set_RegistryKey(ByVal strKey As String, ByVal strValue As String)

        Dim OpenKey As RegistryKey
        OpenKey = Registry.CurrentUser.OpenSubKey(REG_KEY, True)
        If OpenKey Is Nothing Then
            OpenKey = Registry.CurrentUser.CreateSubKey(REG_KEY)
        End If
        OpenKey.SetValue(strKey, strValue)
        OpenKey.Close()

    End Sub

    Public Sub Show_Help(ByVal parentForm As System.Windows.Forms.Control, ByVal HelpID As String)

        ' Opens HELP_FILE, set by Get_Config, at the topic whose id is HelpID, owned by the given
        ' control.
        Help.ShowHelp(parentForm, HELP_FILE, HelpNavigator.TopicId, HelpID)

    End Sub


    ''' <summary>
    ''' Str$ puts a leading space before non-negative numbers, e.g. 3 becomes " 3". Trimming gives
    ''' "3" for building file names.
    ''' </summary>
    Public Function ToStr(ByVal X As Short) As String
        ToStr = Trim$(Str$(X))
    End Function

End Module
