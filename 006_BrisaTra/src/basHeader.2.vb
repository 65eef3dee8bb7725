Imports System.IO
Imports ADODB
Imports System.ServiceProcess
Imports Microsoft.Win32

Partial Module basHeader
    ''' <summary>
    ''' Builds one CREATE TABLE statement for the Calvings table by string concatenation and runs
    ''' it. It then adds five secondary indexes with separate statements. Each index statement needs
    ''' the table to exist, so the CREATE TABLE must run first.
    ''' </summary>
    Sub Create_Calvings()
        'Create a new Calvings table
        Dim strSQL As String, NAB As Short, strName As String

        ' The status number passed here rises by 100 in each later routine of this module, from
        ' 900 here to 2900 in Create_Health.
        Update_Status(900)
        ' The column list starts without a leading comma and every later fragment begins with one,
        ' so the fragments must be appended in this order for the SQL to stay well formed.
        strSQL = "CREATE TABLE [Calvings] ([Animal Number] LONG"
        strSQL = strSQL & ",[Date] DATETIME, [Sequence] INTEGER"
        strSQL = strSQL & ",[No of Calves] INTEGER, [Score Code] TEXT (6)"
        strSQL = strSQL & ",[Bull Used] LONG, [Cow Docility] INTEGER"
        strSQL = strSQL & ",[Caesarean] INT, [Malpresentation] INTEGER"
        ' Adds seven columns for each of three calves, 21 in all, so one calving record can hold
        ' up to three calves.
        For NAB = 1 To 3
            ' Str puts a leading space before a positive number. So NAB = 2 gives "Calf 2", and
            ' the columns become [Calf 2 ID], [Calf 2 Tag] and so on; any code that reads these
            ' columns must use the same spaced names.
            strName = "Calf" & Str(NAB)
            strSQL = strSQL & ",[" & strName & " ID] TEXT (10)"
            strSQL = strSQL & ",[" & strName & " Tag] TEXT (20)"
            strSQL = strSQL & ",[" & strName & " Sex] INTEGER"
            strSQL = strSQL & ",[" & strName & " Colour] TEXT (6)"
            strSQL = strSQL & ",[" & strName & " Vigour] INTEGER"
            strSQL = strSQL & ",[" & strName & " Size] INTEGER"
            strSQL = strSQL & ",[" & strName & " Status] INTEGER"
        Next
        strSQL = strSQL & ",[Peak Yield] SINGLE, [Total Yield] SINGLE"
        strSQL = strSQL & ",[305 Day Yield] SINGLE, [Butterfat] SINGLE"
        strSQL = strSQL & ",[Protein] SINGLE, [Lactose] SINGLE"
        strSQL = strSQL & ",[Cell Count] SINGLE, [Times Milked] INTEGER"
        strSQL = strSQL & ",[Production Index] SINGLE, [Dried Off] DATETIME"
        strSQL = strSQL & ",[Comment] TEXT (30)"
        ' The key joins animal, date and sequence, so one animal can have several calvings on the
        ' same date if each has its own Sequence. The closing bracket after the constraint ends
        ' the column list.
        strSQL = strSQL & ",CONSTRAINT [Main Index] PRIMARY KEY ([Animal Number],[Date],[Sequence]))"
        ' Only after this succeeds do the later CREATE INDEX statements have a table to attach to.
        NewBusiness.Execute(strSQL)

        'Create an index by animal number
        strSQL = "CREATE INDEX [Animal Index] On [Calvings] ([Animal Number])"
        NewBusiness.Execute(strSQL)

        'Create three indexes by calf tag number
        For NAB = 1 To 3
            ' Builds [Calf 1 Index] on [Calf 1 Tag] through [Calf 3 Index] on [Calf 3 Tag], with
            ' the space Str inserts. A calf can then be looked up by tag whichever of the three
            ' slots holds it.
            strSQL = "CREATE INDEX [Calf" & Str(NAB) & " Index] On [Calvings] ([Calf" & Str(NAB) & " Tag])"
            NewBusiness.Execute(strSQL)
        Next

        'Create an index by bull used at insemination
        strSQL = "CREATE INDEX [Bull Index] On [Calvings] ([Bull Used])"
        NewBusiness.Execute(strSQL)

        'Create index by score code
        strSQL = "CREATE INDEX [Score Index] On [Calvings] ([Score Code])"
        NewBusiness.Execute(strSQL)

    End Sub
    ''' <summary>
    ''' Creates one code table named by TableX, with a Code key and a 20-character Desc, then
    ''' appends extra columns picked by Options. RecType 0 makes Code a six-character text key and
    ''' adds an [Omit from Occurrences] column. Any other RecType makes Code an INTEGER and leaves
    ''' that column out. For example, ("Drug Codes", 0, 1) gives a text Code, the batch columns, the
    ''' omit column and an index on Unit Code.
    ''' </summary>
    Sub Create_Code(ByVal TableX As String, ByVal RecType As Short, ByVal Options As Short)
        'Create a new Code file
        'RecType = 0 (numbers up to 99999), 1 (numbers up to 999999999)
        'Options:-
        '0: no options 
        '1: Batch Number(s) and unit code
        '2: Milk prices
        '3: Dates of PD reset
        '4: HO addresses
        '5: Units
        '6: Cow culling occurrence
        '7: Haulier details
        '8: Calving ease and score
        '9: Flag Disposal Reasons format
        '10: Additions and deductions
        Dim strSQL As String, NAB As Short

        strSQL = "CREATE TABLE [" & TableX & "] ([Code]"
        If RecType = 0 Then
            strSQL = strSQL & " TEXT (6)"
        Else
            strSQL = strSQL & " INTEGER"
        End If
        strSQL = strSQL & ",[Desc] TEXT (20)"
        ' Options 0, or any value outside 1 to 10, matches no Case, so only Code, Desc and, for
        ' RecType 0, the omit column are created.
        Select Case Options
            Case 1
                strSQL = strSQL & ",[Unit Code] TEXT (6), [Batch Number] TEXT (20)"
                strSQL = strSQL & ",[Expiry] DATETIME, [Beef Withdrawal] INTEGER"
                strSQL = strSQL & ",[Milk Withdrawal] INTEGER, [Cost] SINGLE"
            Case 2
                strSQL = strSQL & ",[Times Milked] INTEGER, [Parlour Concs for Heifers] SINGLE"
                strSQL = strSQL & ",[Parlour Concs for Cows] SINGLE, [Total Milk] SINGLE"
                strSQL = strSQL & ",[Total Cows] INTEGER, [Total Concs] SINGLE"
                strSQL = strSQL & ",[Cost of Concs] SINGLE, [Total Other Concs] SINGLE"
                strSQL = strSQL & ",[Cost of Other Concs] SINGLE, [Milk Correction] SINGLE"
                strSQL = strSQL & ",[Parlour Concs] SINGLE, [Parlour Concs Value] SINGLE"
                strSQL = strSQL & ",[Other Concs] SINGLE, [Other Concs Value] SINGLE"
            Case 3
                strSQL = strSQL & ",[Start Date] DATETIME, [Total Services] INTEGER"
                strSQL = strSQL & ",[Total Positives] INTEGER, [Total Negatives] INTEGER"
                strSQL = strSQL & ",[Total Wastes] INTEGER, [Total PD Positives] INTEGER"
                strSQL = strSQL & ",[Total PD Negatives] INTEGER, [Comment] TEXT (30)"
            Case 4
                ' Adds four address columns, named [Address 1] to [Address 4] because of the space
                ' Str adds.
                For NAB = 1 To 4
                    strSQL = strSQL & ",[Address" & Str(NAB) & "] TEXT (32)"
                Next
                strSQL = strSQL & ",[Holding Number] TEXT (15), [Herd Number] INTEGER"
                strSQL = strSQL & ",[Location Type] INTEGER"
            Case 5
                strSQL = strSQL & ",[Units] TEXT (10)"
            Case 6
                strSQL = strSQL & ",[Eligible for SPS] INTEGER, [Disposal Reason] TEXT (6)"
            Case 7
                strSQL = strSQL & ",[Vehicle Number] TEXT (15)"
            Case 8
                strSQL = strSQL & ",[Calving Ease] INTEGER, [Calving Score] INTEGER"
            Case 9
                strSQL = strSQL & ",[BES Ref No] INTEGER"
            Case 10
                strSQL = strSQL & ",[Deduction] INTEGER, [VAT Applies] INTEGER"
        End Select
        ' This column depends on RecType, not Options, so every text-keyed code table gets it
        ' whatever extra columns were added above.
        If RecType = 0 Then
            strSQL = strSQL & ",[Omit from Occurrences] INTEGER"
        End If
        ' The constraint closes the column list, so it must be the last fragment appended before
        ' the table is created.
        strSQL = strSQL & ",CONSTRAINT [Main Index] PRIMARY KEY ([Code]))"
        NewBusiness.Execute(strSQL)

        'If batch numbers create an index on the unit code
        If Options = 1 Then
            strSQL = "CREATE INDEX [Unit Index] On [" & TableX & "] ([Unit Code])"
            NewBusiness.Execute(strSQL)
        End If

    End Sub
    ''' <summary>
    ''' Sets up the code tables in two passes. Nine tables are created empty through Create_Code.
    ''' The rest go through Set_Code, which is given the open CATCODE.DAT file along with the same
    ''' name, RecType and Options arguments that Create_Code takes.
    ''' </summary>
    Sub Create_Codes()
        'Create new Code files and insert records

        'Create new Code files with one record for each code type
        Update_Status(1000)
        ' The RecType and Options passed here decide each table's key type and extra columns, as
        ' worked out in Create_Code. For example, Additions and Deductions gets an INTEGER key and
        ' the Deduction and VAT Applies columns, but no omit column.
        Create_Code("Alert Codes", 1, 0)
        Create_Code("Drug Codes", 0, 1)
        Create_Code("Group Codes", 0, 2)
        Create_Code("Haulier Codes", 0, 7)
        Create_Code("Health Codes", 0, 0)
        Create_Code("Herd Numbers", 1, 0)
        Create_Code("Inseminator Records", 0, 3)
        Create_Code("Location Codes", 0, 4)
        Create_Code("Additions and Deductions", 1, 10)

        'Insert one record into each code file from a flat file
        CODE_FILE = PROG_PATH & "DAT\" & "CATCODE.DAT"

        ' FreeFile returns a file number not currently in use, so this handle does not collide
        ' with any other file the program has open.
        Dim FileNum As Short : FileNum = FreeFile()
        ' The file is opened for sequential input, so it is read from the start forward and cannot
        ' be written through this handle.
        FileOpen(FileNum, CODE_FILE, OpenMode.Input)

        ' Every Set_Code call shares one handle opened for sequential input, so any reading a call
        ' does moves the position seen by the next call. The order of these calls therefore has to
        ' match the order of the data in the file.
        Set_Code(FileNum, "Analysis Type", 1, 5)
        Set_Code(FileNum, "Breed Codes", 0, 0)
        Set_Code(FileNum, "Bull Type", 1, 0)
        Set_Code(FileNum, "Calf Status", 1, 0)
        Set_Code(FileNum, "Calving Codes", 0, 8)
        Set_Code(FileNum, "CCD Status", 1, 0)
        Set_Code(FileNum, "Colour Codes", 0, 0)
        Set_Code(FileNum, "Cull Codes", 0, 6)
        Set_Code(FileNum, "Feed Type", 0, 0)
        Set_Code(FileNum, "Method Used", 1, 0)
        Set_Code(FileNum, "Movement Status", 1, 0)
        Set_Code(FileNum, "Options", 1, 0)
        Set_Code(FileNum, "Passport Type", 1, 0)
        Set_Code(FileNum, "PD Results", 1, 0)
        Set_Code(FileNum, "Premium Status", 1, 0)
        Set_Code(FileNum, "Sale Type", 0, 0)
        Set_Code(FileNum, "Service Type", 1, 0)
        Set_Code(FileNum, "Sex", 1, 0)
        Set_Code(FileNum, "Status", 1, 0)
        Set_Code(FileNum, "Sub Status", 1, 0)
        Set_Code(FileNum, "Unit Codes", 0, 0)
        Set_Code(FileNum, "Tags Lost", 1, 0)
        Set_Code(FileNum, "Calf Vigour", 1, 0)
        Set_Code(FileNum, "Calf Size", 1, 0)
        Set_Code(FileNum, "Cow Docility", 1, 0)
        Set_Code(FileNum, "Society Status", 1, 0)
        Set_Code(FileNum, "Horn Codes", 1, 0)
        Set_Code(FileNum, "BES Status", 1, 0)
        Set_Code(FileNum, "Weight Type", 1, 0)
        Set_Code(FileNum, "Disposal Reasons", 0, 9)
        Set_Code(FileNum, "DNA/SNP Test Type", 1, 0)
        ' The file is closed only after the last Set_Code call, since each earlier call still
        ' needs the open handle.
        FileClose(FileNum)

    End Sub
    Sub Create_DailyMilk()
        'Create a new daily milk table
        Dim strSQL As String : Update_Status(1100)
        ' Date alone is the primary key, so Daily Milk holds at most one row per date.
        strSQL = "CREATE TABLE [Daily Milk] ([Date] DATETIME"
        strSQL = strSQL & ",[Total Milk] SINGLE, [Total Concs] SINGLE"
        strSQL = strSQL & ",CONSTRAINT [Main Index] PRIMARY KEY ([Date]))"
        NewBusiness.Execute(strSQL)

    End Sub
    Sub Create_EmailParameters()
        'Create a new Email Parameters table
        Dim strSQL As String : Update_Status(1200)

        ' Creates the Email Parameters table keyed by a six-character Breed Code, then inserts one
        ' default row.
        strSQL = "CREATE TABLE [Email Parameters] ([Breed Code] TEXT (6)"
        strSQL = strSQL & ",[Email Documents] INTEGER, [SMTP Mail Server] TEXT (50)"
        strSQL = strSQL & ",[Authentication Required] INTEGER, [Username] TEXT (50)"
        strSQL = strSQL & ",[Password] TEXT (50), [Port Number] INTEGER"
        strSQL = strSQL & ",[Encryption Method] INTEGER, [Source Address] TEXT (50)"
        strSQL = strSQL & ",[Destination Address] TEXT (50), [Carbon Copy Address] TEXT (50)"
        strSQL = strSQL & ",CONSTRAINT [Main Index] PRIMARY KEY ([Breed Code]))"
        NewBusiness.Execute(strSQL)

        'Insert a single record for defaults
        strSQL = "INSERT INTO [Email Parameters] ([Breed Code],[Email Documents]"
        strSQL = strSQL & ",[SMTP Mail Server],[Authentication Required],[Username]"
        strSQL = strSQL & ",[Password],[Port Number],[Encryption Method],[Source Address]"
        strSQL = strSQL & ",[Destination Address],[Carbon Copy Address])"
        ' Text columns are filled with spaces sized to each column's width. The default row's key
        ' is six spaces, and the server, user, password and address fields are 50 spaces each.
        strSQL = strSQL & " VALUES ('" & Space(6) & "',1,'" & Space(50) & "'"
        ' Authentication Required and Encryption Method start at 0, Email Documents at 1 and Port
        ' Number at 25, the usual SMTP port. The values follow the column order of the INSERT list
        ' above.
        strSQL = strSQL & ",0,'" & Space(50) & "','" & Space(50) & "',25,0"
        strSQL = strSQL & ",'" & Space(50) & "','" & Space(50) & "','" & Space(50) & "')"
        NewBusiness.Execute(strSQL)

    End Sub
    Sub Create_FeedAnalysis()
        'Create a new Feed Analysis table
        Dim strSQL As String : Update_Status(1300)
        ' Feed code and analysis code together form the key, so a feed holds at most one Value per
        ' analysis code.
        strSQL = "CREATE TABLE [Feed Analysis] ([Feed Code] TEXT (6)"
        strSQL = strSQL & ",[Analysis Code] INTEGER ,[Value] Double"
        strSQL = strSQL & ",CONSTRAINT [Main Index] PRIMARY KEY ([Feed Code],[Analysis Code]))"
        NewBusiness.Execute(strSQL)

    End Sub
    Sub Create_FeedBudgets()
        'Create a new Feed Budgets table
        Dim strSQL As String : Update_Status(1400)
        ' Sequence in the key lets one group list several feed lines. The two indexes let rows be
        ' found by group or by feed alone.
        strSQL = "CREATE TABLE [Feed Budgets] ([Group Code] TEXT (6)"
        strSQL = strSQL & ",[Sequence] INTEGER, [Feed Code] TEXT (6)"
        strSQL = strSQL & ",[Actual Quantity] SINGLE, [Budget Quantity] SINGLE"
        strSQL = strSQL & ",[Price] SINGLE"
        strSQL = strSQL & ",CONSTRAINT [Main Index] PRIMARY KEY ([Group Code],[Sequence]))"
        NewBusiness.Execute(strSQL)
        strSQL = "CREATE INDEX [Group Index] On [Feed Budgets] ([Group Code])"
        NewBusiness.Execute(strSQL)
        strSQL = "CREATE INDEX [Feed Index] On [Feed Budgets] ([Feed Code])"
        NewBusiness.Execute(strSQL)

    End Sub
    Sub Create_FeedParameters()
        'Create a new Feed Parameters table and insert a blank record
        Dim strSQL As String : Update_Status(1500)
        ' The table has no primary key and is given one all-zero row straight away, so it acts as
        ' a single record of feed totals.
        strSQL = "CREATE TABLE [Feed Parameters] ([Milk Price] SINGLE, [Total Milk] SINGLE"
        strSQL = strSQL & ",[Total Concs] SINGLE, [Cost of Concs] SINGLE, [Total Other Concs] SINGLE"
        strSQL = strSQL & ",[Cost of Other Concs] SINGLE, [Total Other Feeds] SINGLE, [Cost of Other Feeds] SINGLE)"
        NewBusiness.Execute(strSQL)

        strSQL = "INSERT INTO [Feed Parameters] ([Milk Price],[Total Milk],[Total Concs],[Cost of Concs]"
        strSQL = strSQL & ",[Total Other Concs],[Cost of Other Concs],[Total Other Feeds],[Cost of Other Feeds])"
        ' Supplies eight zeros, one per column named in the INSERT list, in the same order.
        strSQL = strSQL & " VALUES (0,0,0,0,0,0,0,0)"
        NewBusiness.Execute(strSQL)

    End Sub
    Sub Create_FeedPlan()
        'Create a new Feed Plan table
        Dim strSQL As String : Update_Status(1600)

        ' Uses the same layout Create_Code produces for a text-keyed code table with no options.
        strSQL = "CREATE TABLE [Feed Plan] ([Code] TEXT (6)"
        strSQL = strSQL & ",[Desc] TEXT (20), [Omit from Occurrences] INTEGER"
        strSQL = strSQL & ",CONSTRAINT [Main Index] PRIMARY KEY ([Code]))"
        NewBusiness.Execute(strSQL)

    End Sub
    Sub Create_FeedPlanDetails()
        'Create a new Feed Plan Details table
        Dim strSQL As String : Update_Status(1700)
        ' A key of plan code plus sequence allows many feed lines per plan, each with separate
        ' quantities for cows, calves and bulls.
        strSQL = "CREATE TABLE [Feed Plan Details] ([Plan Code] TEXT (6)"
        strSQL = strSQL & ",[Sequence] INTEGER, [Feed Code] TEXT (6)"
        strSQL = strSQL & ",[Cows] SINGLE, [Calfs] SINGLE"
        strSQL = strSQL & ",[Bulls] SINGLE, [Comment] TEXT (30)"
        strSQL = strSQL & ",CONSTRAINT [Main Index] PRIMARY KEY ([Plan Code],[Sequence]))"
        NewBusiness.Execute(strSQL)
        strSQL = "CREATE INDEX [Plan Index] On [Feed Plan Details] ([Plan Code])"
        NewBusiness.Execute(strSQL)
        strSQL = "CREATE INDEX [Feed Index] On [Feed Plan Details] ([Feed Code])"
        NewBusiness.Execute(strSQL)

    End Sub
    Sub Create_FeedPlanGroups()
        'Create a new Feed Plan Groups table
        Dim strSQL As String : Update_Status(1800)
        strSQL = "CREATE TABLE [Feed Plan Groups] ([Group Code] TEXT (6)"
        strSQL = strSQL & ",[Start Date] DATETIME, [Plan Code] TEXT (6)"
        strSQL = strSQL & ",[End Date] DATETIME, [Comment] TEXT (30)"
        ' The key includes Start Date and Plan Code, so a group can move through several plans
        ' over time. The same group and start date can appear once per plan.
        strSQL = strSQL & ",CONSTRAINT [Main Index] PRIMARY KEY ([Group Code],[Start Date],[Plan Code]))"
        NewBusiness.Execute(strSQL)
        strSQL = "CREATE INDEX [Group Index] On [Feed Plan Groups] ([Group Code])"
        NewBusiness.Execute(strSQL)
        strSQL = "CREATE INDEX [Plan Index] On [Feed Plan Groups] ([Plan Code])"
        NewBusiness.Execute(strSQL)

    End Sub
    Sub Create_FeedPrices()
        'Create a new Feed Prices table
        Dim strSQL As String : Update_Status(1900)
        strSQL = "CREATE TABLE [Feed Prices] ([Feed Code] TEXT (6)"
        strSQL = strSQL & ",[Date] DATETIME, [Price] SINGLE"
        ' Feed and date form the key, so each feed keeps a price history with at most one price
        ' per day.
        strSQL = strSQL & ",CONSTRAINT [Main Index] PRIMARY KEY ([Feed Code],[Date]))"
        NewBusiness.Execute(strSQL)

    End Sub
    Sub Create_Feeds()
        'Create a new Feeds table
        Dim strSQL As String : Update_Status(2000)
        strSQL = "CREATE TABLE [Feeds] ([Code] TEXT (6)"
        ' [Feed Type] and [Analysis Type] hold a single character each.
        strSQL = strSQL & ",[Desc] TEXT (20), [Feed Type] TEXT (1)"
        strSQL = strSQL & ",[Analysis Type] TEXT (1), [Price] SINGLE"
        strSQL = strSQL & ",[Omit from Occurrences] INTEGER"
        strSQL = strSQL & ",CONSTRAINT [Main Index] PRIMARY KEY ([Code]))"
        NewBusiness.Execute(strSQL)

    End Sub
    Sub Create_FeedStatistics()
        'Create a new Feed Statistics table
        Dim strSQL As String : Update_Status(2100)
        strSQL = "CREATE TABLE [Feed Statistics] ([Date] DATETIME"
        strSQL = strSQL & ",[Group Code] TEXT (6), [Total Cows] INTEGER"
        strSQL = strSQL & ",[Total Milk] SINGLE, [Total Concs] SINGLE"
        strSQL = strSQL & ",[Cost of Concs] SINGLE, [Total Other Feeds] SINGLE"
        strSQL = strSQL & ",[Cost of Other Feeds] SINGLE, [Milk Value] SINGLE"
        ' Allows one row per date and group code. The extra index supports lookups by group code
        ' alone, since Group Code is not the leading key column.
        strSQL = strSQL & ",CONSTRAINT [Main Index] PRIMARY KEY ([Date],[Group Code]))"
        NewBusiness.Execute(strSQL)
        strSQL = "CREATE INDEX [Group Index] On [Feed Statistics] ([Group Code])"
        NewBusiness.Execute(strSQL)
    End Sub
    Sub Create_FeedUsage()
        'Create a new Feed Usage table
        Dim strSQL As String : Update_Status(2200)
        strSQL = "CREATE TABLE [Feed Usage] ([Feed Code] TEXT (6)"
        strSQL = strSQL & ",[Actual Quantity] SINGLE, [Budget Quantity] SINGLE"
        strSQL = strSQL & ",[Price] SINGLE, [Value] SINGLE"
        ' Allows one row per feed code, holding its actual and budget quantities with price and
        ' value.
        strSQL = strSQL & ",CONSTRAINT [Main Index] PRIMARY KEY ([Feed Code]))"
        NewBusiness.Execute(strSQL)

    End Sub
    Sub Create_FertilityStatistics()
        'Create a new Fertility Statistics table
        Dim strSQL As String, NAB As Short
        Update_Status(2300)

        ' Builds 84 integer columns named [Value 1] to [Value 84]. Every loop pass ends with a
        ' comma, so a final column is needed to close the list, and [Dummy] fills that place.
        strSQL = "CREATE TABLE [Fertility Statistics] ("
        For NAB = 1 To 84
            strSQL = strSQL & "[Value" & Str(NAB) & "] INTEGER,"
        Next
        strSQL = strSQL & "[Dummy] TEXT (1))"
        ' No row is inserted here, so this table starts empty, unlike Forage Parameters and
        ' Headings.
        NewBusiness.Execute(strSQL)

    End Sub
    Sub Create_ForageParameters()
        'Create a new Forage Parameters table
        Dim strSQL As String, NAB As Short : Update_Status(2400)
        ' Uses the same trailing-comma pattern as Fertility Statistics: twelve SINGLE columns,
        ' [Month 1] to [Month 12], then [Dummy] to end the list.
        strSQL = "CREATE TABLE [Forage Parameters] ("
        For NAB = 1 To 12
            strSQL = strSQL & "[Month" & Str(NAB) & "] SINGLE,"
        Next
        strSQL = strSQL & "[Dummy] TEXT (1))"
        NewBusiness.Execute(strSQL)

        'Insert records
        strSQL = "INSERT INTO [Forage Parameters] ("
        ' The INSERT names the same twelve columns plus Dummy, then supplies twelve zeros and a
        ' single space, so the one row starts with every month at 0.
        For NAB = 1 To 12
            strSQL = strSQL & "[Month" & Str(NAB) & "],"
        Next
        strSQL = strSQL & "[Dummy]) VALUES ("
        For NAB = 1 To 12
            strSQL = strSQL & "0,"
        Next
        strSQL = strSQL & "'" & Space(1) & "')"
        NewBusiness.Execute(strSQL)

    End Sub
    Sub Create_Groups()
        'Create new Groups table
        Dim strSQL As String : Update_Status(2500)
        ' Movement history uses the same animal, date and sequence key as Calvings, so several
        ' moves on one date are kept apart by Sequence.
        strSQL = "CREATE TABLE [Groups] ([Animal Number] LONG"
        strSQL = strSQL & ",[Date] DATETIME, [Sequence] INTEGER"
        strSQL = strSQL & ",[Moved From] TEXT (6), [Moved To] TEXT (6)"
        strSQL = strSQL & ",[Haulier] TEXT (6), [Vehicle Number] TEXT (15)"
        strSQL = strSQL & ",[Registered] INTEGER, [Comment] TEXT (30)"
        strSQL = strSQL & ",CONSTRAINT [Main Index] PRIMARY KEY ([Animal Number],[Date],[Sequence]))"
        NewBusiness.Execute(strSQL)
        strSQL = "CREATE INDEX [Animal Index] ON [Groups] ([Animal Number])"
        NewBusiness.Execute(strSQL)
        ' The indexes on Moved From and Moved To allow lookups by either the source or the
        ' destination code.
        strSQL = "CREATE INDEX [From Index] ON [Groups] ([Moved From])"
        NewBusiness.Execute(strSQL)
        strSQL = "CREATE INDEX [To Index] ON [Groups] ([Moved To])"
        NewBusiness.Execute(strSQL)

    End Sub
    Sub Create_GroupStatistics()
        'Create new Group Statistics table
        Dim strSQL As String : Update_Status(2600)
        strSQL = "CREATE TABLE [Group Statistics] ([Date] DATETIME"
        strSQL = strSQL & ",[Group Code] TEXT (6), [Total Milk] SINGLE"
        strSQL = strSQL & ",[Total Cows] INTEGER, [Total Concs] SINGLE"
        strSQL = strSQL & ",CONSTRAINT [Main Index] PRIMARY KEY ([Date],[Group Code]))"
        NewBusiness.Execute(strSQL)
        ' Date is the leading key column and Group Code the second. Separate indexes on each let
        ' either one be searched on its own.
        strSQL = "CREATE INDEX [Date Index] ON [Group Statistics] ([Date])"
        NewBusiness.Execute(strSQL)
        strSQL = "CREATE INDEX [Group Index] ON [Group Statistics] ([Group Code])"
        NewBusiness.Execute(strSQL)

    End Sub
    Sub Create_Headings()
        'Create a new Headings table
        Dim strSQL As String, NAB As Short : Update_Status(2700)

        strSQL = "CREATE TABLE [Headings] ("
        For NAB = 1 To 5
            strSQL = strSQL & "[Heading" & Str(NAB) & "] TEXT (64),"
        Next
        strSQL = strSQL & "[Copyright] TEXT (64))"
        NewBusiness.Execute(strSQL)

        'Insert a single record with the copyright
        strSQL = "INSERT INTO [Headings] ("
        For NAB = 1 To 5
            strSQL = strSQL & "[Heading" & Str(NAB) & "],"
        Next
        strSQL = strSQL & "[Copyright]) VALUES ("
        For NAB = 1 To 5
            strSQL = strSQL & "'" & Space(64) & "',"
        Next
        strSQL = strSQL & "'" & LSet(COPYRIGHT, 64) & "')"
        NewBusiness.Execute(strSQL)

    End Sub
    Sub Create_Health()
        'Create a new Health table
        Dim strSQL As String : Update_Status(2800)
        ' Treatment records use the animal, date and sequence key, so one animal can receive
        ' several treatments on one date.
        strSQL = "CREATE TABLE [Health] ([Animal Number] LONG"
        strSQL = strSQL & ",[Date] DATETIME, [Sequence] INTEGER"
        strSQL = strSQL & ",[Health Code] TEXT (6), [Drug Code] TEXT (6)"
        strSQL = strSQL & ",[Quantity] SINGLE, [Duration] INTEGER"
        strSQL = strSQL & ",[Total Quantity] SINGLE, [Cost] SINGLE"
        ' Batch Number, Expiry and the two withdrawal columns match those Create_Code adds to a
        ' code table for option 1.
        strSQL = strSQL & ",[Batch ID] INTEGER, [Batch Number] TEXT (20)"
        strSQL = strSQL & ",[Expiry] DATETIME, [Beef Withdrawal] INTEGER"
        strSQL = strSQL & ",[Milk Withdrawal] INTEGER, [Person] TEXT (10)"
        strSQL = strSQL & ",[Comment] TEXT (30)"
        strSQL = strSQL & ",CONSTRAINT [Main Index] PRIMARY KEY ([Animal Number],[Date],[Sequence]))"
        NewBusiness.Execute(strSQL)
        strSQL = "CREATE INDEX [Animal Index] ON [Health] ([Animal Number])"
        NewBusiness.Execute(strSQL)
        strSQL = "CREATE INDEX [Health Index] ON [Health] ([Health Code])"
        NewBusiness.Execute(strSQL)
        strSQL = "CREATE INDEX [Drug Index] ON [Health] ([Drug Code])"
        NewBusiness.Execute(strSQL)

    End Sub
    Sub Create_HealthPlan()
        'Create a new Health Plan table
        Dim strSQL As String : Update_Status(2900)
        ' The Occurrence, Cows, Calfs and Bulls columns and a start and end date extend the usual
        ' text code layout. It keeps the [Omit from Occurrences] column that text-keyed code
        ' tables carry.
        strSQL = "CREATE TABLE [Health Plan] ([Code] TEXT (6)"
        strSQL = strSQL & ",[Desc] TEXT (20), [Occurrence] INTEGER"
        strSQL = strSQL & ",[Cows] INTEGER, [Calfs] INTEGER, [Bulls] INTEGER"
        strSQL = strSQL & ",[Start Date] DATETIME, [End Date] DATETIME"
        strSQL = strSQL & ",[Omit from Occurrences] INTEGER"
        strSQL = strSQL & ",CONSTRAINT [Main Index] PRIMARY KEY ([Code]))"
        NewBusiness.Execute(strSQL)

    End Sub
End Module
