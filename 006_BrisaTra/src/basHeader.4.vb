' Builds the tables of a new business database by composing SQL strings and passing each to
' NewBusiness.Execute: every Create_ routine first reports a distinct status code to
' Update_Status, then issues CREATE TABLE, and only after that adds its indexes or seeds a default
' row, because both need the table to exist. Default dates come from Format_Date, which gives the
' month-first text placed between # delimiters. Text defaults are padded with Space or LSet to the
' declared column width rather than left empty. The remaining routines are helpers that delete a
' directory, a file or a registry value, and show a Find dialog whose chosen line yields an ear
' number or group name.
Imports Microsoft.Win32

Partial Module basHeader

    Sub Create_RecordingParameters()
        '*
        '* Create recording parameters table
        '*
        Dim SQL1 As String

        Update_Status(5000)
        ' The table holds one settings row, seeded below; the INSERT lists its columns in this
        ' same order so values can be read off by position.
        SQL1 = "CREATE TABLE [Recording Parameters] ([Milk Region] INTEGER"
        SQL1 = SQL1 & ",[Milk Recording Method] INTEGER, [Current Recording Date] DATETIME"
        SQL1 = SQL1 & ",[Last Recording Date] DATETIME, [Previous Recording Date] DATETIME"
        SQL1 = SQL1 & ",[Inter Recording Change Trigger] SINGLE, [Drop in Yield Trigger] SINGLE"
        SQL1 = SQL1 & ",[Total Milk] SINGLE, [Current Action List Date] DATETIME"
        SQL1 = SQL1 & ",[Last Action List Date] DATETIME, [Period Covered by Action List] INTEGER"
        SQL1 = SQL1 & ",[Service Year Start Date] DATETIME, [Target days for 1st Service] INTEGER"
        SQL1 = SQL1 & ",[Financial Year Start Date] DATETIME, [PD Period] INTEGER"
        SQL1 = SQL1 & ",[Dry Period] INTEGER, [Minimum Concentrates for Cows] SINGLE"
        SQL1 = SQL1 & ",[Maximum Concentrates for Cows] SINGLE, [Minimum Concentrates for Heifers] SINGLE"
        SQL1 = SQL1 & ",[Maximum Concentrates for Heifers] SINGLE, [In Parlour Concentrates Value] SINGLE"
        SQL1 = SQL1 & ",[Parlour Feeder Graduation] SINGLE, [Lead Feed Method] INTEGER"
        SQL1 = SQL1 & ",[Lead Feed Period] INTEGER, [Feed Value for Cows] SINGLE"
        SQL1 = SQL1 & ",[Feed Value for Heifers] SINGLE, [Feed Budgeting Required] INTEGER"
        SQL1 = SQL1 & ",[Maintain Bull Records] INTEGER, [Maintain Inseminator Records] INTEGER"
        SQL1 = SQL1 & ",[Maintain Calf Records] INTEGER, [Calf Business Number] INTEGER"
        SQL1 = SQL1 & ",[Calf Location] TEXT (6), [Calf Sex] INTEGER"
        SQL1 = SQL1 & ",[Group for Calvings] TEXT (6))"
        NewBusiness.Execute(SQL1)

        ' The 34 values are matched to the 34 listed columns purely by position: for example, the
        ' 13th value 60 lands in Target days for 1st Service, the 15th (42) in PD Period and the
        ' 16th (60) in Dry Period. Adding or moving a column means changing both lists together.
        SQL1 = "INSERT INTO [Recording Parameters] ([Milk Region],[Milk Recording Method]"
        SQL1 = SQL1 & ",[Current Recording Date],[Last Recording Date],[Previous Recording Date]"
        SQL1 = SQL1 & ",[Inter Recording Change Trigger],[Drop in Yield Trigger]"
        SQL1 = SQL1 & ",[Total Milk],[Current Action List Date],[Last Action List Date]"
        SQL1 = SQL1 & ",[Period Covered by Action List],[Service Year Start Date]"
        SQL1 = SQL1 & ",[Target days for 1st Service],[Financial Year Start Date],[PD Period]"
        SQL1 = SQL1 & ",[Dry Period],[Minimum Concentrates for Cows],[Maximum Concentrates for Cows]"
        SQL1 = SQL1 & ",[Minimum Concentrates for Heifers],[Maximum Concentrates for Heifers]"
        SQL1 = SQL1 & ",[In Parlour Concentrates Value],[Parlour Feeder Graduation],[Lead Feed Method]"
        SQL1 = SQL1 & ",[Lead Feed Period],[Feed Value for Cows],[Feed Value for Heifers]"
        SQL1 = SQL1 & ",[Feed Budgeting Required],[Maintain Bull Records],[Maintain Inseminator Records]"
        SQL1 = SQL1 & ",[Maintain Calf Records],[Calf Business Number],[Calf Location],[Calf Sex]"
        SQL1 = SQL1 & ",[Group for Calvings])"
        ' Every date column starts as today; Format_Date makes the text month-first so it is read
        ' the same way between # delimiters whatever the regional date order.
        SQL1 = SQL1 & " VALUES (0,0,#" & Format_Date(Today) & "#,#" & Format_Date(Today) & "#"
        SQL1 = SQL1 & ",#" & Format_Date(Today) & "#,3,0.09,0,#" & Format_Date(Today) & "#"
        SQL1 = SQL1 & ",#" & Format_Date(Today) & "#,7,#" & Format_Date(Today) & "#,60"
        SQL1 = SQL1 & ",#" & Format_Date(Today) & "#,42,60,1,8,1,8,0.4,0.5,0,60,35,30"
        ' Calf Location and Group for Calvings get six spaces, the full width of their TEXT (6)
        ' columns, instead of an empty string.
        SQL1 = SQL1 & ",0,1,1,1,1,'" & Space(6) & "',1,'" & Space(6) & "')"
        NewBusiness.Execute(SQL1)
    End Sub

    ''' <summary>
    ''' The same base columns are built for every table; AnimalType 0 adds lactation and milk
    ''' figures, 1 adds sex and castration, 2 adds bull statistics. Any other value adds none of
    ''' these, though a negative value still passes the "&lt; 2" test further down and gets the
    ''' breeding columns.
    ''' </summary>
    Sub Create_Records(ByVal TableX As String, ByVal AnimalType As Short)
        '*
        '* Create records table
        '*
        '* ie. AnimalType=0 = Cows, AnimalType=1 = Heifers (other animals)
        '* *                       AnimalType=2 = Bulls
        '* 
        Dim SQL1 As String
        Dim i As Short
        Dim Prefix As String

        Update_Status(5100)

        ' TableX goes inside square brackets, so a table name containing spaces works here and in
        ' every CREATE INDEX below.
        SQL1 = "CREATE TABLE [" & TableX & "] ([Ear Number] TEXT (10)"
        SQL1 = SQL1 & ",[Live Flag] TEXT (1), [Date of Birth] DATETIME"
        SQL1 = SQL1 & ",[Genetic Sire] TEXT (10), [Genetic Sire Tag] TEXT (20)"
        SQL1 = SQL1 & ",[Genetic Dam] TEXT (10), [Genetic Dam Tag] TEXT (20)"
        SQL1 = SQL1 & ",[Surrogate Dam] TEXT (10), [Surrogate Dam Tag] TEXT (20)"
        SQL1 = SQL1 & ",[Breed] TEXT (6), [Colour] TEXT (6), [Animal Number] LONG"
        SQL1 = SQL1 & ",[Official Tag] TEXT (20), [Electronic Tag] TEXT (20)"
        SQL1 = SQL1 & ",[Name] TEXT (30), [Comment] TEXT (30)"
        SQL1 = SQL1 & ",[Current Location] TEXT (6), [Date Moved] DATETIME"
        SQL1 = SQL1 & ",[Current Group] TEXT (6), [Date Grouped] DATETIME"
        SQL1 = SQL1 & ",[Last Claimed] DATETIME, [Last Health] DATETIME"
        SQL1 = SQL1 & ",[Last PD] DATETIME, [Last ReTagged] DATETIME"
        SQL1 = SQL1 & ",[Last Weighed] DATETIME, [Date Bought] DATETIME"
        SQL1 = SQL1 & ",[Bought From] TEXT (6), [Purchase Price] SINGLE"
        SQL1 = SQL1 & ",[Purchase Invoice Number] TEXT (10)"
        SQL1 = SQL1 & ",[Passport Type] INTEGER, [Method Used] INTEGER"
        SQL1 = SQL1 & ",[Premium Status] INTEGER, [CCD Number] TEXT (25)"
        SQL1 = SQL1 & ",[Date Registered] DATETIME, [First Premium Date] DATETIME"
        SQL1 = SQL1 & ",[First Premium Value] SINGLE, [Second Premium Date] DATETIME"
        SQL1 = SQL1 & ",[Second Premium Value] SINGLE, [Herd Book No] TEXT (20)"
        SQL1 = SQL1 & ",[Horn] INTEGER, [Date Sold] DATETIME"
        SQL1 = SQL1 & ",[Sale Type] TEXT (1), [Cull Code] TEXT (6)"
        SQL1 = SQL1 & ",[Sold To] TEXT (6), [Dead Weight] SINGLE"
        SQL1 = SQL1 & ",[Sale Price] SINGLE, [Sales Invoice Number] TEXT (10)"
        SQL1 = SQL1 & ",[Grade] TEXT (10), [Replaced By] TEXT (20)"
        SQL1 = SQL1 & ",[Date Replaced] DATETIME, [Slaughter Premium Claimed] INTEGER"
        SQL1 = SQL1 & ",[Slaughter Premium Date] DATETIME, [Slaughter Premium Value] SINGLE"
        SQL1 = SQL1 & ",[Status] INTEGER, [Sub Status] INTEGER"
        SQL1 = SQL1 & ",[Dried Off] DATETIME"
        Select Case AnimalType
            Case 0                                              'Cows
                SQL1 = SQL1 & ",[Lactation Number] INTEGER, [Lactation Week] INTEGER"
                SQL1 = SQL1 & ",[First Calved] DATETIME, [Last Calved] DATETIME"
                SQL1 = SQL1 & ",[Condition Score] SINGLE, [Current Recording] SINGLE"
                SQL1 = SQL1 & ",[Previous Recording] SINGLE, [Current Concentrates] SINGLE"
                SQL1 = SQL1 & ",[Previous Concentrates] SINGLE, [Milk Input] SINGLE"
                SQL1 = SQL1 & ",[Peak Yield] SINGLE, [Total Yield] SINGLE"
                SQL1 = SQL1 & ",[305 Day Yield] SINGLE, [Butterfat] SINGLE"
                SQL1 = SQL1 & ",[Protein] SINGLE, [Lactose] SINGLE"
                SQL1 = SQL1 & ",[Cell Count] SINGLE, [Current MOPF] SINGLE"
                SQL1 = SQL1 & ",[Previous MOPF] SINGLE, [4 Weeks MOPF] SINGLE"
                SQL1 = SQL1 & ",[Current Kg / Litre] SINGLE, [Previous Kg / Litre] SINGLE"
                SQL1 = SQL1 & ",[Weeks < Par] INTEGER"
            Case 1                                                          'Heifers
                SQL1 = SQL1 & ",[Sex] INTEGER, [Date Castrated] DATETIME"
            Case 2                                                          'Bulls
                SQL1 = SQL1 & ",[Bull Type] INTEGER, [Gestation] INTEGER"
                SQL1 = SQL1 & ",[Current Stock] INTEGER, [Stock Price] SINGLE"
                ' Two passes add the same ten counters twice, first as "Total Services" through
                ' "Total Stillborns" and then as "Current Services" through "Current Stillborns",
                ' giving 20 columns.
                For i = 1 To 2
                    If i = 1 Then
                        Prefix = "Total "
                    Else
                        Prefix = "Current "
                    End If
                    SQL1 = SQL1 & ",[" & Prefix & "Services] INTEGER"
                    SQL1 = SQL1 & ",[" & Prefix & "Positives] INTEGER"
                    SQL1 = SQL1 & ",[" & Prefix & "Negatives] INTEGER"
                    SQL1 = SQL1 & ",[" & Prefix & "Wastes] INTEGER"
                    SQL1 = SQL1 & ",[" & Prefix & "Males] INTEGER"
                    SQL1 = SQL1 & ",[" & Prefix & "Females] INTEGER"
                    SQL1 = SQL1 & ",[" & Prefix & "Male Twins] INTEGER"
                    SQL1 = SQL1 & ",[" & Prefix & "Female Twins] INTEGER"
                    SQL1 = SQL1 & ",[" & Prefix & "Other Twins] INTEGER"
                    SQL1 = SQL1 & ",[" & Prefix & "Stillborns] INTEGER"
                Next i
                SQL1 = SQL1 & ",[Omit from Occurrences] INTEGER"
        End Select
        ' Breeding history (services, oestrus, bull and inseminator used, calving due) is added
        ' for cows and heifers but never for bulls.
        If AnimalType < 2 Then
            SQL1 = SQL1 & ",[Times Served] INTEGER, [First Oestrus] DATETIME"
            SQL1 = SQL1 & ",[Last Oestrus] DATETIME, [First Served] DATETIME"
            SQL1 = SQL1 & ",[Last Served] DATETIME, [Bull Used] Long"
            SQL1 = SQL1 & ",[Inseminator Used] TEXT (6), [Calving Due] DATETIME"
            SQL1 = SQL1 & ",[Claimed] INTEGER"
        End If
        ' Animal Number is the primary key, so each animal has one row per table; the ear number
        ' index below also includes Live Flag, letting the same ear number appear in rows with
        ' different flags.
        SQL1 = SQL1 & ",CONSTRAINT [Main Index] PRIMARY KEY ([Animal Number]))"
        NewBusiness.Execute(SQL1)

        SQL1 = "CREATE INDEX [Ear Index] On [" & TableX & "] ([Ear Number],[Live Flag])"
        NewBusiness.Execute(SQL1)

        SQL1 = "CREATE INDEX [Cull Index] On [" & TableX & "] ([Cull Code])"
        NewBusiness.Execute(SQL1)

        SQL1 = "CREATE INDEX [Electronic Index] On [" & TableX & "] ([Electronic Tag])"
        NewBusiness.Execute(SQL1)

        SQL1 = "CREATE INDEX [Breed Index] On [" & TableX & "] ([Breed])"
        NewBusiness.Execute(SQL1)

        SQL1 = "CREATE INDEX [Colour Index] On [" & TableX & "] ([Colour])"
        NewBusiness.Execute(SQL1)

        SQL1 = "CREATE INDEX [Group Index] On [" & TableX & "] ([Current Group])"
        NewBusiness.Execute(SQL1)

        SQL1 = "CREATE INDEX [Replacement Index] On [" & TableX & "] ([Replaced By])"
        NewBusiness.Execute(SQL1)
    End Sub

    Sub Create_Replacements()
        '*
        '* Create replacements table
        '*
        Dim SQL1 As String

        Update_Status(5200)
        ' The key is Animal Number alone, so this table can hold at most one replacement row per
        ' animal even though it carries Date and Sequence columns.
        SQL1 = "CREATE TABLE [Replacements] ([Animal Number] Long"
        SQL1 = SQL1 & ",[Date] DATETIME, [Sequence] INTEGER"
        SQL1 = SQL1 & ",[Replaced By] TEXT (20), [Last Claimed] DATETIME"
        SQL1 = SQL1 & ",[Comment] TEXT (30)"
        SQL1 = SQL1 & ",CONSTRAINT [Main Index] PRIMARY KEY ([Animal Number]))"
        NewBusiness.Execute(SQL1)

        SQL1 = "CREATE INDEX [Replacement Index] On [Replacements] ([Replaced By])"
        NewBusiness.Execute(SQL1)
    End Sub

    Sub Create_ReTaggings()
        '*
        '* Create ReTaggings table
        '*
        Dim SQL1 As String

        Update_Status(5300)

        SQL1 = "CREATE TABLE [ReTaggings] ([Animal Number] Long"
        SQL1 = SQL1 & ",[Date] DATETIME, [Sequence] INTEGER"
        SQL1 = SQL1 & ",[Tags Lost] INTEGER, [Date Replaced] DATETIME"
        SQL1 = SQL1 & ",[Previous Tag] TEXT (20), [Comment] TEXT (30)"
        ' Animal Number, Date and Sequence together form the key, so one animal may be retagged
        ' several times on the same day as long as Sequence differs; the extra index supports
        ' lookups by animal alone.
        SQL1 = SQL1 & ",CONSTRAINT [Main Index] PRIMARY KEY ([Animal Number],[Date],[Sequence]))"
        NewBusiness.Execute(SQL1)

        SQL1 = "CREATE INDEX [Animal Index] On [ReTaggings] ([Animal Number])"
        NewBusiness.Execute(SQL1)
    End Sub

    Sub Create_ScotEIDParameters()
        '*
        '* Create ScotEID Parameters table
        '*
        Dim i As Short
        ' The same array drives the CREATE TABLE, the INSERT column list and the VALUES list, so
        ' the three loops stay in step; five codes yield ten columns such as "Last Allocation
        ' Notified" and "Last Allocation Number".
        Dim Codes() As String = {"Allocation", "Calving", "Disposal", "Movement", "Weighing"}
        Dim SQL1 As String

        Update_Status(5400)
        SQL1 = "CREATE TABLE [ScotEID Parameters] ([Method Used] INTEGER"
        SQL1 = SQL1 & ",[ScotEID Username] TEXT (50), [ScotEID Password] TEXT (15)"
        For i = 0 To UBound(Codes)
            SQL1 = SQL1 & ",[Last " & Codes(i) & " Notified] DATETIME"
            SQL1 = SQL1 & ",[Last " & Codes(i) & " Number] INTEGER"
        Next
        SQL1 = SQL1 & ",[Directory for ScotEID Files] TEXT (50), [Automatically Send Valid Files] INTEGER)"
        NewBusiness.Execute(SQL1)

        SQL1 = "INSERT INTO [ScotEID Parameters] ([Method Used],[ScotEID Username],[ScotEID Password]"
        For i = 0 To UBound(Codes)
            SQL1 = SQL1 & ",[Last " & Codes(i) & " Notified],[Last " & Codes(i) & " Number]"
        Next
        SQL1 = SQL1 & ",[Directory for ScotEID Files],[Automatically Send Valid Files])"
        ' Username and password are seeded as spaces filling their 50 and 15 character widths.
        SQL1 = SQL1 & " VALUES (0,'" & Space(50) & "','" & Space(15) & "'"
        For i = 0 To UBound(Codes)
            ' Every notified date starts at the same fixed date and every number at 0, one pair
            ' per code in Codes order.
            SQL1 = SQL1 & ",#" & Format_Date(DateSerial(2016, 12, 31)) & "#,0"
        Next
        ' LSet pads or cuts the path to 50 characters first, then each single quote is doubled so
        ' it survives inside the SQL literal; the doubled quotes collapse back when stored, so the
        ' stored text is still 50 characters.
        SQL1 = SQL1 & ",'" & Replace(LSet(DATA_PATH & "MAIL\", 50), "'", "''") & "',1)"
        NewBusiness.Execute(SQL1)
    End Sub

    Sub Create_Services()
        '*
        '* Create services table
        '*
        Dim SQL1 As String

        Update_Status(5500)
        SQL1 = "CREATE TABLE [Services] ([Animal Number] Long"
        SQL1 = SQL1 & ",[Date] DATETIME, [Sequence] INTEGER"
        SQL1 = SQL1 & ",[Service Type] INTEGER, [Bull Used] Long"
        SQL1 = SQL1 & ",[Inseminator Used] TEXT (6), [Embryo Ref No] TEXT (10)"
        SQL1 = SQL1 & ",[Donor Cow] TEXT (20), [Date Out] DATETIME"
        SQL1 = SQL1 & ",[PD Date] DATETIME, [PD Result] INTEGER"
        SQL1 = SQL1 & ",[Comment] TEXT (30)"
        ' Date plus Sequence in the key lets one animal have several services on one day; the
        ' extra indexes serve lookups by animal, bull, inseminator, and by service type within an
        ' animal's dated services.
        SQL1 = SQL1 & ",CONSTRAINT [Main Index] PRIMARY KEY ([Animal Number],[Date],[Sequence]))"
        NewBusiness.Execute(SQL1)

        SQL1 = "CREATE INDEX [Animal Index] On [Services] ([Animal Number])"
        NewBusiness.Execute(SQL1)

        SQL1 = "CREATE INDEX [Bull Index] On [Services] ([Bull Used])"
        NewBusiness.Execute(SQL1)

        SQL1 = "CREATE INDEX [Inseminator Index] On [Services] ([Inseminator Used])"
        NewBusiness.Execute(SQL1)

        SQL1 = "CREATE INDEX [Type Index] On [Services] ([Animal Number],[Date],[Service Type],[Sequence])"
        NewBusiness.Execute(SQL1)
    End Sub

    ''' <summary>
    ''' Unlike the other parameter tables, no default row is inserted; rows are keyed by Breed Code,
    ''' one per breed.
    ''' </summary>
    Sub Create_SocietyDetails()
        '*
        '* Create society details table
        '*
        Dim i As Short
        Dim Codes() As String = {"Registration", "Weighing"}
        Dim SQL1 As String

        Update_Status(5600)
        SQL1 = "CREATE TABLE [Society Details] ([Breed Code] TEXT (6)"
        SQL1 = SQL1 & ",[Method Used] INTEGER, [Member ID] TEXT (10)"
        SQL1 = SQL1 & ",[Member Prefix] TEXT (20), [Year Letter] TEXT (1)"
        SQL1 = SQL1 & ",[Horn] INTEGER"
        ' Two codes produce four columns: Last Registration Notified, Last Registration Number,
        ' Last Weighing Notified and Last Weighing Number.
        For i = 0 To UBound(Codes)
            SQL1 = SQL1 & ",[Last " & Codes(i) & " Notified] DATETIME"
            SQL1 = SQL1 & ",[Last " & Codes(i) & " Number] INTEGER"
        Next
        SQL1 = SQL1 & ",[Directory for Society Files] TEXT (50), [Automatically Send Valid Files] INTEGER"
        SQL1 = SQL1 & ",CONSTRAINT [Main Index] PRIMARY KEY ([Breed Code]))"
        NewBusiness.Execute(SQL1)
    End Sub

    Sub Create_StartupChecks()
        '*
        '* Create Startup Checks table
        '*
        Dim i As Short
        Dim Description As String = ""
        Dim Limit, Period As Short
        Dim SQL1 As String

        Update_Status(5700)
        SQL1 = "CREATE TABLE [Startup Checks] ([Code] INTEGER"
        SQL1 = SQL1 & ",[Desc] TEXT (32), [Limit] INTEGER"
        SQL1 = SQL1 & ",[Period] INTEGER, [Male] INTEGER"
        SQL1 = SQL1 & ",[Female] INTEGER, [Bull] INTEGER"
        SQL1 = SQL1 & ",[Active] INTEGER"
        SQL1 = SQL1 & ",CONSTRAINT [Main Index] PRIMARY KEY ([Code]))"
        NewBusiness.Execute(SQL1)
        ' Four fixed checks are inserted with codes 1 to 4; each Case sets all three of
        ' Description, Limit and Period, so nothing carries over from the previous pass.
        For i = 1 To 4
            SQL1 = "INSERT INTO [Startup Checks] ([Code],[Desc],[Limit]"
            SQL1 = SQL1 & ",[Period],[Male],[Female],[Bull],[Active])"
            SQL1 = SQL1 & " VALUES (" & CStr(i)
            Select Case i
                Case 1
                    Description = "Registration"
                    Limit = 0
                    Period = 1
                Case 2
                    Description = "Beef Calf Premium"
                    Limit = 1
                    Period = 1
                Case 3
                    Description = "16 Months"
                    Limit = 16
                    Period = 1
                Case 4
                    Description = "30 Months"
                    Limit = 30
                    Period = 2
            End Select
            ' Values go in by position; [Male], [Female], [Bull] and [Active] each get 1.
            SQL1 = SQL1 & ",'" & LSet(Description, 32) & "'," & CStr(Limit) & "," & CStr(Period)
            SQL1 = SQL1 & ",1,1,1,1)"
            NewBusiness.Execute(SQL1)
        Next i
    End Sub

    Sub Create_WeeklyFigures()
        '*
        '* Create weekly figures table
        '*
        Dim SQL1 As String

        Update_Status(5800)
        SQL1 = "CREATE TABLE [Weekly Figures] ([Animal Number] LONG"
        SQL1 = SQL1 & ",[Lactation Number] INTEGER, [Type] INTEGER"
        SQL1 = SQL1 & ",[Sequence] INTEGER, [Value] SINGLE"
        ' One row per animal, lactation, figure type and sequence, so a lactation can hold a
        ' series of values for each type.
        SQL1 = SQL1 & ",CONSTRAINT [Main Index] PRIMARY KEY ([Animal Number],[Lactation Number],[Type],[Sequence]))"
        NewBusiness.Execute(SQL1)
    End Sub

    Sub Create_WeeklyStatistics()
        '*
        '* Create weekly statistics table
        '*
        Dim i As Short
        Dim SQL1 As String

        Update_Status(5900)
        SQL1 = "CREATE TABLE [Weekly Statistics] ([Date] DATETIME"
        ' Str puts a leading space before a positive number, so the columns are named "Value 1"
        ' through "Value 56", with a space; code reading them must use that spelling.
        For i = 1 To 56
            SQL1 = SQL1 & ",[Value" & Str(i) & "] SINGLE"
        Next i
        SQL1 = SQL1 & ",CONSTRAINT [Main Index] PRIMARY KEY ([Date]))"
        NewBusiness.Execute(SQL1)
    End Sub

    Sub Create_Weighings()
        '*
        '* Create weighings table
        '*
        Dim SQL1 As String

        Update_Status(6000)
        SQL1 = "CREATE TABLE [Weighings] ([Animal Number] LONG"
        SQL1 = SQL1 & ",[Date] DATETIME, [Sequence] INTEGER"
        SQL1 = SQL1 & ",[Weight Type] INTEGER, [Weight] SINGLE"
        SQL1 = SQL1 & ",[Creep Fed] INTEGER, [Comment] TEXT (30)"
        ' Date plus Sequence in the key allows several weighings of one animal on the same day.
        SQL1 = SQL1 & ",CONSTRAINT [Main Index] PRIMARY KEY ([Animal Number],[Date],[Sequence]))"
        NewBusiness.Execute(SQL1)

        SQL1 = "CREATE INDEX [Animal Index] ON [Weighings] ([Animal Number])"
        NewBusiness.Execute(SQL1)
    End Sub

    Sub Create_YieldBreakdowns()
        '*
        '* Create yield breakdowns table
        '*
        Dim i As Short
        Dim SQL1 As String

        Update_Status(6100)
        SQL1 = "CREATE TABLE [Yield Breakdowns] ([Set Number] TEXT (6)"
        SQL1 = SQL1 & ",[Type] INTEGER, [Sequence] INTEGER"
        ' As in Create_WeeklyStatistics, Str yields "Value 1" to "Value 12", followed by a
        ' separate Total Value column.
        For i = 1 To 12                                     '12 months
            SQL1 = SQL1 & ",[Value" & Str(i) & "] SINGLE"
        Next i
        SQL1 = SQL1 & ",[Total Value] SINGLE"
        SQL1 = SQL1 & ",CONSTRAINT [Main Index] PRIMARY KEY ([Set Number],[Type],[Sequence]))"
        NewBusiness.Execute(SQL1)

        SQL1 = "CREATE INDEX [Set Index] ON [Yield Breakdowns] ([Set Number])"
        NewBusiness.Execute(SQL1)
    End Sub

    Sub Create_YieldBreakdownSets()
        '*
        '* Create yield breakdown sets table with a default set
        '*
        Dim SQL1 As String

        Update_Status(6200)
        SQL1 = "CREATE TABLE [Yield Breakdown Sets] ([Set Number] TEXT (6)"
        SQL1 = SQL1 & ", [Desc] TEXT (32), [Omit from Occurrences] INTEGER"
        SQL1 = SQL1 & ",CONSTRAINT [Main Index] PRIMARY KEY ([Set Number]))"
        NewBusiness.Execute(SQL1)

        SQL1 = "INSERT INTO [Yield Breakdown Sets] ([Set Number],[Desc],[Omit from Occurrences])"
        ' The default set number "0000" is padded to "0000" plus two spaces so it fills the TEXT
        ' (6) key, matching other padded set numbers.
        SQL1 = SQL1 & " VALUES ('" & LSet("0000", 6) & "','" & LSet("Default", 32) & "',0)"
        NewBusiness.Execute(SQL1)
    End Sub

    Sub Create_YieldParameters()
        '*
        '* Create yield parameters table
        '*
        Dim SQL1 As String

        Update_Status(6300)
        ' A single row holding two dates, both seeded to today.
        SQL1 = "CREATE TABLE [Yield Parameters] ([Yield Date] DATETIME, [Prediction Date] DATETIME)"
        NewBusiness.Execute(SQL1)

        SQL1 = "INSERT INTO [Yield Parameters] ([Yield Date],[Prediction Date])"
        SQL1 = SQL1 & " VALUES (#" & Format_Date(Today) & "#,#" & Format_Date(Today) & "#)"
        NewBusiness.Execute(SQL1)
    End Sub

    Sub Create_Yields(ByVal TableX As String, ByVal Mx As Short, ByVal Options As Short)
        '*
        '* Create yield tables (milk, concentrates, feeds, milkbcs, concbcs and gower)
        '*
        '* ie. TableX = yields table name, Mx = # of months stored
        '* *   Options = # of parameters for each month
        '*
        Dim i As Short
        Dim SQL1 As String

        Update_Status(6400)
        ' One table per call with Mx value columns named "Value 1", "Value 2" and so on; if Mx is
        ' 0 or less the loop does not run and only Type and Sequence are created.
        SQL1 = "CREATE TABLE [" & TableX & "] ([Type] INTEGER"
        SQL1 = SQL1 & ",[Sequence] INTEGER"
        For i = 1 To Mx
            SQL1 = SQL1 & ",[Value" & Str(i) & "] SINGLE"
        Next i
        SQL1 = SQL1 & ",CONSTRAINT [Main Index] PRIMARY KEY ([Type],[Sequence]))"
        NewBusiness.Execute(SQL1)

        SQL1 = "CREATE INDEX [Type Index] ON [" & TableX & "] ([Type])"
        NewBusiness.Execute(SQL1)
    End Sub

    Sub Delete_Directory(ByVal Directory As String)
        '*
        '* Delete the specified directory
        '*
        My.Computer.FileSystem.DeleteDirectory(Directory, FileIO.DeleteDirectoryOption.DeleteAllContents)
        ' DeleteAllContents removes files and subdirectories along with the directory itself; the
        ' check call that follows runs only when sqlActive is set.
        If sqlActive Then checkSQL()
    End Sub

    Sub Delete_File(ByVal FileName As String)
        '*
        '* Delete the specified file if it exists
        '*
        If My.Computer.FileSystem.FileExists(FileName) Then
            ' The existence test makes a missing file a silent no-op; the file bypasses the
            ' Recycle Bin, and a dialog appears only if the delete fails.
            My.Computer.FileSystem.DeleteFile(FileName, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently)
        End If
    End Sub

    Sub Delete_RegistryKey(ByVal strKey As String)
        '*
        '* Delete the specified value name from the Windows Registry
        '*
        Dim RegKey As RegistryKey = Registry.CurrentUser.OpenSubKey(REG_KEY, True)
        If RegKey IsNot Nothing Then
            ' Passing False stops DeleteValue from throwing when the named value does not exist.
            RegKey.DeleteValue(strKey, False)
            RegKey.Close()
        End If
    End Sub

    ''' <summary>
    ''' Needs an active form to centre on; TableName is set before the dialog opens. If the dialog
    ''' is not closed with OK, the caller's Item is used unchanged and goes through the same
    ''' extraction below.
    ''' </summary>
    Function Find_Item(ByVal Table_Name As String, ByVal Item As String) As String
        '*
        '* Find an animal or a group from the specified table
        '*
        TableName = Table_Name                                  'Set the working table
        'Set the location of the form
        frmFind.Left = CInt(Form.ActiveForm.Left + ((Form.ActiveForm.Width - frmFind.Width) / 2))
        ' Centres the dialog over the active form: a form at Left 100 and Width 800 with a dialog
        ' 400 wide gives Left 100 + (800 - 400) / 2 = 300.
        frmFind.Top = CInt(Form.ActiveForm.Top + ((Form.ActiveForm.Height - frmFind.Height) / 2))
        'Show the form
        If frmFind.ShowDialog = DialogResult.OK Then
            Item = CStr(frmFind.ListBox1.SelectedItem)
        End If
        frmFind.Dispose()                                       'Remove the form from memory
        ' The result is characters 71 to 80 of the line with spaces trimmed; a line shorter than
        ' 71 characters gives an empty string.
        Find_Item = Trim(Mid(Item, 71, 10))                     'Return the ear number/group name
    End Function

    Function Format_Date(ByVal Date1 As Date) As String
        '*
        '* Convert a date to mm/dd/yyyy format
        '*
        Format_Date = Format(Date1, "MM\/dd\/yyyy")
    End Function

End Module
