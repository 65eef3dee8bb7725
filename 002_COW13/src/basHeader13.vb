''' <summary>
''' Builds a new, empty Jet business database through ADO and ADOX, and holds the shared paths,
''' flags and helpers the rest of the program uses. Create_BusDb creates the file named by BUS_FILE,
''' opens the shared NewBusiness connection, then calls one Create_ routine per table. Each routine
''' assembles a CREATE TABLE string, any CREATE INDEX statements and, for settings tables, a seed
''' INSERT, all run on that one connection. Code lookup tables are filled by Set_Code from a
''' sequential text file that is read in a fixed order. The path globals must be filled first:
''' Get_Config sets PROG_PATH and REG_KEY from PRODUCT, Get_DataFolder uses REG_KEY to find
''' DATA_PATH, and Get_TempFolder sets TEMP_PATH, which the temp-file helpers depend on.
''' </summary>
Module basHeader13
    ''' <summary>
    ''' Starts as 32 spaces, matching its declared fixed width.
    ''' </summary>
    <VBFixedString(32)> Public BusName As String = Space(32)
    ''' <summary>
    ''' Shared connection that every Create_ routine and Set_Code run their SQL on. Create_BusDb
    ''' opens it on BUS_FILE before the table builders run and closes it afterwards, so those
    ''' builders only work while it is open.
    ''' </summary>
    Public NewBusiness As New ADODB.Connection
    Public cn As New ADODB.Connection
    <VBFixedString(32)> Public RepName As String = Space(32)
    Public APP_NAME As String, BusNum As Short, BusStr As String
    Public APP_STRING As String, COPYRIGHT As String
    Public CancelFlag As Boolean, ErrorFlag As Boolean
    Public CHK_TRANS As Boolean
    Public DeviceType As Short = 0, FeedFlag As Short = 0, GridRowHeight As Short
    Public GroupFlag As Short = 0, LiveFlag As String, No, PremiumFlag As Short
    Public SelectionString As String, StockFlag As Short = 0
    Public SortFlag As String, ReaderFlag, RepNo As Short
    ''' <summary>
    ''' PRODUCT feeds the help-file name, the registry key and the default data folder, so it must
    ''' be assigned before Get_Config and Get_DataFolder run.
    ''' </summary>
    Public PRODUCT As String, GroupName As String
    ''' <summary>
    ''' The three folder paths are kept with a trailing backslash (see Add_Slash), so callers can
    ''' append file names directly, as Get_TempFile and Create_BCMSParameters do.
    ''' </summary>
    Public DATA_PATH, PROG_PATH, TEMP_PATH As String
    ''' <summary>
    ''' BUS_FILE names the database file that Create_BusDb creates; CODE_FILE is the sequential code
    ''' list that Create_Codes reads.
    ''' </summary>
    Public BUS_FILE, CODE_FILE, TableName As String, PortNumber As Short
    ''' <summary>
    ''' HELP_FILE and REG_KEY are filled by Get_Config; REG_KEY is the current-user registry path
    ''' that Get_RegistryKey and Set_RegistryKey work under.
    ''' </summary>
    Public DRVR_FILE, HELP_FILE, REG_KEY As String, SetupFlag As Short
    ''' <summary>
    ''' MilkFlag starts at -1, which VB treats as True. Unless it is changed before the build,
    ''' Create_AgeBands uses the milk wording for bands 8 and 9, and Create_MiscValues stores -1 in
    ''' [Milk Flag].
    ''' </summary>
    Public LOG_FILE, NAMES_FILE As String, MilkFlag As Short = -1
    Public Include(10) As Boolean, PREFIX As String
    ''' <summary>
    ''' Absolute value for a Short: -5 returns 5, and 7 returns 7 unchanged.
    ''' </summary>
    Public Function Abs(ByVal X As Short) As Short
        If X < 0 Then
            Abs = -X
        Else
            Abs = X
        End If
    End Function
    ''' <summary>
    ''' Makes a path end in a backslash, trimming trailing spaces only when a slash has to be added.
    ''' For example, 'C:\DATA  ' becomes 'C:\DATA\', while a path whose trimmed form already ends in
    ''' a slash is left exactly as passed. The parameter is ByRef, so the caller's variable is
    ''' updated in place.
    ''' </summary>
    Public Sub Add_Slash(ByRef strPathName As String)
        If Microsoft.VisualBasic.Right(RTrim(strPathName), 1) <> "\" Then
            strPathName = RTrim(strPathName) & "\"
        End If
    End Sub
    ''' <summary>
    ''' Deletes every .MDB file in TEMP_PATH, the folder where Get_TempFile allocates names, so
    ''' Get_TempFolder must have set TEMP_PATH first.
    ''' </summary>
    Public Sub Clean_UpFiles()
        Dim FileX As String

        ' Dir returns an empty string when no file matches, and the delete is then skipped
        ' entirely.
        FileX = Dir(TEMP_PATH & "*.MDB")
        If FileX <> "" Then
            ' Errors raised by Kill, such as a file that is locked, are ignored and not reported
            ' to the caller.
            On Error Resume Next
            Kill(TEMP_PATH & "*.MDB")
        End If
    End Sub
    ''' <summary>
    ''' Creates [Action List] with no key or index, so several rows for the same animal and date are
    ''' allowed.
    ''' </summary>
    Public Sub Create_ActionList()
        Dim SQLStr As String

        SQLStr = "CREATE TABLE [Action List] ([Animal Number] Long, [Date] DATETIME"
        SQLStr = SQLStr & ",[Action] INTEGER)"
        NewBusiness.Execute(SQLStr)
    End Sub
    ''' <summary>
    ''' Creates [Age Bands] keyed on [Code] and seeds the nine fixed bands, with one INSERT per
    ''' band.
    ''' </summary>
    Public Sub Create_AgeBands()
        Dim Code As Short, Desc, QueryX As String, Limit As Single

        QueryX = "CREATE TABLE [Age Bands] ([Code] INTEGER"
        QueryX = QueryX & ",[Desc] TEXT (32), [Limit] SINGLE"
        QueryX = QueryX & ",CONSTRAINT [Main Index] PRIMARY KEY ([Code]))"
        NewBusiness.Execute(QueryX)

        For Code = 1 To 9
            ' Each pass resets the limit to a default of 24, and only bands 1 and 2 override it.
            ' The limits therefore come out as 6, 12, then 24 for bands 3 to 9.
            Desc = "" : Limit = 24
            QueryX = "INSERT INTO [Age Bands] ([Code],[Desc],[Limit])"
            QueryX = QueryX & " VALUES (" & Code
            Select Case Code
                Case 1
                    Desc = "Under 6 months"
                    Limit = 6
                Case 2
                    Desc = "6 To 12 months"
                    Limit = 12
                Case 3
                    Desc = "12 To 24 months"
                Case 4
                    Desc = "Over 24 months"
                Case 5
                    Desc = "Unserved over 24 months"
                Case 6
                    Desc = "Served under 24 months"
                Case 7
                    Desc = "Served over 24 months"
                Case 8
                    ' Bands 8 and 9 take their wording from MilkFlag. With the default -1, band 8
                    ' is 'In Milk' and band 9 is 'Dry'; with 0 they become 'Suckling' and
                    ' 'Weaned'.
                    If MilkFlag Then Desc = "In Milk" Else Desc = "Suckling"
                Case Else
                    If MilkFlag Then Desc = "Dry" Else Desc = "Weaned"
            End Select
            ' LSet pads the description with spaces to exactly 32 characters, the column width, so
            ' stored values are fixed length. For example, band 1 becomes 'Under 6 months'
            ' followed by 18 spaces.
            QueryX = QueryX & ",'" & LSet(Desc, 32) & "'," & Limit & ")"
            NewBusiness.Execute(QueryX)
        Next
    End Sub
    ''' <summary>
    ''' Creates [Anilog History] with four spare text columns built in a loop and no key, so
    ''' identical rows can coexist.
    ''' </summary>
    Public Sub Create_AnilogHistory()
        Dim SQLStr As String, I As Short

        SQLStr = "CREATE TABLE [Anilog History] ([Type] TEXT (1), [Date] DATETIME"
        SQLStr = SQLStr & ",[Electronic Tag] TEXT (20), [Sequence] INTEGER"
        SQLStr = SQLStr & ",[Sub Type] TEXT (1), [Group] INTEGER"
        For I = 1 To 4
            ' Str puts a leading space before positive numbers, so the loop yields columns named
            ' [Data 1] to [Data 4], each with a space before the digit. Code reading these columns
            ' must use that spelling, and the same holds for every Str-built column name in this
            ' module.
            SQLStr = SQLStr & ",[Data" & Str(I) & "] TEXT (25)"
        Next
        SQLStr = SQLStr & ")"
        NewBusiness.Execute(SQLStr)
    End Sub
    Public Sub Create_AnilogNewTags()
        Dim SQLStr As String

        ' Creates [Anilog New Tags] without a primary key, so the same electronic tag may appear
        ' more than once.
        SQLStr = "CREATE TABLE [Anilog New Tags] ([Electronic Tag] TEXT (20)"
        SQLStr = SQLStr & ",[Official Tag] TEXT (20), [Ear Number] TEXT (10)"
        SQLStr = SQLStr & ",[Date of Birth] DATETIME, [Sex] TEXT (1)"
        SQLStr = SQLStr & ",[Breed] TEXT (6), [Group] INTEGER"
        SQLStr = SQLStr & ",[Comment] TEXT (50))"
        NewBusiness.Execute(SQLStr)
    End Sub
    Public Sub Create_AnilogTagBucket()
        Dim SQLStr As String

        ' Creates [Anilog Tag Bucket], holding only three tag identifiers and no key.
        SQLStr = "CREATE TABLE [Anilog Tag Bucket] ([Electronic Tag] TEXT (20)"
        SQLStr = SQLStr & ",[Official Tag] TEXT (20), [Ear Number] TEXT (10))"
        NewBusiness.Execute(SQLStr)
    End Sub
    Public Sub Create_APRHistory()
        Dim SQLStr As String

        ' [APR History] has no key or index, so rows are told apart only by their contents.
        SQLStr = "CREATE TABLE [APR History] ([Date] DATETIME"
        SQLStr = SQLStr & ",[Type] TEXT (1), [Sequence] INTEGER"
        SQLStr = SQLStr & ",[Occurrence] TEXT (20), [Electronic Tag] TEXT (20)"
        SQLStr = SQLStr & ",[Group] INTEGER, [Data] TEXT (255)"
        SQLStr = SQLStr & ",[Omit from Occurrences] INTEGER)"
        NewBusiness.Execute(SQLStr)
    End Sub
    ''' <summary>
    ''' Creates [BCMS Parameters] and inserts its single settings row.
    ''' </summary>
    Public Sub Create_BCMSParameters()
        ' Notifications(3) declares four elements, indexes 0 to 3, so each loop below runs four
        ' times.
        Dim I As Short, QueryX As String, Notifications(3) As String

        Notifications(0) = "Last Movement"
        Notifications(1) = "Last Passport"
        Notifications(2) = "Last Premium"
        Notifications(3) = "Last Death"

        QueryX = "CREATE TABLE [BCMS Parameters] ([Method Used] INTEGER"
        QueryX = QueryX & ",[BCMS Username] TEXT (15), [BCMS Password] TEXT (15)"
        QueryX = QueryX & ",[SIS Number] TEXT (15)"
        For I = 0 To UBound(Notifications)
            ' Each notification adds a pair of columns. For example, 'Last Movement' gives [Last
            ' Movement Notified] DATETIME and [Last Movement Number] INTEGER. The INSERT below
            ' builds the same pairs in the same order, so both loops must use the same array.
            QueryX = QueryX & ",[" & Notifications(I) & " Notified] DATETIME, [" & Notifications(I) & " Number] INTEGER"
        Next
        ' The directory column and the auto-send flag close the column list; the INSERT seeds
        ' auto-send as 1.
        QueryX = QueryX & ",[Directory for BCMS Files] TEXT (50), [Automatically Send Valid Files] INTEGER)"
        NewBusiness.Execute(QueryX)

        QueryX = "INSERT INTO [BCMS Parameters] ([Method Used],[BCMS Username],[BCMS Password]"
        QueryX = QueryX & ",[SIS Number]"
        For I = 0 To UBound(Notifications)
            QueryX = QueryX & ",[" & Notifications(I) & " Notified],[" & Notifications(I) & " Number]"
        Next
        QueryX = QueryX & ",[Directory for BCMS Files],[Automatically Send Valid Files])"
        ' The three text settings start as blanks of their column width, 15 spaces each.
        QueryX = QueryX & " VALUES (0,'" & Space(15) & "','" & Space(15) & "','" & Space(15) & "'"
        For I = 0 To UBound(Notifications)
            ' Every notified date starts at today and every number at 0. Format_Date supplies the
            ' month-first form that the #...# Jet date literal needs.
            QueryX = QueryX & ",#" & Format_Date(Today) & "#,0"
        Next
        ' The file directory defaults to the MAIL subfolder of DATA_PATH, which must already end
        ' in a backslash. LSet pads or cuts it to 50 characters, and single quotes are doubled so
        ' a quote in the path cannot end the SQL string early.
        QueryX = QueryX & ",'" & Replace(LSet(DATA_PATH & "MAIL\", 50), "'", "''") & "',1)"
        NewBusiness.Execute(QueryX)
    End Sub
    ''' <summary>
    ''' Follows the same pattern as Create_BCMSParameters: three notification pairs, a directory
    ''' column and an auto-send flag, and one seeded row.
    ''' </summary>
    Public Sub Create_BESParameters()
        Dim I As Short, QueryX As String, Notifications(2) As String

        Notifications(0) = "Last Calving"
        Notifications(1) = "Last Disposal"
        Notifications(2) = "Last Weighing"

        QueryX = "CREATE TABLE [BES Parameters] ([Method Used] INTEGER"
        QueryX = QueryX & ",[ScotEID Username] TEXT (50), [ScotEID Password] TEXT (15)"
        For I = 0 To UBound(Notifications)
            QueryX = QueryX & ",[" & Notifications(I) & " Notified] DATETIME, [" & Notifications(I) & " Number] INTEGER"
        Next
        QueryX = QueryX & ",[Directory for BES Files] TEXT (50), [Automatically Send Valid Files] INTEGER)"
        NewBusiness.Execute(QueryX)

        QueryX = "INSERT INTO [BES Parameters] ([Method Used],[ScotEID Username],[ScotEID Password]"
        For I = 0 To UBound(Notifications)
            QueryX = QueryX & ",[" & Notifications(I) & " Notified],[" & Notifications(I) & " Number]"
        Next
        QueryX = QueryX & ",[Directory for BES Files],[Automatically Send Valid Files])"
        ' The username blank is 50 spaces and the password blank is 15, matching the two column
        ' widths declared above.
        QueryX = QueryX & " VALUES (0,'" & Space(50) & "','" & Space(15) & "'"
        For I = 0 To UBound(Notifications)
            ' Unlike the BCMS table, the notified dates here start at a fixed DateSerial date
            ' rather than today.
            QueryX = QueryX & ",#" & Format_Date(DateSerial(2015, 12, 31)) & "#,0"
        Next
        QueryX = QueryX & ",'" & Replace(LSet(DATA_PATH & "MAIL\", 50), "'", "''") & "',1)"
        NewBusiness.Execute(QueryX)
    End Sub
    ''' <summary>
    ''' Points CODE_FILE at CATCODE.DAT in the DAT folder under PROG_PATH, then builds the whole
    ''' database. PROG_PATH and BUS_FILE must already be set.
    ''' </summary>
    Public Sub Create_BlankDb()
        CODE_FILE = PROG_PATH & "DAT\CATCODE.DAT"
        Create_BusDb()
    End Sub
    ''' <summary>
    ''' Keyed on [Animal Number], giving one row per animal, with ten integer slots named [Value 1]
    ''' to [Value 10].
    ''' </summary>
    Public Sub Create_BullPerformance()
        Dim SQLStr As String, I As Short

        SQLStr = "CREATE TABLE [Bull Performance] ([Animal Number] LONG"
        For I = 1 To 10
            SQLStr = SQLStr & ",[Value" & Str(I) & "] INTEGER"
        Next
        SQLStr = SQLStr & ",CONSTRAINT [Main Index] PRIMARY KEY ([Animal Number]))"
        NewBusiness.Execute(SQLStr)
    End Sub
    ''' <summary>
    ''' Creates the database file and every table in it. The ADOX catalog builds an empty file at
    ''' BUS_FILE, and Engine Type 5 selects the Jet 4.0 file format.
    ''' </summary>
    Public Sub Create_BusDb()
        Dim CATALOG As New ADOX.Catalog
        CATALOG.Create("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & BUS_FILE & ";Jet OLEDB:Engine Type=5")
        ' The catalog keeps its own connection open on the new file. Closing it before NewBusiness
        ' opens the same file leaves a single connection doing all the work.
        CType(CATALOG.ActiveConnection, ADODB.Connection).Close()
        ' This open happens before the Try, so if it fails, the Finally below is not reached.
        NewBusiness.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & BUS_FILE, "", "")
        Try

        ' The builders run in turn on NewBusiness. The first failure raises out of this sub;
        ' tables already created stay in the file, and the remaining ones are not created.
        Create_ActionList()
        Create_AgeBands()
        Create_AnilogHistory()
        Create_AnilogNewTags()
        Create_AnilogTagBucket()
        Create_APRHistory()
        Create_BCMSParameters()
        Create_BESParameters()
        Create_BullPerformance()
        Create_Calvings()
        ' Create_Codes reads CODE_FILE, so that file must exist under PROG_PATH when the database
        ' is built.
        Create_Codes()
        Create_DailyMilk()
        Create_EmailParameters()
        Create_FeedAnalysis()
        Create_FeedBudgets()
        Create_FeedParameters()
        Create_FeedPlan()
        Create_FeedPlanDetails()
        Create_FeedPlanGroups()
        Create_FeedPrices()
        Create_Feeds()
        Create_FeedStatistics()
        Create_FeedUsage()
        Create_FertilityStatistics()
        Create_ForageParameters()
        Create_Groups()
        Create_GroupStatistics()
        Create_Headings()
        Create_Health()
        Create_HealthPlan()
        Create_HealthPlanDetails()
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
        Create_Notifications()
        Create_OtherStatistics()
        Create_Parameters() 'Business Parameters
        Create_PDs()
        Create_Peaks()
        Create_Pharmacy()
        Create_PremiumParameters()
        Create_Premiums()
        Create_Quota()
        Create_RecordingParameters()

        ' Cow, calf and bull tables share one builder. The second argument picks the type-specific
        ' columns: 0 for cows, 1 for calves, 2 for bulls.
        Create_Records("Cow Records", 0)
        Create_Records("Calf Records", 1)
        Create_Records("Bull Records", 2)

        Create_Replacements()
        Create_ReTaggings()
        Create_Services()

        Create_SocietyDetails()
        Create_StartupChecks()
        Create_WeeklyFigures()
        Create_WeeklyStatistics()
        Create_Weighings()
        Create_YieldBreakdowns()
        Create_YieldBreakdownSets()
        Create_YieldParameters()
        ' Each yield table gets [Type], [Sequence] and the given number of value columns: 12 for
        ' the period tables, 1 for the single-figure tables, and 30 for [Yield Values].
        Create_Yields("Yield in Milk", 12, 0)
        Create_Yields("Yield Dried Off", 12, 0)
        Create_Yields("Yield Culled", 12, 0)
        Create_Yields("Yield Calvings", 1, 0)
        Create_Yields("Yield Dry", 1, 0)
        Create_Yields("Yield Culls", 1, 0)
        Create_Yields("Yield 305", 12, 0)
        Create_Yields("Yield Totals", 12, 0)
        Create_Yields("Yield Values", 30, 0)

        Finally
            ' Runs on success or failure, so this connection does not keep the new file open after
            ' the build.
            NewBusiness.Close()
        End Try
        CATALOG = Nothing
    End Sub
    ''' <summary>
    ''' Keyed on animal, date and sequence, so one animal may have several calvings on the same date
    ''' as long as the sequence differs.
    ''' </summary>
    Public Sub Create_Calvings()
        Dim SQLStr As String, calf As Short, X As String

        SQLStr = "CREATE TABLE [Calvings] ([Animal Number] LONG"
        SQLStr = SQLStr & ",[Date] DATETIME, [Sequence] INTEGER"
        SQLStr = SQLStr & ",[No of Calves] INTEGER, [Score Code] TEXT (6)"
        SQLStr = SQLStr & ",[Bull Used] LONG, [Cow Docility] INTEGER"
        SQLStr = SQLStr & ",[Caesarean] INT, [Malpresentation] INTEGER"
        ' Adds three calf column groups. Calf 1, for example, gives [Calf 1 ID], [Calf 1 Tag] and
        ' so on up to [Calf 1 Status], with Str's leading space before the digit.
        For calf = 1 To 3
            X = "Calf" & Str(calf)
            SQLStr = SQLStr & ",[" & X & " ID] TEXT (10)"
            SQLStr = SQLStr & ",[" & X & " Tag] TEXT (20)"
            SQLStr = SQLStr & ",[" & X & " Sex] INTEGER"
            SQLStr = SQLStr & ",[" & X & " Colour] TEXT (6)"
            SQLStr = SQLStr & ",[" & X & " Vigour] INTEGER"
            SQLStr = SQLStr & ",[" & X & " Size] INTEGER"
            SQLStr = SQLStr & ",[" & X & " Status] INTEGER"
        Next
        SQLStr = SQLStr & ",[Peak Yield] SINGLE, [Total Yield] SINGLE"
        SQLStr = SQLStr & ",[305 Day Yield] SINGLE, [Butterfat] SINGLE"
        SQLStr = SQLStr & ",[Protein] SINGLE, [Lactose] SINGLE"
        SQLStr = SQLStr & ",[Cell Count] SINGLE, [Times Milked] INTEGER"
        SQLStr = SQLStr & ",[Production Index] SINGLE, [Dried Off] DATETIME"
        SQLStr = SQLStr & ",CONSTRAINT [Main Index] PRIMARY KEY ([Animal Number],[Date],[Sequence]))"
        NewBusiness.Execute(SQLStr)

        ' These non-unique secondary indexes support lookups by animal, by each calf tag, by the
        ' bull used and by calving score code.
        SQLStr = "CREATE INDEX [Animal Index] On [Calvings] ([Animal Number])"
        NewBusiness.Execute(SQLStr)
        For calf = 1 To 3
            SQLStr = "CREATE INDEX [Calf" & Str(calf) & " Index] On [Calvings] ([Calf" & Str(calf) & " Tag])"
            NewBusiness.Execute(SQLStr)
        Next
        SQLStr = "CREATE INDEX [Bull Index] On [Calvings] ([Bull Used])"
        NewBusiness.Execute(SQLStr)
        SQLStr = "CREATE INDEX [Score Index] On [Calvings] ([Score Code])"
        NewBusiness.Execute(SQLStr)
    End Sub
    ''' <summary>
    ''' Builds one code lookup table named TableX. RecType 0 gives a six-character text code plus an
    ''' [Omit from Occurrences] flag; any other RecType gives an integer code without that flag.
    ''' Options 1 to 9 each add a fixed set of extra columns, and 0 or any other value adds none.
    ''' </summary>
    Public Sub Create_Code(ByVal TableX As String, ByVal RecType As Short, ByVal Options As Short)
        Dim I As Short, SQLstr As String

        SQLstr = "CREATE TABLE [" & TableX & "] ([Code]"
        If RecType = 0 Then
            SQLstr = SQLstr & " TEXT (6)"
        Else
            SQLstr = SQLstr & " Integer"
        End If
        SQLstr = SQLstr & ",[Desc] TEXT (20)"
        Select Case Options
            Case 1
                SQLstr = SQLstr & ",[Unit Code] TEXT (6), [Batch Number] TEXT (20)"
                SQLstr = SQLstr & ",[Expiry] DATETIME, [Beef Withdrawal] INTEGER"
                SQLstr = SQLstr & ",[Milk Withdrawal] INTEGER, [Cost] SINGLE"
            Case 2
                SQLstr = SQLstr & ",[Times Milked] INTEGER, [Parlour Concs for Heifers] SINGLE"
                SQLstr = SQLstr & ",[Parlour Concs for Cows] SINGLE, [Total Milk] SINGLE"
                SQLstr = SQLstr & ",[Total Cows] INTEGER, [Total Concs] SINGLE"
                SQLstr = SQLstr & ",[Cost of Concs] SINGLE, [Total Other Concs] SINGLE"
                SQLstr = SQLstr & ",[Cost of Other Concs] SINGLE, [Milk Correction] SINGLE"
                SQLstr = SQLstr & ",[Parlour Concs] SINGLE, [Parlour Concs Value] SINGLE"
                SQLstr = SQLstr & ",[Other Concs] SINGLE, [Other Concs Value] SINGLE"
            Case 3
                SQLstr = SQLstr & ",[Start Date] DATETIME, [Total Services] INTEGER"
                SQLstr = SQLstr & ",[Total Positives] INTEGER, [Total Negatives] INTEGER"
                SQLstr = SQLstr & ",[Total Wastes] INTEGER, [Total PD Positives] INTEGER"
                SQLstr = SQLstr & ",[Total PD Negatives] INTEGER, [Comment] TEXT (30)"
            Case 4
                For I = 1 To 4
                    SQLstr = SQLstr & ",[Address" & Str(I) & "] TEXT (32)"
                Next
                SQLstr = SQLstr & ",[Holding Number] TEXT (15), [Herd Number] INTEGER"
                SQLstr = SQLstr & ",[Location Type] INTEGER"
            Case 5
                SQLstr = SQLstr & ",[Units] TEXT (10)"
            Case 6
                SQLstr = SQLstr & ",[Eligible for SPS] INTEGER, [Disposal Reason] TEXT (6)"
            Case 7
                SQLstr = SQLstr & ",[Vehicle Number] TEXT (15)"
            Case 8
                SQLstr = SQLstr & ",[Calving Ease] INTEGER"
            Case 9
                SQLstr = SQLstr & ",[BES Ref No] INTEGER"
        End Select
        If RecType = 0 Then SQLstr = SQLstr & ",[Omit from Occurrences] INTEGER"
        ' The code is the primary key, so each code may appear only once in the table.
        SQLstr = SQLstr & ",CONSTRAINT [Main Index] PRIMARY KEY ([Code]))"
        NewBusiness.Execute(SQLstr)

        ' Only the option 1 layout, used for drugs, gets an index on [Unit Code].
        If Options = 1 Then
            SQLstr = "CREATE INDEX [Unit Index] On [" & TableX & "] ([Unit Code])"
            NewBusiness.Execute(SQLstr)
        End If
    End Sub
    ''' <summary>
    ''' Creates the seven code tables that start empty, then builds and fills the remaining code
    ''' tables from CATCODE.DAT.
    ''' </summary>
    Public Sub Create_Codes()
        Dim FileNo As Short

        Create_Code("Drug Codes", 0, 1)
        Create_Code("Group Codes", 0, 2)
        Create_Code("Haulier Codes", 0, 7)
        Create_Code("Health Codes", 0, 0)
        Create_Code("Herd Numbers", 1, 0)
        Create_Code("Inseminator Records", 0, 3)
        Create_Code("Location Codes", 0, 4)

        ' CODE_FILE is set again here, so this routine finds the file even when it is not reached
        ' through Create_BlankDb.
        CODE_FILE = PROG_PATH & "DAT\CATCODE.DAT"
        ' FreeFile returns an unused file number, which is passed to every Set_Code call for its
        ' sequential Input reads.
        FileNo = FreeFile()
        FileOpen(FileNo, CODE_FILE, OpenMode.Input, , )
        Try

        ' The file is read strictly in order, with each Set_Code call consuming one section: a
        ' count followed by its entries. These calls must stay in the same order as the sections
        ' in CATCODE.DAT. Moving, adding or removing a call would feed the wrong data to every
        ' later table.
        Set_Code(FileNo, "Analysis Type", 1, 5)
        Set_Code(FileNo, "Breed Codes", 0, 0)
        Set_Code(FileNo, "Bull Type", 1, 0)
        Set_Code(FileNo, "Calf Status", 1, 0)
        Set_Code(FileNo, "Calving Codes", 0, 8)
        Set_Code(FileNo, "CCD Status", 1, 0)
        Set_Code(FileNo, "Colour Codes", 0, 0)
        Set_Code(FileNo, "Cull Codes", 0, 6)
        Set_Code(FileNo, "Feed Type", 0, 0)
        Set_Code(FileNo, "Method Used", 1, 0)
        Set_Code(FileNo, "Movement Status", 1, 0)
        Set_Code(FileNo, "Options", 1, 0)
        Set_Code(FileNo, "Passport Type", 1, 0)
        Set_Code(FileNo, "PD Results", 1, 0)
        Set_Code(FileNo, "Premium Status", 1, 0)
        Set_Code(FileNo, "Sale Type", 0, 0)
        Set_Code(FileNo, "Service Type", 1, 0)
        Set_Code(FileNo, "Sex", 1, 0)
        Set_Code(FileNo, "Status", 1, 0)
        Set_Code(FileNo, "Sub Status", 1, 0)
        Set_Code(FileNo, "Unit Codes", 0, 0)
        Set_Code(FileNo, "Tags Lost", 1, 0)
        Set_Code(FileNo, "Calf Vigour", 1, 0)
        Set_Code(FileNo, "Calf Size", 1, 0)
        Set_Code(FileNo, "Cow Docility", 1, 0)
        Set_Code(FileNo, "Society Status", 1, 0)
        Set_Code(FileNo, "Horn Codes", 1, 0)
        Set_Code(FileNo, "BES Status", 1, 0)
        Set_Code(FileNo, "Weight Type", 1, 0)
        Set_Code(FileNo, "Disposal Reasons", 0, 9)

        Finally
            ' Closes the code file whether or not a table failed, which releases the file number.
            FileClose(FileNo)
        End Try
    End Sub
    ''' <summary>
    ''' [Date] alone is the key, so there is one row per day.
    ''' </summary>
    Public Sub Create_DailyMilk()
        Dim SQLStr As String

        SQLStr = "CREATE TABLE [Daily Milk] ([Date] DATETIME"
        SQLStr = SQLStr & ",[Total Milk] SINGLE, [Total Concs] SINGLE"
        SQLStr = SQLStr & ",CONSTRAINT [Main Index] PRIMARY KEY ([Date]))"
        NewBusiness.Execute(SQLStr)
    End Sub
    ''' <summary>
    ''' Creates [Email Parameters] keyed on [Breed Code] and inserts one row whose breed code is six
    ''' spaces.
    ''' </summary>
    Public Sub Create_EmailParameters()
        Dim SQLStr As String

        SQLStr = "CREATE TABLE [Email Parameters] ([Breed Code] TEXT (6)"
        SQLStr = SQLStr & ",[Email Documents] INTEGER, [SMTP Mail Server] TEXT (50)"
        SQLStr = SQLStr & ",[Authentication Required] INTEGER, [Username] TEXT (50)"
        SQLStr = SQLStr & ",[Password] TEXT (50), [Port Number] INTEGER"
        SQLStr = SQLStr & ",[Encryption Method] INTEGER, [Source Address] TEXT (50)"
        SQLStr = SQLStr & ",[Destination Address] TEXT (50), [Carbon Copy Address] TEXT (50)"
        SQLStr = SQLStr & ",CONSTRAINT [Main Index] PRIMARY KEY ([Breed Code]))"
        NewBusiness.Execute(SQLStr)

        SQLStr = "INSERT INTO [Email Parameters] ([Breed Code],[Email Documents]"
        SQLStr = SQLStr & ",[SMTP Mail Server],[Authentication Required],[Username]"
        SQLStr = SQLStr & ",[Password],[Port Number],[Encryption Method],[Source Address]"
        SQLStr = SQLStr & ",[Destination Address],[Carbon Copy Address])"
        SQLStr = SQLStr & " VALUES ('" & Space(6) & "',1,'" & Space(50) & "'"
        ' Authentication and encryption start at 0 and the port at 25, the standard SMTP port. The
        ' text fields are blanks of their column widths.
        SQLStr = SQLStr & ",0,'" & Space(50) & "','" & Space(50) & "',25,0"
        SQLStr = SQLStr & ",'" & Space(50) & "','" & Space(50) & "','" & Space(50) & "')"
        NewBusiness.Execute(SQLStr)
    End Sub
    ''' <summary>
    ''' The two-column key allows one value per pair of feed code and analysis code.
    ''' </summary>
    Public Sub Create_FeedAnalysis()
        Dim SQLStr As String

        SQLStr = "CREATE TABLE [Feed Analysis] ([Feed Code] TEXT (6)"
        SQLStr = SQLStr & ",[Analysis Code] INTEGER ,[Value] Double"
        SQLStr = SQLStr & ",CONSTRAINT [Main Index] PRIMARY KEY ([Feed Code],[Analysis Code]))"
        NewBusiness.Execute(SQLStr)
    End Sub
    ''' <summary>
    ''' Rows are numbered by [Sequence] within each group; the extra indexes support lookups by
    ''' group and by feed.
    ''' </summary>
    Public Sub Create_FeedBudgets()
        Dim SQLStr As String

        SQLStr = "CREATE TABLE [Feed Budgets] ([Group Code] TEXT (6)"
        SQLStr = SQLStr & ",[Sequence] INTEGER, [Feed Code] TEXT (6)"
        SQLStr = SQLStr & ",[Actual Quantity] SINGLE, [Budget Quantity] SINGLE"
        SQLStr = SQLStr & ",[Price] SINGLE"
        SQLStr = SQLStr & ",CONSTRAINT [Main Index] PRIMARY KEY ([Group Code],[Sequence]))"
        NewBusiness.Execute(SQLStr)

        SQLStr = "CREATE INDEX [Group Index] On [Feed Budgets] ([Group Code])"
        NewBusiness.Execute(SQLStr)
        SQLStr = "CREATE INDEX [Feed Index] On [Feed Budgets] ([Feed Code])"
        NewBusiness.Execute(SQLStr)
    End Sub
    ''' <summary>
    ''' Creates the single-row [Feed Parameters] table and seeds every total and cost with 0.
    ''' </summary>
    Public Sub Create_FeedParameters()
        Dim SQLStr As String

        SQLStr = "CREATE TABLE [Feed Parameters] ([Milk Price] SINGLE, [Total Milk] SINGLE"
        SQLStr = SQLStr & ",[Total Concs] SINGLE, [Cost of Concs] SINGLE, [Total Other Concs] SINGLE"
        SQLStr = SQLStr & ",[Cost of Other Concs] SINGLE, [Total Other Feeds] SINGLE, [Cost of Other Feeds] SINGLE)"
        NewBusiness.Execute(SQLStr)

        SQLStr = "INSERT INTO [Feed Parameters] ([Milk Price],[Total Milk],[Total Concs],[Cost of Concs]"
        SQLStr = SQLStr & ",[Total Other Concs],[Cost of Other Concs],[Total Other Feeds],[Cost of Other Feeds])"
        SQLStr = SQLStr & " VALUES (0,0,0,0,0,0,0,0)"
        NewBusiness.Execute(SQLStr)
    End Sub
    ''' <summary>
    ''' Keyed on [Code], with a description and an omit flag.
    ''' </summary>
    Public Sub Create_FeedPlan()
        Dim SQLStr As String

        SQLStr = "CREATE TABLE [Feed Plan] ([Code] TEXT (6)"
        SQLStr = SQLStr & ",[Desc] TEXT (20), [Omit from Occurrences] INTEGER"
        SQLStr = SQLStr & ",CONSTRAINT [Main Index] PRIMARY KEY ([Code]))"
        NewBusiness.Execute(SQLStr)
    End Sub
    ''' <summary>
    ''' Lines are numbered by [Sequence] within each plan code, with indexes by plan and by feed.
    ''' </summary>
    Public Sub Create_FeedPlanDetails()
        Dim SQLStr As String

        SQLStr = "CREATE TABLE [Feed Plan Details] ([Plan Code] TEXT (6)"
        SQLStr = SQLStr & ",[Sequence] INTEGER, [Feed Code] TEXT (6)"
        SQLStr = SQLStr & ",[Cows] SINGLE, [Calfs] SINGLE"
        SQLStr = SQLStr & ",[Bulls] SINGLE, [Comment] TEXT (30)"
        SQLStr = SQLStr & ",CONSTRAINT [Main Index] PRIMARY KEY ([Plan Code],[Sequence]))"
        NewBusiness.Execute(SQLStr)

        SQLStr = "CREATE INDEX [Plan Index] On [Feed Plan Details] ([Plan Code])"
        NewBusiness.Execute(SQLStr)
        SQLStr = "CREATE INDEX [Feed Index] On [Feed Plan Details] ([Feed Code])"
        NewBusiness.Execute(SQLStr)
    End Sub
    ''' <summary>
    ''' The three-column key lets a group take several plans from the same start date, but not the
    ''' same plan twice on that date.
    ''' </summary>
    Public Sub Create_FeedPlanGroups()
        Dim SQLStr As String

        SQLStr = "CREATE TABLE [Feed Plan Groups] ([Group Code] TEXT (6)"
        SQLStr = SQLStr & ",[Start Date] DATETIME, [Plan Code] TEXT (6)"
        SQLStr = SQLStr & ",[End Date] DATETIME, [Comment] TEXT (30)"
        SQLStr = SQLStr & ",CONSTRAINT [Main Index] PRIMARY KEY ([Group Code],[Start Date],[Plan Code]))"
        NewBusiness.Execute(SQLStr)

        SQLStr = "CREATE INDEX [Group Index] On [Feed Plan Groups] ([Group Code])"
        NewBusiness.Execute(SQLStr)
        SQLStr = "CREATE INDEX [Plan Index] On [Feed Plan Groups] ([Plan Code])"
        NewBusiness.Execute(SQLStr)
    End Sub
    ''' <summary>
    ''' The key allows only one price per feed per date.
    ''' </summary>
    Public Sub Create_FeedPrices()
        Dim SQLStr As String

        SQLStr = "CREATE TABLE [Feed Prices] ([Feed Code] TEXT (6)"
        SQLStr = SQLStr & ",[Date] DATETIME, [Price] SINGLE"
        SQLStr = SQLStr & ",CONSTRAINT [Main Index] PRIMARY KEY ([Feed Code],[Date]))"
        NewBusiness.Execute(SQLStr)
    End Sub
    ''' <summary>
    ''' Keyed on [Code]; the feed type and analysis type are single-character fields.
    ''' </summary>
    Public Sub Create_Feeds()
        Dim SQLStr As String

        SQLStr = "CREATE TABLE [Feeds] ([Code] TEXT (6)"
        SQLStr = SQLStr & ",[Desc] TEXT (20), [Feed Type] TEXT (1)"
        SQLStr = SQLStr & ",[Analysis Type] TEXT (1), [Price] SINGLE"
        SQLStr = SQLStr & ",[Omit from Occurrences] INTEGER"
        SQLStr = SQLStr & ",CONSTRAINT [Main Index] PRIMARY KEY ([Code]))"
        NewBusiness.Execute(SQLStr)
    End Sub
    ''' <summary>
    ''' Keyed on date plus group, giving one statistics row per group per day.
    ''' </summary>
    Public Sub Create_FeedStatistics()
        Dim SQLStr As String

        SQLStr = "CREATE TABLE [Feed Statistics] ([Date] DATETIME"
        SQLStr = SQLStr & ",[Group Code] TEXT (6), [Total Cows] INTEGER"
        SQLStr = SQLStr & ",[Total Milk] SINGLE, [Total Concs] SINGLE"
        SQLStr = SQLStr & ",[Cost of Concs] SINGLE, [Total Other Feeds] SINGLE"
        SQLStr = SQLStr & ",[Cost of Other Feeds] SINGLE, [Milk Value] SINGLE"
        SQLStr = SQLStr & ",CONSTRAINT [Main Index] PRIMARY KEY ([Date],[Group Code]))"
        NewBusiness.Execute(SQLStr)

        SQLStr = "CREATE INDEX [Group Index] On [Feed Statistics] ([Group Code])"
        NewBusiness.Execute(SQLStr)
    End Sub
    ''' <summary>
    ''' Keyed on [Feed Code], giving one usage row per feed.
    ''' </summary>
    Public Sub Create_FeedUsage()
        Dim SQLStr As String

        SQLStr = "CREATE TABLE [Feed Usage] ([Feed Code] TEXT (6)"
        SQLStr = SQLStr & ",[Actual Quantity] SINGLE, [Budget Quantity] SINGLE"
        SQLStr = SQLStr & ",[Price] SINGLE, [Value] SINGLE"
        SQLStr = SQLStr & ",CONSTRAINT [Main Index] PRIMARY KEY ([Feed Code]))"
        NewBusiness.Execute(SQLStr)
    End Sub
    ''' <summary>
    ''' Creates a single flat row layout with 84 integer slots, [Value 1] to [Value 84].
    ''' </summary>
    Public Sub Create_FertilityStatistics()
        Dim SQLStr As String, I As Short

        SQLStr = "CREATE TABLE [Fertility Statistics] ("
        For I = 1 To 84
            SQLStr = SQLStr & "[Value" & Str(I) & "] INTEGER,"
        Next
        ' Each loop pass leaves a trailing comma, so the [Dummy] column is what closes the column
        ' list validly.
        SQLStr = SQLStr & "[Dummy] TEXT (1))"
        NewBusiness.Execute(SQLStr)
    End Sub
    ''' <summary>
    ''' Creates twelve monthly figures, [Month 1] to [Month 12], followed by [Dummy] to absorb the
    ''' trailing comma, and seeds one row.
    ''' </summary>
    Public Sub Create_ForageParameters()
        Dim SQLStr As String, I As Short

        SQLStr = "CREATE TABLE [Forage Parameters] ("
        For I = 1 To 12
            SQLStr = SQLStr & "[Month" & Str(I) & "] SINGLE,"
        Next
        SQLStr = SQLStr & "[Dummy] TEXT (1))"
        NewBusiness.Execute(SQLStr)

        SQLStr = "INSERT INTO [Forage Parameters] ("
        For I = 1 To 12
            SQLStr = SQLStr & "[Month" & Str(I) & "],"
        Next
        SQLStr = SQLStr & "[Dummy]) VALUES ("
        ' The VALUES list mirrors the column list: twelve zeros, each followed by its comma, then
        ' a single space for [Dummy].
        For I = 1 To 12
            SQLStr = SQLStr & "0,"
        Next
        SQLStr = SQLStr & "'" & Space(1) & "')"
        NewBusiness.Execute(SQLStr)
    End Sub
    ''' <summary>
    ''' Same columns, key and indexes as [Movements], kept in a separate table.
    ''' </summary>
    Public Sub Create_Groups()
        Dim SQLStr As String

        SQLStr = "CREATE TABLE [Groups] ([Animal Number] LONG"
        SQLStr = SQLStr & ",[Date] DATETIME, [Sequence] INTEGER"
        SQLStr = SQLStr & ",[Moved From] TEXT (6), [Moved To] TEXT (6)"
        SQLStr = SQLStr & ",[Haulier] TEXT (6), [Vehicle Number] TEXT (15)"
        SQLStr = SQLStr & ",[Registered] INTEGER, [Comment] TEXT (30)"
        SQLStr = SQLStr & ",CONSTRAINT [Main Index] PRIMARY KEY ([Animal Number],[Date],[Sequence]))"
        NewBusiness.Execute(SQLStr)

        SQLStr = "CREATE INDEX [Animal Index] ON [Groups] ([Animal Number])"
        NewBusiness.Execute(SQLStr)
        SQLStr = "CREATE INDEX [From Index] ON [Groups] ([Moved From])"
        NewBusiness.Execute(SQLStr)
        SQLStr = "CREATE INDEX [To Index] ON [Groups] ([Moved To])"
        NewBusiness.Execute(SQLStr)
    End Sub
    ''' <summary>
    ''' Keyed on date plus group code, with separate non-unique indexes on each of the two.
    ''' </summary>
    Public Sub Create_GroupStatistics()
        Dim SQLStr As String

        SQLStr = "CREATE TABLE [Group Statistics] ([Date] DATETIME"
        SQLStr = SQLStr & ",[Group Code] TEXT (6), [Total Milk] SINGLE"
        SQLStr = SQLStr & ",[Total Cows] INTEGER, [Total Concs] SINGLE"
        SQLStr = SQLStr & ",CONSTRAINT [Main Index] PRIMARY KEY ([Date],[Group Code]))"
        NewBusiness.Execute(SQLStr)

        SQLStr = "CREATE INDEX [Date Index] ON [Group Statistics] ([Date])"
        NewBusiness.Execute(SQLStr)
        SQLStr = "CREATE INDEX [Group Index] ON [Group Statistics] ([Group Code])"
        NewBusiness.Execute(SQLStr)
    End Sub
    Public Sub Create_Headings()
        Dim I As Short, SQLStr As String

        SQLStr = "CREATE TABLE [Headings] ("
        For I = 1 To 5
            SQLStr = SQLStr & "[Heading" & Str(I) & "] TEXT (64),"
        Next
        SQLStr = SQLStr & "[Copyright] TEXT (64))"
        NewBusiness.Execute(SQLStr)

        SQLStr = "INSERT INTO [Headings] ("
        For I = 1 To 5
            SQLStr = SQLStr & "[Heading" & Str(I) & "],"
        Next
        SQLStr = SQLStr & "[Copyright]) VALUES ("
        For I = 1 To 5
            SQLStr = SQLStr & "'" & Space(64) & "',"
        Next
        SQLStr = SQLStr & "'" & Replace(LSet(COPYRIGHT, 64), "'", "''") & "')"
        NewBusiness.Execute(SQLStr)
    End Sub
    ''' <summary>
    ''' Keyed on animal, date and sequence, with indexes by animal, health code and drug code.
    ''' </summary>
    Public Sub Create_Health()
        Dim SQLStr As String

        SQLStr = "CREATE TABLE [Health] ([Animal Number] LONG"
        SQLStr = SQLStr & ",[Date] DATETIME, [Sequence] INTEGER"
        SQLStr = SQLStr & ",[Health Code] TEXT (6), [Drug Code] TEXT (6)"
        SQLStr = SQLStr & ",[Quantity] SINGLE, [Duration] INTEGER"
        SQLStr = SQLStr & ",[Total Quantity] SINGLE, [Cost] SINGLE"
        SQLStr = SQLStr & ",[Batch ID] INTEGER, [Batch Number] TEXT (20)"
        SQLStr = SQLStr & ",[Expiry] DATETIME, [Beef Withdrawal] INTEGER"
        SQLStr = SQLStr & ",[Milk Withdrawal] INTEGER, [Person] TEXT (10)"
        SQLStr = SQLStr & ",[Comment] TEXT (30)"
        SQLStr = SQLStr & ",CONSTRAINT [Main Index] PRIMARY KEY ([Animal Number],[Date],[Sequence]))"
        NewBusiness.Execute(SQLStr)

        SQLStr = "CREATE INDEX [Animal Index] ON [Health] ([Animal Number])"
        NewBusiness.Execute(SQLStr)
        SQLStr = "CREATE INDEX [Health Index] ON [Health] ([Health Code])"
        NewBusiness.Execute(SQLStr)
        SQLStr = "CREATE INDEX [Drug Index] ON [Health] ([Drug Code])"
        NewBusiness.Execute(SQLStr)
    End Sub
    ''' <summary>
    ''' Keyed on [Code], with a start and end date, an occurrence count and per-animal-kind flags.
    ''' </summary>
    Public Sub Create_HealthPlan()
        Dim SQLStr As String

        SQLStr = "CREATE TABLE [Health Plan] ([Code] TEXT (6)"
        SQLStr = SQLStr & ",[Desc] TEXT (20), [Occurrence] INTEGER"
        SQLStr = SQLStr & ",[Cows] INTEGER, [Calfs] INTEGER, [Bulls] INTEGER"
        SQLStr = SQLStr & ",[Start Date] DATETIME, [End Date] DATETIME"
        SQLStr = SQLStr & ",[Omit from Occurrences] INTEGER"
        SQLStr = SQLStr & ",CONSTRAINT [Main Index] PRIMARY KEY ([Code]))"
        NewBusiness.Execute(SQLStr)
    End Sub
    ''' <summary>
    ''' Detail lines are numbered by [Sequence] within each plan code, with indexes by plan, health
    ''' code and drug code.
    ''' </summary>
    Public Sub Create_HealthPlanDetails()
        Dim SQLStr As String

        SQLStr = "CREATE TABLE [Health Plan Details] ([Plan Code] TEXT (6)"
        SQLStr = SQLStr & ",[Sequence] INTEGER, [Health Code] TEXT (6)"
        SQLStr = SQLStr & ",[Drug Code] TEXT (6), [Quantity] SINGLE"
        SQLStr = SQLStr & ",[Administered] INTEGER, [Cost] SINGLE"
        SQLStr = SQLStr & ",[Batch ID] INTEGER, [Batch Number] TEXT (20)"
        SQLStr = SQLStr & ",[Expiry] DATETIME, [Beef Withdrawal] INTEGER"
        SQLStr = SQLStr & ",[Milk Withdrawal] INTEGER, [Person] TEXT (10)"
        SQLStr = SQLStr & ",[Comment] TEXT (30)"
        SQLStr = SQLStr & ",CONSTRAINT [Main Index] PRIMARY KEY ([Plan Code],[Sequence]))"
        NewBusiness.Execute(SQLStr)

        SQLStr = "CREATE INDEX [Plan Index] ON [Health Plan Details] ([Plan Code])"
        NewBusiness.Execute(SQLStr)
        SQLStr = "CREATE INDEX [Health Index] ON [Health Plan Details] ([Health Code])"
        NewBusiness.Execute(SQLStr)
        SQLStr = "CREATE INDEX [Drug Index] ON [Health Plan Details] ([Drug Code])"
        NewBusiness.Execute(SQLStr)
    End Sub
    ''' <summary>
    ''' [Date] alone is the key, so there is one analysis row per date.
    ''' </summary>
    Public Sub Create_HerdMilkAnalysis()
        Dim SQLStr As String

        SQLStr = "CREATE TABLE [Herd Milk Analysis] ([Date] DATETIME"
        SQLStr = SQLStr & ",[Butterfat] SINGLE, [Protein] SINGLE"
        SQLStr = SQLStr & ",[Lactose] SINGLE, [Cell Count] SINGLE"
        SQLStr = SQLStr & ",[Bacterial Count] SINGLE"
        SQLStr = SQLStr & ",CONSTRAINT [Main Index] PRIMARY KEY ([Date]))"
        NewBusiness.Execute(SQLStr)
    End Sub
    ''' <summary>
    ''' Creates the single-row [IACS Parameters] table and seeds it with fixed defaults. The VALUES
    ''' list is positional, so its eleven numbers map to the columns in the order of the INSERT
    ''' list.
    ''' </summary>
    Public Sub Create_IACSParameters()
        Dim SQLStr As String

        SQLStr = "CREATE TABLE [IACS Parameters] ([Density Limit] SINGLE"
        SQLStr = SQLStr & ",[LUs for Cows] SINGLE, [LUs for Males under 2] SINGLE"
        SQLStr = SQLStr & ",[LUs for Males over 2] SINGLE, [LUs for Heifers under 2] SINGLE"
        SQLStr = SQLStr & ",[LUs for Heifers over 2] SINGLE, [LUs for Sheep] SINGLE"
        SQLStr = SQLStr & ",[Sheep Claimed] INTEGER, [LUs for Dairy Cows] SINGLE"
        SQLStr = SQLStr & ",[Dairy Cows Claimed] INTEGER, [Forage Area] SINGLE)"
        NewBusiness.Execute(SQLStr)

        SQLStr = "INSERT INTO [IACS Parameters] ([Density Limit],[LUs for Cows],[LUs for Males under 2]"
        SQLStr = SQLStr & ",[LUs for Males over 2],[LUs for Heifers under 2],[LUs for Heifers over 2]"
        SQLStr = SQLStr & ",[LUs for Sheep],[Sheep Claimed],[LUs for Dairy Cows],[Dairy Cows Claimed],[Forage Area])"
        SQLStr = SQLStr & " VALUES (2,1,0.6,1,0.6,1,0.15,0,1,0,0)"
        NewBusiness.Execute(SQLStr)
    End Sub
    ''' <summary>
    ''' One row per animal, with three recording slots, [Recording 1] to [Recording 3].
    ''' </summary>
    Public Sub Create_MilkRecordings()
        Dim SQLStr As String, Recording As Short

        SQLStr = "CREATE TABLE [Milk Recordings] ([Ear Number] TEXT (10)"
        SQLStr = SQLStr & ",[Official Tag] TEXT (20), [Animal Number] LONG"
        SQLStr = SQLStr & ",[Group Code] TEXT (6)"
        For Recording = 1 To 3
            SQLStr = SQLStr & ",[Recording" & Str(Recording) & "] SINGLE"
        Next
        SQLStr = SQLStr & ",CONSTRAINT [Main Index] PRIMARY KEY ([Animal Number]))"
        NewBusiness.Execute(SQLStr)
    End Sub
    ''' <summary>
    ''' Creates the single-row [Misc Values] settings table and seeds it. The table has four columns
    ''' for each of three animal kinds, followed by general values and flags.
    ''' </summary>
    Public Sub Create_MiscValues()
        Dim SQLStr As String, I As Short, Sex(2) As String

        Sex(0) = "Male" : Sex(1) = "Female" : Sex(2) = "Bull"

        SQLStr = "CREATE TABLE [Misc Values] ("
        For I = 0 To 2
            ' A comma is added only before the second and third groups, because the first column
            ' must follow the opening parenthesis directly.
            If I > 0 Then SQLStr = SQLStr & ","
            SQLStr = SQLStr & "[" & Sex(I) & " Calf Weight] SINGLE"
            SQLStr = SQLStr & ",[" & Sex(I) & " Calf Value] SINGLE"
            SQLStr = SQLStr & ",[" & Sex(I) & " DLWG] SINGLE"
            SQLStr = SQLStr & ",[" & Sex(I) & " Kill Out] SINGLE"
        Next
        SQLStr = SQLStr & ",[Pence Kg LWG] SINGLE, [Cow Value] SINGLE"
        SQLStr = SQLStr & ",[Bull Value] SINGLE, [Verify Official Tags] INTEGER"
        SQLStr = SQLStr & ",[Show Official Tags on Reports] INTEGER, [Sort Animals By Official Tag] INTEGER"
        SQLStr = SQLStr & ",[Double Spaced SRP] INTEGER, [Stock Control in Pharmacy] INTEGER"
        SQLStr = SQLStr & ",[Go Direct to Animal Records] INTEGER, [Generate Official Tags in Calvings] INTEGER"
        SQLStr = SQLStr & ",[Enable Management Groups] INTEGER, [Produce Reports By Group] INTEGER"
        SQLStr = SQLStr & ",[Milk Flag] INTEGER)"
        NewBusiness.Execute(SQLStr)

        SQLStr = "INSERT INTO [Misc Values] ("
        For I = 0 To 2
            SQLStr = SQLStr & "[" & Sex(I) & " Calf Weight],[" & Sex(I) & " Calf Value]"
            ' In the INSERT list, each group ends with its own comma, which also separates the
            ' last group from [Pence Kg LWG].
            SQLStr = SQLStr & ",[" & Sex(I) & " DLWG],[" & Sex(I) & " Kill Out],"
        Next
        SQLStr = SQLStr & "[Pence Kg LWG],[Cow Value],[Bull Value],[Verify Official Tags]"
        SQLStr = SQLStr & ",[Show Official Tags on Reports],[Sort Animals By Official Tag]"
        SQLStr = SQLStr & ",[Double Spaced SRP],[Stock Control in Pharmacy],[Go Direct to Animal Records]"
        SQLStr = SQLStr & ",[Generate Official Tags in Calvings],[Produce Reports By Group]"
        SQLStr = SQLStr & ",[Enable Management Groups],[Milk Flag])"
        ' The values are positional. The first twelve are weight, value, DLWG and kill-out for
        ' Male, Female and Bull in turn, followed by pence per kg, cow value and bull value. Then
        ' come ten flags in the INSERT list's order: [Verify Official Tags] and [Stock Control in
        ' Pharmacy] are 1, and MilkFlag comes last.
        SQLStr = SQLStr & " VALUES (50,100,0.8,0,50,100,0.7,0,50,100,0.9,0,0.8,400,550,1"
        ' MilkFlag is concatenated as its number, so the default writes -1.
        SQLStr = SQLStr & ",0,0,0,1,0,0,0,0," & MilkFlag & ")"
        NewBusiness.Execute(SQLStr)
    End Sub
    ''' <summary>
    ''' Keyed on [Month], with six quantity and value pairs, [Quantity 1]/[Value 1] to [Quantity
    ''' 6]/[Value 6].
    ''' </summary>
    Public Sub Create_MonthlyAverages()
        Dim I As Short, SQLStr As String

        SQLStr = "CREATE TABLE [Monthly Averages] ([Month] INTEGER"
        For I = 1 To 6
            SQLStr = SQLStr & ",[Quantity" & Str(I) & "] INTEGER"
            SQLStr = SQLStr & ",[Value" & Str(I) & "] SINGLE"
        Next
        SQLStr = SQLStr & ",[Times Served] INTEGER, [Total Served] INTEGER"
        SQLStr = SQLStr & ",[FCI] SINGLE, [Total FCI] INTEGER"
        SQLStr = SQLStr & ",CONSTRAINT [Main Index] PRIMARY KEY ([Month]))"
        NewBusiness.Execute(SQLStr)
    End Sub
    ''' <summary>
    ''' Keyed on year, month and sequence, so a month can hold several numbered rows.
    ''' </summary>
    Public Sub Create_MonthlyFigures()
        Dim SQLStr As String

        SQLStr = "CREATE TABLE [Monthly Figures] ([Year] INTEGER"
        SQLStr = SQLStr & ",[Month] INTEGER, [Sequence] INTEGER"
        SQLStr = SQLStr & ",[Total Cows] INTEGER, [Total In Milk] INTEGER"
        SQLStr = SQLStr & ",[Total Culled] INTEGER, [Total Purchased] INTEGER"
        SQLStr = SQLStr & ",[Total Calvings] INTEGER, [Total Milk] SINGLE"
        SQLStr = SQLStr & ",[Total Other Milk] SINGLE, [Milk Quota] SINGLE"
        SQLStr = SQLStr & ",[Milk Price] SINGLE, [Butterfat] SINGLE"
        SQLStr = SQLStr & ",[Protein] SINGLE, [Lactose] SINGLE"
        SQLStr = SQLStr & ",[Cell Count] SINGLE, [Bacterial Count] SINGLE"
        SQLStr = SQLStr & ",[Total Concs] SINGLE, [Cost of Concs] SINGLE"
        SQLStr = SQLStr & ",[ME of Concs] SINGLE, [DM of Concs] SINGLE"
        SQLStr = SQLStr & ",[Total Other Concs] SINGLE, [Cost of Other Concs] SINGLE"
        SQLStr = SQLStr & ",[ME of Other Concs] SINGLE, [DM of Other Concs] SINGLE"
        SQLStr = SQLStr & ",[Total Other Feeds] SINGLE, [Cost of Other Feeds] SINGLE"
        SQLStr = SQLStr & ",[ME of Other Feeds] SINGLE, [DM of Other Feeds] SINGLE"
        SQLStr = SQLStr & ",CONSTRAINT [Main Index] PRIMARY KEY ([Year],[Month],[Sequence]))"
        NewBusiness.Execute(SQLStr)
    End Sub
    ''' <summary>
    ''' A flat layout of 160 single-precision slots, closed by [Dummy] because each pass leaves a
    ''' trailing comma.
    ''' </summary>
    Public Sub Create_MonthlyPerformance()
        Dim SQLStr As String, I As Short

        SQLStr = "CREATE TABLE [Monthly Performance] ("
        For I = 1 To 160
            SQLStr = SQLStr & "[Value" & Str(I) & "] SINGLE,"
        Next
        SQLStr = SQLStr & "[Dummy] TEXT (1))"
        NewBusiness.Execute(SQLStr)
    End Sub
    ''' <summary>
    ''' Keyed on year, month and sequence, with 24 quantity and value pairs plus four totals.
    ''' </summary>
    Public Sub Create_MonthlyYields()
        Dim I As Short, SQLStr As String

        SQLStr = "CREATE TABLE [Monthly Yields] ([Year] INTEGER"
        SQLStr = SQLStr & ",[Month] INTEGER, [Sequence] INTEGER"
        For I = 1 To 24
            SQLStr = SQLStr & ",[Quantity" & Str(I) & "] INTEGER"
            SQLStr = SQLStr & ",[Value" & Str(I) & "] SINGLE"
        Next
        SQLStr = SQLStr & ",[Total Dry] INTEGER, [Total Culled] INTEGER"
        SQLStr = SQLStr & ",[Total Purchased] INTEGER, [Total Entries] INTEGER"
        SQLStr = SQLStr & ",CONSTRAINT [Main Index] PRIMARY KEY ([Year],[Month],[Sequence]))"
        NewBusiness.Execute(SQLStr)
    End Sub
    ''' <summary>
    ''' Creates [Months] keyed 1 to 12 and fills one row per month.
    ''' </summary>
    Public Sub Create_Months()
        Dim I As Short, SQLStr As String

        SQLStr = "CREATE TABLE [Months] ([Code] INTEGER, [Desc] TEXT (20)"
        SQLStr = SQLStr & ",CONSTRAINT [Main Index] PRIMARY KEY ([Code]))"
        NewBusiness.Execute(SQLStr)

        For I = 1 To 12
            SQLStr = "INSERT INTO [Months] ([Code],[Desc])"
            ' MonthName follows the current culture, so the first three letters stored depend on
            ' the machine's language. Each abbreviation is padded to 20 characters.
            SQLStr = SQLStr & " VALUES (" & I & ",'" & LSet(Microsoft.VisualBasic.Left(MonthName(I, False), 3), 20) & "')"
            NewBusiness.Execute(SQLStr)
        Next
    End Sub
    ''' <summary>
    ''' Keyed on animal, date and sequence, with indexes by animal, source and destination.
    ''' </summary>
    Public Sub Create_Movements()
        Dim SQLStr As String

        SQLStr = "CREATE TABLE [Movements] ([Animal Number] LONG"
        SQLStr = SQLStr & ",[Date] DATETIME, [Sequence] INTEGER"
        SQLStr = SQLStr & ",[Moved From] TEXT (6), [Moved To] TEXT (6)"
        SQLStr = SQLStr & ",[Haulier] TEXT (6), [Vehicle Number] TEXT (15)"
        SQLStr = SQLStr & ",[Registered] INTEGER, [Comment] TEXT (30)"
        SQLStr = SQLStr & ",CONSTRAINT [Main Index] PRIMARY KEY ([Animal Number],[Date],[Sequence]))"
        NewBusiness.Execute(SQLStr)

        SQLStr = "CREATE INDEX [Animal Index] ON [Movements] ([Animal Number])"
        NewBusiness.Execute(SQLStr)
        SQLStr = "CREATE INDEX [From Index] ON [Movements] ([Moved From])"
        NewBusiness.Execute(SQLStr)
        SQLStr = "CREATE INDEX [To Index] ON [Movements] ([Moved To])"
        NewBusiness.Execute(SQLStr)
    End Sub
    ''' <summary>
    ''' Keyed on animal, notification type and sequence, with a separate index by animal.
    ''' </summary>
    Public Sub Create_Notifications()
        Dim SQLStr As String

        SQLStr = "CREATE TABLE [Notifications] ([Animal Number] LONG"
        SQLStr = SQLStr & ",[Type] INTEGER, [Sequence] INTEGER"
        SQLStr = SQLStr & ",[Status] INTEGER, [Date Submitted] DATETIME"
        SQLStr = SQLStr & ",[Ref No] INTEGER, [Comment] TEXT (30)"
        SQLStr = SQLStr & ",CONSTRAINT [Main Index] PRIMARY KEY ([Animal Number],[Type],[Sequence]))"
        NewBusiness.Execute(SQLStr)

        SQLStr = "CREATE INDEX [Animal Index] ON [Notifications] ([Animal Number])"
        NewBusiness.Execute(SQLStr)
    End Sub
    ''' <summary>
    ''' Keyed on [Group Code], giving one row per group with 30 values and a [Dummy] column.
    ''' </summary>
    Public Sub Create_OtherStatistics()
        Dim I As Short, SQLStr As String

        SQLStr = "CREATE TABLE [Other Statistics] ([Group Code] TEXT (6)"
        For I = 1 To 30
            SQLStr = SQLStr & ",[Value" & Str(I) & "] SINGLE"
        Next
        SQLStr = SQLStr & ",[Dummy] TEXT (1)"
        SQLStr = SQLStr & ",CONSTRAINT [Main Index] PRIMARY KEY ([Group Code]))"
        NewBusiness.Execute(SQLStr)
    End Sub
    ''' <summary>
    ''' Creates the single-row [Business Parameters] table and inserts blank text, today for both
    ''' last-submission dates, and numeric defaults.
    ''' </summary>
    Public Sub Create_Parameters()
        Dim I As Short, SQLStr As String

        SQLStr = "CREATE TABLE [Business Parameters] ([Business Name] TEXT (32)"
        For I = 1 To 4
            SQLStr = SQLStr & ",[Address" & Str(I) & "] TEXT (32)"
        Next
        SQLStr = SQLStr & ",[Post Code] TEXT (20), [Tel Number] TEXT (20)"
        SQLStr = SQLStr & ",[Fax Number] TEXT (20), [Email Address] TEXT (50)"
        SQLStr = SQLStr & ",[Holding Number] TEXT (15), [CTSSIS Number] TEXT (15)"
        SQLStr = SQLStr & ",[Last CTSSIS Date] DATETIME, [IPASIS Number] TEXT (10)"
        SQLStr = SQLStr & ",[Last IPASIS Date] DATETIME, [Password] TEXT (10)"
        SQLStr = SQLStr & ",[Anilog Version] INTEGER, [Com Port] INTEGER"
        SQLStr = SQLStr & ",[Version Number] INTEGER, [Last Animal Number] LONG"
        SQLStr = SQLStr & ",[Last Pharmacy Number] INTEGER, [Last Temporary Number] LONG)"
        NewBusiness.Execute(SQLStr)

        SQLStr = "INSERT INTO [Business Parameters] ([Business Name]"
        For I = 1 To 4
            SQLStr = SQLStr & ",[Address" & Str(I) & "]"
        Next
        SQLStr = SQLStr & ",[Post Code],[Tel Number],[Fax Number],[Email Address],[Holding Number]"
        SQLStr = SQLStr & ",[CTSSIS Number],[Last CTSSIS Date],[IPASIS Number],[Last IPASIS Date]"
        SQLStr = SQLStr & ",[Password],[Anilog Version],[Com Port],[Version Number],[Last Animal Number]"
        SQLStr = SQLStr & ",[Last Pharmacy Number],[Last Temporary Number])"
        ' Each text value is a run of spaces matching its column width, so fields start blank but
        ' full width.
        SQLStr = SQLStr & " VALUES ('" & Space(32) & "'"
        For I = 1 To 4
            SQLStr = SQLStr & ",'" & Space(32) & "'"
        Next
        SQLStr = SQLStr & ",'" & Space(20) & "','" & Space(20) & "','" & Space(20) & "','" & Space(50) & "'"
        SQLStr = SQLStr & ",'" & Space(15) & "','" & Space(10) & "',#" & Format_Date(Today) & "#"
        SQLStr = SQLStr & ",'" & Space(10) & "',#" & Format_Date(Today) & "#,'" & Space(10) & "'"
        ' The six numbers fill, in order, [Anilog Version], [Com Port], [Version Number], [Last
        ' Animal Number], [Last Pharmacy Number] and [Last Temporary Number]. All three counters
        ' start at 0.
        SQLStr = SQLStr & ",0,0,13,0,0,0)"
        NewBusiness.Execute(SQLStr)
    End Sub
    ''' <summary>
    ''' Keyed on animal, date and sequence, with no secondary index.
    ''' </summary>
    Public Sub Create_PDs()
        Dim SQLStr As String

        SQLStr = "CREATE TABLE [PDs] ([Animal Number] LONG"
        SQLStr = SQLStr & ",[Date] DATETIME, [Sequence] INTEGER"
        SQLStr = SQLStr & ",[PD Result] INTEGER, [Foetal Count] INTEGER"
        SQLStr = SQLStr & ",[Age of Foetus] INTEGER, [Gestation] INTEGER"
        SQLStr = SQLStr & ",[Calving Due] DATETIME, [Comment] TEXT (30)"
        SQLStr = SQLStr & ",CONSTRAINT [Main Index] PRIMARY KEY ([Animal Number],[Date],[Sequence]))"
        NewBusiness.Execute(SQLStr)
    End Sub
    ''' <summary>
    ''' Twelve heifer and cow pairs, [Heifers 1]/[Cows 1] onward, closed by [Dummy] because each
    ''' pass ends with a comma.
    ''' </summary>
    Public Sub Create_Peaks()
        Dim I As Short, SQLStr As String

        SQLStr = "CREATE TABLE [Peaks] ("
        For I = 1 To 12
            SQLStr = SQLStr & "[Heifers" & Str(I) & "] SINGLE, [Cows" & Str(I) & "] SINGLE,"
        Next
        SQLStr = SQLStr & "[Dummy] TEXT (1))"
        NewBusiness.Execute(SQLStr)
    End Sub
    ''' <summary>
    ''' Keyed on drug, date and sequence. The batch index pairs drug code with batch number for
    ''' batch lookups within one drug.
    ''' </summary>
    Public Sub Create_Pharmacy()
        Dim SQLStr As String

        SQLStr = "CREATE TABLE [Pharmacy] ([Drug Code] TEXT (6)"
        SQLStr = SQLStr & ",[Date] DATETIME, [Sequence] INTEGER"
        SQLStr = SQLStr & ",[Quantity Purchased] SINGLE, [Current Stock] SINGLE"
        SQLStr = SQLStr & ",[Cost] SINGLE, [Batch Number] TEXT (20)"
        SQLStr = SQLStr & ",[Expiry] DATETIME, [Beef Withdrawal] INTEGER"
        SQLStr = SQLStr & ",[Milk Withdrawal] INTEGER, [Expired] INTEGER"
        SQLStr = SQLStr & ",[Supplier] TEXT (30), [Comment] TEXT (30)"
        SQLStr = SQLStr & ",CONSTRAINT [Main Index] PRIMARY KEY ([Drug Code],[Date],[Sequence]))"
        NewBusiness.Execute(SQLStr)

        SQLStr = "CREATE INDEX [Batch Index] ON [Pharmacy] ([Drug Code],[Batch Number])"
        NewBusiness.Execute(SQLStr)
        SQLStr = "CREATE INDEX [Drug Index] ON [Pharmacy] ([Drug Code])"
        NewBusiness.Execute(SQLStr)
    End Sub
    ''' <summary>
    ''' Creates the single-row [Premium Parameters] table, with every setting seeded as 0.
    ''' </summary>
    Public Sub Create_PremiumParameters()
        Dim SQLStr As String

        SQLStr = "CREATE TABLE [Premium Parameters] ([Region] INTEGER"
        SQLStr = SQLStr & ",[Check for Claims on Startup] INTEGER, [Enable Beef Calf Premium] INTEGER"
        SQLStr = SQLStr & ",[Beef Calf Limit] INTEGER, [Beef Calf Claimed] INTEGER"
        SQLStr = SQLStr & ",[Beef Calf Value] SINGLE, [Print Bar Codes on Claim Forms] INTEGER"
        SQLStr = SQLStr & ",[Convert Males to Bulls] INTEGER)"
        NewBusiness.Execute(SQLStr)

        SQLStr = "INSERT INTO [Premium Parameters] ([Region],[Check for Claims on Startup],[Enable Beef Calf Premium]"
        SQLStr = SQLStr & ",[Beef Calf Limit],[Beef Calf Claimed],[Beef Calf Value],[Print Bar Codes on Claim Forms]"
        SQLStr = SQLStr & ",[Convert Males to Bulls])"
        SQLStr = SQLStr & " VALUES (0,0,0,0,0,0,0,0)"
        NewBusiness.Execute(SQLStr)
    End Sub
    ''' <summary>
    ''' Keyed on animal, date and sequence, with an index by animal.
    ''' </summary>
    Public Sub Create_Premiums()
        Dim SQLStr As String

        SQLStr = "CREATE TABLE [Premiums] ([Animal Number] LONG"
        SQLStr = SQLStr & ",[Date] DATETIME, [Sequence] INTEGER"
        SQLStr = SQLStr & ",[Year] INTEGER, [Claimed] INTEGER"
        SQLStr = SQLStr & ",[Comment] TEXT (30)"
        SQLStr = SQLStr & ",CONSTRAINT [Main Index] PRIMARY KEY ([Animal Number],[Date],[Sequence]))"
        NewBusiness.Execute(SQLStr)

        SQLStr = "CREATE INDEX [Animal Index] ON [Premiums] ([Animal Number])"
        NewBusiness.Execute(SQLStr)
    End Sub
    ''' <summary>
    ''' Keyed on year and month, so one quota and price per month.
    ''' </summary>
    Public Sub Create_Quota()
        Dim SQLStr As String

        SQLStr = "CREATE TABLE [Quota] ([Year] INTEGER"
        SQLStr = SQLStr & ",[Month] INTEGER, [Quota] SINGLE"
        SQLStr = SQLStr & ",[Price] SINGLE"
        SQLStr = SQLStr & ",CONSTRAINT [Main Index] PRIMARY KEY ([Year],[Month]))"
        NewBusiness.Execute(SQLStr)
    End Sub
    ''' <summary>
    ''' Creates the single-row [Recording Parameters] table and inserts its defaults; all seven date
    ''' columns start at today.
    ''' </summary>
    Public Sub Create_RecordingParameters()
        Dim SQLStr As String

        SQLStr = "CREATE TABLE [Recording Parameters] ([Milk Region] INTEGER"
        SQLStr = SQLStr & ",[Milk Recording Method] INTEGER, [Current Recording Date] DATETIME"
        SQLStr = SQLStr & ",[Last Recording Date] DATETIME, [Previous Recording Date] DATETIME"
        SQLStr = SQLStr & ",[Inter Recording Change Trigger] SINGLE, [Drop in Yield Trigger] SINGLE"
        SQLStr = SQLStr & ",[Total Milk] SINGLE, [Current Action List Date] DATETIME"
        SQLStr = SQLStr & ",[Last Action List Date] DATETIME, [Period Covered by Action List] INTEGER"
        SQLStr = SQLStr & ",[Service Year Start Date] DATETIME, [Target days for 1st Service] INTEGER"
        SQLStr = SQLStr & ",[Financial Year Start Date] DATETIME, [PD Period] INTEGER"
        SQLStr = SQLStr & ",[Dry Period] INTEGER, [Minimum Concentrates for Cows] SINGLE"
        SQLStr = SQLStr & ",[Maximum Concentrates for Cows] SINGLE, [Minimum Concentrates for Heifers] SINGLE"
        SQLStr = SQLStr & ",[Maximum Concentrates for Heifers] SINGLE, [In Parlour Concentrates Value] SINGLE"
        SQLStr = SQLStr & ",[Parlour Feeder Graduation] SINGLE, [Lead Feed Method] INTEGER"
        SQLStr = SQLStr & ",[Lead Feed Period] INTEGER, [Feed Value for Cows] SINGLE"
        SQLStr = SQLStr & ",[Feed Value for Heifers] SINGLE, [Feed Budgeting Required] INTEGER"
        SQLStr = SQLStr & ",[Maintain Bull Records] INTEGER, [Maintain Inseminator Records] INTEGER"
        SQLStr = SQLStr & ",[Maintain Calf Records] INTEGER, [Calf Business Number] INTEGER"
        SQLStr = SQLStr & ",[Calf Location] TEXT (6), [Calf Sex] INTEGER"
        SQLStr = SQLStr & ",[Group for Calvings] TEXT (6))"
        NewBusiness.Execute(SQLStr)

        SQLStr = "INSERT INTO [Recording Parameters] ([Milk Region],[Milk Recording Method]"
        SQLStr = SQLStr & ",[Current Recording Date],[Last Recording Date],[Previous Recording Date]"
        SQLStr = SQLStr & ",[Inter Recording Change Trigger],[Drop in Yield Trigger]"
        SQLStr = SQLStr & ",[Total Milk],[Current Action List Date],[Last Action List Date]"
        SQLStr = SQLStr & ",[Period Covered by Action List],[Service Year Start Date]"
        SQLStr = SQLStr & ",[Target days for 1st Service],[Financial Year Start Date],[PD Period]"
        SQLStr = SQLStr & ",[Dry Period],[Minimum Concentrates for Cows],[Maximum Concentrates for Cows]"
        SQLStr = SQLStr & ",[Minimum Concentrates for Heifers],[Maximum Concentrates for Heifers]"
        SQLStr = SQLStr & ",[In Parlour Concentrates Value],[Parlour Feeder Graduation],[Lead Feed Method]"
        SQLStr = SQLStr & ",[Lead Feed Period],[Feed Value for Cows],[Feed Value for Heifers]"
        SQLStr = SQLStr & ",[Feed Budgeting Required],[Maintain Bull Records],[Maintain Inseminator Records]"
        SQLStr = SQLStr & ",[Maintain Calf Records],[Calf Business Number],[Calf Location],[Calf Sex]"
        SQLStr = SQLStr & ",[Group for Calvings])"
        ' VALUES is positional against the column list above, so adding or moving a column means
        ' editing both lists at the same spot. The two six-space strings fill [Calf Location] and
        ' [Group for Calvings].
        SQLStr = SQLStr & " VALUES (0,0,#" & Format_Date(Today) & "#,#" & Format_Date(Today) & "#"
        SQLStr = SQLStr & ",#" & Format_Date(Today) & "#,3,0.09,0,#" & Format_Date(Today) & "#"
        SQLStr = SQLStr & ",#" & Format_Date(Today) & "#,7,#" & Format_Date(Today) & "#,60"
        SQLStr = SQLStr & ",#" & Format_Date(Today) & "#,42,60,1,8,1,8,0.4,0.5,0,60,35,30"
        SQLStr = SQLStr & ",0,1,1,1,1,'" & Space(6) & "',1,'" & Space(6) & "')"
        NewBusiness.Execute(SQLStr)
    End Sub
    ''' <summary>
    ''' Builds one animal record table named TableX. Every type shares the identity, location,
    ''' purchase, premium and sale columns. AnimalType 0 adds lactation and milk columns, 1 adds sex
    ''' and castration date, and 2 adds bull type, stock, two sets of service-outcome counters and
    ''' an omit flag. Types 0 and 1 also get the service columns. The table is keyed on [Animal
    ''' Number] and gets the same seven indexes for every type.
    ''' </summary>
    Public Sub Create_Records(ByVal TableX As String, ByVal AnimalType As Short)
        Dim I As Short, SQLStr As String, ColPrefix As String

        SQLStr = "CREATE TABLE [" & TableX & "] ([Ear Number] TEXT (10)"
        SQLStr = SQLStr & ",[Live Flag] TEXT (1), [Date of Birth] DATETIME"
        SQLStr = SQLStr & ",[Genetic Sire] TEXT (10), [Genetic Sire Tag] TEXT (20)"
        SQLStr = SQLStr & ",[Genetic Dam] TEXT (10), [Genetic Dam Tag] TEXT (20)"
        SQLStr = SQLStr & ",[Surrogate Dam] TEXT (10), [Surrogate Dam Tag] TEXT (20)"
        SQLStr = SQLStr & ",[Breed] TEXT (6), [Colour] TEXT (6), [Animal Number] LONG"
        SQLStr = SQLStr & ",[Official Tag] TEXT (20), [Electronic Tag] TEXT (20)"
        SQLStr = SQLStr & ",[Name] TEXT (30), [Comment] TEXT (30)"
        SQLStr = SQLStr & ",[Current Location] TEXT (6), [Date Moved] DATETIME"
        SQLStr = SQLStr & ",[Current Group] TEXT (6), [Date Grouped] DATETIME"
        SQLStr = SQLStr & ",[Last Claimed] DATETIME, [Last Health] DATETIME"
        SQLStr = SQLStr & ",[Last PD] DATETIME, [Last ReTagged] DATETIME"
        SQLStr = SQLStr & ",[Last Weighed] DATETIME, [Date Bought] DATETIME"
        SQLStr = SQLStr & ",[Bought From] TEXT (6), [Purchase Price] SINGLE"
        SQLStr = SQLStr & ",[Purchase Invoice Number] TEXT (10)"
        SQLStr = SQLStr & ",[Passport Type] INTEGER, [Method Used] INTEGER"
        SQLStr = SQLStr & ",[Premium Status] INTEGER, [CCD Number] TEXT (25)"
        SQLStr = SQLStr & ",[Date Registered] DATETIME, [First Premium Date] DATETIME"
        SQLStr = SQLStr & ",[First Premium Value] SINGLE, [Second Premium Date] DATETIME"
        SQLStr = SQLStr & ",[Second Premium Value] SINGLE, [Herd Book No] TEXT (20)"
        SQLStr = SQLStr & ",[Horn] INTEGER, [Date Sold] DATETIME"
        SQLStr = SQLStr & ",[Sale Type] TEXT (1), [Cull Code] TEXT (6)"
        SQLStr = SQLStr & ",[Sold To] TEXT (6), [Dead Weight] SINGLE"
        SQLStr = SQLStr & ",[Sale Price] SINGLE, [Sales Invoice Number] TEXT (10)"
        SQLStr = SQLStr & ",[Grade] TEXT (10), [Replaced By] TEXT (20)"
        SQLStr = SQLStr & ",[Date Replaced] DATETIME, [Slaughter Premium Claimed] INTEGER"
        SQLStr = SQLStr & ",[Slaughter Premium Date] DATETIME, [Slaughter Premium Value] SINGLE"
        SQLStr = SQLStr & ",[Status] INTEGER, [Sub Status] INTEGER"
        SQLStr = SQLStr & ",[Dried Off] DATETIME"

        Select Case AnimalType
            Case 0
                SQLStr = SQLStr & ",[Lactation Number] INTEGER, [Lactation Week] INTEGER"
                SQLStr = SQLStr & ",[First Calved] DATETIME, [Last Calved] DATETIME"
                SQLStr = SQLStr & ",[Condition Score] SINGLE, [Current Recording] SINGLE"
                SQLStr = SQLStr & ",[Previous Recording] SINGLE, [Current Concentrates] SINGLE"
                SQLStr = SQLStr & ",[Previous Concentrates] SINGLE, [Milk Input] SINGLE"
                SQLStr = SQLStr & ",[Peak Yield] SINGLE, [Total Yield] SINGLE"
                SQLStr = SQLStr & ",[305 Day Yield] SINGLE, [Butterfat] SINGLE"
                SQLStr = SQLStr & ",[Protein] SINGLE, [Lactose] SINGLE"
                SQLStr = SQLStr & ",[Cell Count] SINGLE, [Current MOPF] SINGLE"
                SQLStr = SQLStr & ",[Previous MOPF] SINGLE, [4 Weeks MOPF] SINGLE"
                SQLStr = SQLStr & ",[Current Kg / Litre] SINGLE, [Previous Kg / Litre] SINGLE"
                SQLStr = SQLStr & ",[Weeks < Par] INTEGER"
            Case 1
                SQLStr = SQLStr & ",[Sex] INTEGER, [Date Castrated] DATETIME"
            Case 2
                SQLStr = SQLStr & ",[Bull Type] INTEGER, [Gestation] INTEGER"
                SQLStr = SQLStr & ",[Current Stock] INTEGER, [Stock Price] SINGLE"
                For I = 1 To 2
                    ' Two passes build the same ten counters twice: pass 1 prefixes 'Total ' and
                    ' pass 2 'Current ', giving, for example, [Total Services] and [Current
                    ' Services].
                    If I = 1 Then ColPrefix = "Total " Else ColPrefix = "Current "
                    SQLStr = SQLStr & ",[" & ColPrefix & "Services] INTEGER"
                    SQLStr = SQLStr & ",[" & ColPrefix & "Positives] INTEGER"
                    SQLStr = SQLStr & ",[" & ColPrefix & "Negatives] INTEGER"
                    SQLStr = SQLStr & ",[" & ColPrefix & "Wastes] INTEGER"
                    SQLStr = SQLStr & ",[" & ColPrefix & "Males] INTEGER"
                    SQLStr = SQLStr & ",[" & ColPrefix & "Females] INTEGER"
                    SQLStr = SQLStr & ",[" & ColPrefix & "Male Twins] INTEGER"
                    SQLStr = SQLStr & ",[" & ColPrefix & "Female Twins] INTEGER"
                    SQLStr = SQLStr & ",[" & ColPrefix & "Other Twins] INTEGER"
                    SQLStr = SQLStr & ",[" & ColPrefix & "Stillborns] INTEGER"
                Next
                SQLStr = SQLStr & ",[Omit from Occurrences] INTEGER"
        End Select
        ' Types below 2, cows and calves, get the service, oestrus and calving-due columns; bulls
        ' do not.
        If AnimalType < 2 Then
            SQLStr = SQLStr & ",[Times Served] INTEGER, [First Oestrus] DATETIME"
            SQLStr = SQLStr & ",[Last Oestrus] DATETIME, [First Served] DATETIME"
            SQLStr = SQLStr & ",[Last Served] DATETIME, [Bull Used] Long"
            SQLStr = SQLStr & ",[Inseminator Used] TEXT (6), [Calving Due] DATETIME"
            SQLStr = SQLStr & ",[Claimed] INTEGER"
        End If
        SQLStr = SQLStr & ",CONSTRAINT [Main Index] PRIMARY KEY ([Animal Number]))"
        NewBusiness.Execute(SQLStr)

        ' The composite index supports lookups by ear number, optionally narrowed by [Live Flag].
        ' None of these seven indexes is unique, so repeated ear numbers or tags are allowed.
        SQLStr = "CREATE INDEX [Ear Index] On [" & TableX & "] ([Ear Number],[Live Flag])"
        NewBusiness.Execute(SQLStr)
        SQLStr = "CREATE INDEX [Cull Index] On [" & TableX & "] ([Cull Code])"
        NewBusiness.Execute(SQLStr)
        SQLStr = "CREATE INDEX [Electronic Index] On [" & TableX & "] ([Electronic Tag])"
        NewBusiness.Execute(SQLStr)
        SQLStr = "CREATE INDEX [Breed Index] On [" & TableX & "] ([Breed])"
        NewBusiness.Execute(SQLStr)
        SQLStr = "CREATE INDEX [Colour Index] On [" & TableX & "] ([Colour])"
        NewBusiness.Execute(SQLStr)
        SQLStr = "CREATE INDEX [Group Index] On [" & TableX & "] ([Current Group])"
        NewBusiness.Execute(SQLStr)
        SQLStr = "CREATE INDEX [Replacement Index] On [" & TableX & "] ([Replaced By])"
        NewBusiness.Execute(SQLStr)
    End Sub
    ''' <summary>
    ''' Unlike the other history tables, the key is [Animal Number] alone. Each animal can therefore
    ''' have only one row here, even though [Date] and [Sequence] columns exist.
    ''' </summary>
    Public Sub Create_Replacements()
        Dim SQLStr As String

        SQLStr = "CREATE TABLE [Replacements] ([Animal Number] Long"
        SQLStr = SQLStr & ",[Date] DATETIME, [Sequence] INTEGER"
        SQLStr = SQLStr & ",[Replaced By] TEXT (20), [Last Claimed] DATETIME"
        SQLStr = SQLStr & ",[Comment] TEXT (30)"
        SQLStr = SQLStr & ",CONSTRAINT [Main Index] PRIMARY KEY ([Animal Number]))"
        NewBusiness.Execute(SQLStr)

        SQLStr = "CREATE INDEX [Replacement Index] On [Replacements] ([Replaced By])"
        NewBusiness.Execute(SQLStr)
    End Sub
    ''' <summary>
    ''' Keyed on animal, date and sequence, with an index by animal.
    ''' </summary>
    Public Sub Create_ReTaggings()
        Dim SQLStr As String

        SQLStr = "CREATE TABLE [ReTaggings] ([Animal Number] Long"
        SQLStr = SQLStr & ",[Date] DATETIME, [Sequence] INTEGER"
        SQLStr = SQLStr & ",[Tags Lost] INTEGER, [Date Replaced] DATETIME"
        SQLStr = SQLStr & ",[Previous Tag] TEXT (20), [Comment] TEXT (30)"
        SQLStr = SQLStr & ",CONSTRAINT [Main Index] PRIMARY KEY ([Animal Number],[Date],[Sequence]))"
        NewBusiness.Execute(SQLStr)

        SQLStr = "CREATE INDEX [Animal Index] On [ReTaggings] ([Animal Number])"
        NewBusiness.Execute(SQLStr)
    End Sub
    ''' <summary>
    ''' Keyed on animal, date and sequence, with indexes by animal, bull and inseminator.
    ''' </summary>
    Public Sub Create_Services()
        Dim SQLStr As String

        SQLStr = "CREATE TABLE [Services] ([Animal Number] Long"
        SQLStr = SQLStr & ",[Date] DATETIME, [Sequence] INTEGER"
        SQLStr = SQLStr & ",[Service Type] INTEGER, [Bull Used] Long"
        SQLStr = SQLStr & ",[Inseminator Used] TEXT (6), [Embryo Ref No] TEXT (10)"
        SQLStr = SQLStr & ",[Donor Cow] TEXT (20), [Date Out] DATETIME"
        SQLStr = SQLStr & ",[PD Date] DATETIME, [PD Result] INTEGER"
        SQLStr = SQLStr & ",[Comment] TEXT (30)"
        SQLStr = SQLStr & ",CONSTRAINT [Main Index] PRIMARY KEY ([Animal Number],[Date],[Sequence]))"
        NewBusiness.Execute(SQLStr)

        SQLStr = "CREATE INDEX [Animal Index] On [Services] ([Animal Number])"
        NewBusiness.Execute(SQLStr)
        SQLStr = "CREATE INDEX [Bull Index] On [Services] ([Bull Used])"
        NewBusiness.Execute(SQLStr)
        SQLStr = "CREATE INDEX [Inseminator Index] On [Services] ([Inseminator Used])"
        NewBusiness.Execute(SQLStr)
        ' This index orders an animal's services by date, then service type, then sequence.
        SQLStr = "CREATE INDEX [Type Index] On [Services] ([Animal Number],[Date],[Service Type],[Sequence])"
        NewBusiness.Execute(SQLStr)
    End Sub
    ''' <summary>
    ''' Keyed on [Breed Code], with notified-date and number pairs for each entry of SocOp. Unlike
    ''' the email settings table, no seed row is inserted.
    ''' </summary>
    Public Sub Create_SocietyDetails()
        Dim I As Short, SocOp(1) As String, SQLStr As String

        SocOp(0) = "Registration"
        SocOp(1) = "Weighing"

        SQLStr = "CREATE TABLE [Society Details] ([Breed Code] TEXT (6)"
        SQLStr = SQLStr & ",[Method Used] INTEGER, [Member ID] TEXT (10)"
        SQLStr = SQLStr & ",[Member Prefix] TEXT (20), [Year Letter] TEXT (1)"
        SQLStr = SQLStr & ",[Horn] INTEGER"
        For I = 0 To UBound(SocOp)
            SQLStr = SQLStr & ",[Last " & SocOp(I) & " Notified] DATETIME"
            SQLStr = SQLStr & ",[Last " & SocOp(I) & " Number] INTEGER"
        Next
        SQLStr = SQLStr & ",[Directory for Society Files] TEXT (50), [Automatically Send Valid Files] INTEGER"
        SQLStr = SQLStr & ",CONSTRAINT [Main Index] PRIMARY KEY ([Breed Code]))"
        NewBusiness.Execute(SQLStr)
    End Sub
    ''' <summary>
    ''' Creates [Startup Checks] and seeds four checks coded 1 to 4.
    ''' </summary>
    Public Sub Create_StartupChecks()
        Dim Description As String = "", I As Short, Period, Sex As Short, SQLstr As String

        SQLstr = "CREATE TABLE [Startup Checks] ([Code] INTEGER"
        SQLstr = SQLstr & ",[Desc] TEXT (32), [Limit] INTEGER"
        SQLstr = SQLstr & ",[Period] INTEGER, [Male] INTEGER"
        SQLstr = SQLstr & ",[Female] INTEGER, [Bull] INTEGER"
        SQLstr = SQLstr & ",[Active] INTEGER"
        SQLstr = SQLstr & ",CONSTRAINT [Main Index] PRIMARY KEY ([Code]))"
        NewBusiness.Execute(SQLstr)

        For I = 1 To 4
            SQLstr = "INSERT INTO [Startup Checks] ([Code],[Desc],[Limit]"
            SQLstr = SQLstr & ",[Period],[Male],[Female],[Bull],[Active])"
            SQLstr = SQLstr & " VALUES (" & I
            Select Case I
                Case 1
                    Description = "Registration"
                    Period = 0
                    Sex = 1
                Case 2
                    Description = "Beef Calf Premium"
                    Period = 1
                    Sex = 1
                Case 3
                    Description = "16 Months"
                    Period = 16
                    Sex = 1
                Case 4
                    Description = "30 Months"
                    Period = 30
                    Sex = 2
            End Select
            ' The values are positional: Period fills [Limit], Sex fills [Period], and the four
            ' trailing 1s fill [Male], [Female], [Bull] and [Active]. Check 3, for example, stores
            ' limit 16 and period 1. Descriptions are padded to 32 characters.
            SQLstr = SQLstr & ",'" & LSet(Description, 32) & "'," & Period & "," & Sex
            SQLstr = SQLstr & ",1,1,1,1)"
            NewBusiness.Execute(SQLstr)
        Next
    End Sub
    ''' <summary>
    ''' The four-column key allows one value per animal, lactation, type and sequence.
    ''' </summary>
    Public Sub Create_WeeklyFigures()
        Dim SQLStr As String

        SQLStr = "CREATE TABLE [Weekly Figures] ([Animal Number] LONG"
        SQLStr = SQLStr & ",[Lactation Number] INTEGER, [Type] INTEGER"
        SQLStr = SQLStr & ",[Sequence] INTEGER, [Value] SINGLE"
        SQLStr = SQLStr & ",CONSTRAINT [Main Index] PRIMARY KEY ([Animal Number],[Lactation Number],[Type],[Sequence]))"
        NewBusiness.Execute(SQLStr)
    End Sub
    ''' <summary>
    ''' Keyed on [Date], with 56 single-precision slots, [Value 1] to [Value 56].
    ''' </summary>
    Public Sub Create_WeeklyStatistics()
        Dim I As Short, SQLStr As String

        SQLStr = "CREATE TABLE [Weekly Statistics] ([Date] DATETIME"
        For I = 1 To 56
            SQLStr = SQLStr & ",[Value" & Str(I) & "] SINGLE"
        Next
        SQLStr = SQLStr & ",CONSTRAINT [Main Index] PRIMARY KEY ([Date]))"
        NewBusiness.Execute(SQLStr)
    End Sub
    ''' <summary>
    ''' Keyed on animal, date and sequence, with an index by animal.
    ''' </summary>
    Public Sub Create_Weighings()
        Dim SQLStr As String

        SQLStr = "CREATE TABLE [Weighings] ([Animal Number] LONG"
        SQLStr = SQLStr & ",[Date] DATETIME, [Sequence] INTEGER"
        SQLStr = SQLStr & ",[Weight Type] INTEGER, [Weight] SINGLE"
        SQLStr = SQLStr & ",[Creep Fed] INTEGER, [Comment] TEXT (30)"
        SQLStr = SQLStr & ",CONSTRAINT [Main Index] PRIMARY KEY ([Animal Number],[Date],[Sequence]))"
        NewBusiness.Execute(SQLStr)

        SQLStr = "CREATE INDEX [Animal Index] ON [Weighings] ([Animal Number])"
        NewBusiness.Execute(SQLStr)
    End Sub
    ''' <summary>
    ''' Keyed on set number, type and sequence, with twelve value slots, a total, and an index by
    ''' set.
    ''' </summary>
    Public Sub Create_YieldBreakdowns()
        Dim SQLStr As String, I As Short

        SQLStr = "CREATE TABLE [Yield Breakdowns] ([Set Number] TEXT (6)"
        SQLStr = SQLStr & ",[Type] INTEGER, [Sequence] INTEGER"
        For I = 1 To 12
            SQLStr = SQLStr & ",[Value" & Str(I) & "] SINGLE"
        Next
        SQLStr = SQLStr & ",[Total Value] SINGLE"
        SQLStr = SQLStr & ",CONSTRAINT [Main Index] PRIMARY KEY ([Set Number],[Type],[Sequence]))"
        NewBusiness.Execute(SQLStr)

        SQLStr = "CREATE INDEX [Set Index] ON [Yield Breakdowns] ([Set Number])"
        NewBusiness.Execute(SQLStr)
    End Sub
    ''' <summary>
    ''' Creates [Yield Breakdown Sets] and seeds one default set.
    ''' </summary>
    Public Sub Create_YieldBreakdownSets()
        Dim SQLStr As String

        SQLStr = "CREATE TABLE [Yield Breakdown Sets] ([Set Number] TEXT (6)"
        SQLStr = SQLStr & ", [Desc] TEXT (32), [Omit from Occurrences] INTEGER"
        SQLStr = SQLStr & ",CONSTRAINT [Main Index] PRIMARY KEY ([Set Number]))"
        NewBusiness.Execute(SQLStr)

        SQLStr = "INSERT INTO [Yield Breakdown Sets] ([Set Number],[Desc],[Omit from Occurrences])"
        ' The default set's number and description are padded to 6 and 32 characters, so anything
        ' matching that set number must compare against the padded form.
        SQLStr = SQLStr & " VALUES ('" & LSet("0000", 6) & "','" & LSet("Default", 32) & "',0)"
        NewBusiness.Execute(SQLStr)
    End Sub
    ''' <summary>
    ''' Creates the single-row [Yield Parameters] table, with both dates seeded as today.
    ''' </summary>
    Public Sub Create_YieldParameters()
        Dim SQLStr As String

        SQLStr = "CREATE TABLE [Yield Parameters] ([Yield Date] DATETIME, [Prediction Date] DATETIME)"
        NewBusiness.Execute(SQLStr)

        SQLStr = "INSERT INTO [Yield Parameters] ([Yield Date],[Prediction Date])"
        SQLStr = SQLStr & " VALUES (#" & Format_Date(Today) & "#,#" & Format_Date(Today) & "#)"
        NewBusiness.Execute(SQLStr)
    End Sub
    ''' <summary>
    ''' Builds a yield table named TableX with [Type], [Sequence] and Mx value columns, [Value 1] to
    ''' [Value Mx]. It is keyed on type and sequence and has a non-unique index on [Type].
    ''' </summary>
    Public Sub Create_Yields(ByVal TableX As String, ByVal Mx As Short, ByVal Options As Short)
        Dim I As Short, SQLStr As String

        SQLStr = "CREATE TABLE [" & TableX & "] ([Type] INTEGER"
        SQLStr = SQLStr & ",[Sequence] INTEGER"
        For I = 1 To Mx
            SQLStr = SQLStr & ",[Value" & Str(I) & "] SINGLE"
        Next
        SQLStr = SQLStr & ",CONSTRAINT [Main Index] PRIMARY KEY ([Type],[Sequence]))"
        NewBusiness.Execute(SQLStr)

        SQLStr = "CREATE INDEX [Type Index] ON [" & TableX & "] ([Type])"
        NewBusiness.Execute(SQLStr)
    End Sub
    ''' <summary>
    ''' Formats a date month-first with slashes under the invariant culture, the form Jet reads
    ''' inside #...# literals whatever the machine's regional settings. The fifth of March, for
    ''' example, becomes 03/05 followed by the four-digit year.
    ''' </summary>
    Public Function Format_Date(ByVal Date1 As Date) As String
        Format_Date = Date1.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture)
    End Function
    ''' <summary>
    ''' Takes the program folder from the running assembly's path, cutting after the last backslash
    ''' but keeping it. It then builds the help-file path and the registry key from PRODUCT. Must
    ''' run before Get_DataFolder and the registry helpers.
    ''' </summary>
    Public Sub Get_Config()
        Dim ProgName As String

        ProgName = Reflection.Assembly.GetExecutingAssembly().Location
        PROG_PATH = Microsoft.VisualBasic.Left(ProgName, InStrRev(ProgName, "\"))
        HELP_FILE = PROG_PATH & PRODUCT & "data.chm"
        REG_KEY = "Software\\Solrevo\\" & PRODUCT & "data"
    End Sub
    Public Sub Get_DataFolder()
        DATA_PATH = Get_RegistryKey("Folder for Data Files")
        ' A missing or blank registry value falls back to a default folder on drive C named from
        ' PRODUCT. That default is written back to the registry, so later runs read it.
        If Trim(DATA_PATH) = "" Then
            DATA_PATH = "C:\SOLREVO\" & PRODUCT & "32\"
            Set_RegistryKey("Folder for Data Files", DATA_PATH)
        End If
        ' If the folder does not exist, the user is told and End stops the whole application at
        ' once, so no caller continues with a missing DATA_PATH.
        If My.Computer.FileSystem.DirectoryExists(DATA_PATH) = False Then
            MessageBox.Show("The folder '" & DATA_PATH & "' specified for the Data Files cannot be found.", APP_NAME, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End
        End If
        ' The slash is added after the existence check, so a stored value works with or without a
        ' trailing slash.
        Add_Slash(DATA_PATH)
    End Sub
    ''' <summary>
    ''' Reads one string value from REG_KEY under the current user, opening the key read-only and
    ''' closing it afterwards.
    ''' </summary>
    Public Function Get_RegistryKey(ByVal strKey As String) As String
        Dim RegKey As Microsoft.Win32.RegistryKey, Result As String

        Result = ""
        RegKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(REG_KEY)
        ' OpenSubKey returns Nothing when the key has not been created yet, and the result then
        ' stays an empty string.
        If RegKey Is Nothing = False Then
            ' The default argument makes GetValue return an empty string when the value name is
            ' missing; CStr turns the returned object into a string.
            Result = CStr(RegKey.GetValue(strKey, ""))
            RegKey.Close()
        End If
        Return Result
    End Function
    ''' <summary>
    ''' Returns the first name of the form TEMP_PATH, X, n, '.MDB' with no existing file, counting n
    ''' up from 1. With X1.MDB and X2.MDB present, for example, it returns the X3.MDB path. It only
    ''' chooses the name and does not create the file.
    ''' </summary>
    Public Function Get_TempFile(ByVal X As String) As String
        Dim Y As Short, FileFound As Boolean

        Y = 1
        FileFound = False
        Do While Not FileFound
            ' ToStr drops Str's leading space, so names look like X1.MDB rather than 'X 1.MDB'.
            If Dir(TEMP_PATH & X & ToStr(Y) & ".MDB") = "" Then
                FileFound = True
            Else
                Y = Y + 1
            End If
        Loop
        Get_TempFile = TEMP_PATH & X & ToStr(Y) & ".MDB"
    End Function
    ''' <summary>
    ''' Sets TEMP_PATH to the current user's temporary folder, with a trailing slash added so file
    ''' names can be appended.
    ''' </summary>
    Public Sub Get_TempFolder()
        TEMP_PATH = My.Computer.FileSystem.SpecialDirectories.Temp
        Add_Slash(TEMP_PATH)
    End Sub
    ''' <summary>
    ''' Reports whether Field1 is a column of Table1 in DB_FILE. It loads the table through a data
    ''' adapter and checks the resulting column collection.
    ''' </summary>
    Public Function IsColumn_Present(ByVal Table1 As String, ByVal Field1 As String, ByVal DB_FILE As String) As Boolean
        Dim Con As OleDb.OleDbConnection
        Dim DT As DataTable
        Dim DA As OleDb.OleDbDataAdapter
        Dim Position As Short

        Con = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DB_FILE)
        Con.Open()
        Try

        DT = New DataTable()
        ' Closing brackets are removed from the table name so it cannot end the bracketed
        ' identifier early. Every row of the table is fetched along with its columns.
        DA = New OleDb.OleDbDataAdapter("SELECT * FROM [" & Replace(Table1, "]", "") & "]", Con)
        DA.Fill(DT)

        Position = DT.Columns.IndexOf(Field1)
        '-1 if column doesn't exist

        DT.Dispose()
        Finally
            ' The connection is closed and disposed even if the query fails, and the exception
            ' still reaches the caller.
            Con.Close()
            Con.Dispose()
        End Try
        Return Position > -1
    End Function
    Public Function IsTable_Present(ByVal Table1 As String, ByVal DB_FILE As String) As Boolean
        '....return True if given table exists in the given database file

        Dim Con As OleDb.OleDbConnection
        Dim DT As DataTable
        ' The Tables schema restrictions are catalog, schema, table name and table type. Only slot
        ' 2 is filled, so the table name is matched, and the slots left as Nothing match anything,
        ' including any table type.
        Dim Restrictions(3) As String

        Restrictions(2) = Table1
        Con = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DB_FILE)
        Con.Open()

        DT = Con.GetSchema("Tables", Restrictions)
        ' Any matching schema row counts as the table existing.
        IsTable_Present = DT.Rows.Count > 0
        DT.Dispose()
        Con.Close()
        Con.Dispose()
    End Function
    ''' <summary>
    ''' Creates a code table, then fills it from the next section of the open sequential file
    ''' FileNo. A section starts with an entry count, followed by the entries. For RecType 0, each
    ''' entry is a code then a description; otherwise it is just a description, and the code is the
    ''' entry's position counted from 0. Option 5 entries also carry a units field.
    ''' </summary>
    Public Sub Set_Code(ByVal FileNo As Short, ByVal TableX As String, ByVal RecType As Short, ByVal Options As Short)
        Dim I As Short, X As Short, Y As String, SQLstr As String

        Y = ""
        Create_Code(TableX, RecType, Options)
        ' A count of 0 leaves the table empty and reads nothing more for this section.
        Input(FileNo, X)
        For I = 1 To X
            Input(FileNo, Y)
            SQLstr = "INSERT INTO [" & TableX & "] ([Code],[Desc]"
            Select Case Options
                Case 5
                    SQLstr = SQLstr & ",[Units]"
                Case 6
                    SQLstr = SQLstr & ",[Eligible for SPS],[Disposal Reason]"
                Case 7
                    SQLstr = SQLstr & ",[Vehicle Number]"
                Case 8
                    SQLstr = SQLstr & ",[Calving Ease]"
                Case 9
                    SQLstr = SQLstr & ",[BES Ref No]"
            End Select
            If RecType = 0 Then SQLstr = SQLstr & ",[Omit from Occurrences]"
            SQLstr = SQLstr & ") VALUES ("
            ' Text codes come from the file, padded to 6 with quotes doubled. The second Input
            ' then reads the description into Y.
            If RecType = 0 Then
                SQLstr = SQLstr & "'" & Replace(LSet(Y, 6), "'", "''") & "'"
                Input(FileNo, Y)
            Else
                ' Integer codes are numbered from 0 in file order, so a section of three
                ' descriptions yields codes 0, 1 and 2.
                SQLstr = SQLstr & CStr(I - 1)
            End If
            ' Descriptions are padded or cut to 20 characters, the column width, with single
            ' quotes doubled.
            SQLstr = SQLstr & ",'" & Replace(LSet(Y, 20), "'", "''") & "'"
            Select Case Options
                Case 5
                    ' Only option 5 reads another field from the file; the other options insert
                    ' fixed defaults and read nothing extra.
                    Input(FileNo, Y)
                    SQLstr = SQLstr & ",'" & Replace(LSet(Y, 10), "'", "''") & "'"
                Case 6
                    ' Option 6 rows start with [Eligible for SPS] set to 1 and [Disposal Reason]
                    ' set to 'UR' padded to 6.
                    SQLstr = SQLstr & ",1,'" & LSet("UR", 6) & "'"
                Case 7
                    SQLstr = SQLstr & ",'" & Space(15) & "'"
                Case 8
                    SQLstr = SQLstr & ",0"
                Case 9
                    ' Option 9 stores the entry's zero-based position as [BES Ref No].
                    SQLstr = SQLstr & "," & (I - 1)
            End Select
            ' RecType 0 rows start with [Omit from Occurrences] set to 0, matching the extra
            ' column that Create_Code adds for that type.
            If RecType = 0 Then SQLstr = SQLstr & ",0"
            SQLstr = SQLstr & ")"
            NewBusiness.Execute(SQLstr)
        Next
    End Sub
    ''' <summary>
    ''' Writes a string value under REG_KEY for the current user, opening the key for writing or
    ''' creating it when it is absent.
    ''' </summary>
    Public Sub Set_RegistryKey(ByVal strKey As String, ByVal strValue As String)
        Dim RegKey As Microsoft.Win32.RegistryKey

        ' The key is opened writable so that SetValue is allowed; the key returned by CreateSubKey
        ' is writable too.
        RegKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(REG_KEY, True)
        If RegKey Is Nothing Then
            RegKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(REG_KEY)
        End If
        RegKey.SetValue(strKey, strValue)
        RegKey.Close()
    End Sub
    ''' <summary>
    ''' Opens the help file named by HELP_FILE at the topic whose ID is HelpID, with parentForm as
    ''' owner. HELP_FILE is set by Get_Config.
    ''' </summary>
    Public Sub Show_Help(ByVal parentForm As Control, ByVal HelpID As String)
        Help.ShowHelp(parentForm, HELP_FILE, HelpNavigator.TopicId, HelpID)
    End Sub
    ''' <summary>
    ''' Str puts a leading space before non-negative numbers, and trimming removes it, so 12 gives
    ''' '12' and -3 gives '-3'.
    ''' </summary>
    Public Function ToStr(ByVal X As Short) As String
        ToStr = Trim(Str(X))
    End Function
End Module
