' Builds the tables of a new business database by sending Jet-style SQL DDL, with bracketed names
' for identifiers that contain spaces. Most subs first pass Update_Status a code 100 above the
' previous sub's (3000 to 4900), then run statements on the shared NewBusiness object;
' Create_ImportSettings, Create_InvoiceAdditionsAndDeductions and Create_InvoiceDetails instead
' run on the ADODB connection they are given and report no status. Within each sub the CREATE
' TABLE must run before its CREATE INDEX or INSERT statements, and a second run against the same
' database meets tables that already exist.
Partial Module basHeader

Public Sub Create_HealthPlanDetails()

    Dim SQL As String

    ' The status code is fixed per sub, so moving a sub in the build sequence does not renumber
    ' it.
    Update_Status(3000)
'Create the table, with index
    SQL = "CREATE TABLE [Health Plan Details] ([Plan Code] TEXT (6)"
    SQL = SQL & ",[Sequence] INTEGER, [Health Code] TEXT (6)"
    SQL = SQL & ",[Drug Code] TEXT (6), [Quantity] SINGLE"
    SQL = SQL & ",[Administered] INTEGER, [Cost] SINGLE"
    SQL = SQL & ",[Batch ID] INTEGER, [Batch Number] TEXT (20)"
    SQL = SQL & ",[Expiry] DATETIME, [Beef Withdrawal] INTEGER"
    SQL = SQL & ",[Milk Withdrawal] INTEGER, [Person] TEXT (10)"
    SQL = SQL & ",[Comment] TEXT (30)"
    ' The composite key allows one row per plan and sequence, so a plan's steps are ordered by
    ' Sequence.
    SQL = SQL & ",CONSTRAINT [Main Index] PRIMARY KEY ([Plan Code],[Sequence]))"
    NewBusiness.Execute(SQL)

    ' Each index goes on the table just created, so these statements depend on the CREATE TABLE
    ' above having succeeded.
    SQL = "CREATE INDEX [Plan Index] ON [Health Plan Details] ([Plan Code])"
    NewBusiness.Execute(SQL)

    SQL = "CREATE INDEX [Health Index] ON [Health Plan Details] ([Health Code])"
    NewBusiness.Execute(SQL)

    SQL = "CREATE INDEX [Drug Index] ON [Health Plan Details] ([Drug Code])"
    NewBusiness.Execute(SQL)

End Sub
Public Sub Create_HerdMilkAnalysis()

    Dim SQL As String

    Update_Status(3100)
'Create the table, with index
    SQL = "CREATE TABLE [Herd Milk Analysis] ([Date] DATETIME"
    SQL = SQL & ",[Butterfat] SINGLE, [Protein] SINGLE"
    SQL = SQL & ",[Lactose] SINGLE, [Cell Count] SINGLE"
    SQL = SQL & ",[Bacterial Count] SINGLE"
    ' Keying on Date alone allows at most one analysis row per date value.
    SQL = SQL & ",CONSTRAINT [Main Index] PRIMARY KEY ([Date]))"
    NewBusiness.Execute(SQL)

End Sub
Public Sub Create_IACSParameters()

    Dim SQL As String

    ' Creates a one-row settings table that has no key and seeds it below, so readers can expect
    ' exactly one row after creation.
    Update_Status(3200)
'Create the table
    SQL = "CREATE TABLE [IACS Parameters] ([Density Limit] SINGLE"
    SQL = SQL & ",[LUs for Cows] SINGLE, [LUs for Males under 2] SINGLE"
    SQL = SQL & ",[LUs for Males over 2] SINGLE, [LUs for Heifers under 2] SINGLE"
    SQL = SQL & ",[LUs for Heifers over 2] SINGLE, [LUs for Sheep] SINGLE"
    SQL = SQL & ",[Sheep Claimed] INTEGER, [LUs for Dairy Cows] SINGLE"
    SQL = SQL & ",[Dairy Cows Claimed] INTEGER, [Forage Area] SINGLE)"
    NewBusiness.Execute(SQL)

    SQL = "INSERT INTO [IACS Parameters] ([Density Limit],[LUs for Cows],[LUs for Males under 2]"
    SQL = SQL & ",[LUs for Males over 2],[LUs for Heifers under 2],[LUs for Heifers over 2]"
    SQL = SQL & ",[LUs for Sheep],[Sheep Claimed],[LUs for Dairy Cows],[Dairy Cows Claimed],[Forage Area])"
    ' Values pair with the column list in order: density limit 2, cows 1, males under 2 0.6, males
    ' over 2 1, heifers under 2 0.6, heifers over 2 1, sheep 0.15, sheep claimed 0, dairy cows 1,
    ' dairy cows claimed 0, forage area 0.
    SQL = SQL & " VALUES (2,1,0.6,1,0.6,1,0.15,0,1,0,0)"
    NewBusiness.Execute(SQL)

End Sub
''' <summary>
''' Runs on the caller's connection rather than NewBusiness, so the caller chooses the target
''' database and must open it first.
''' </summary>
Public Sub Create_ImportSettings(ByVal conn As ADODB.Connection)

    Dim SQL As String

'Create the table, with index
    SQL = "CREATE TABLE [Import Settings] ([Occurrence] INTEGER"
    SQL = SQL & ",[Sequence] INTEGER, [Heading] TEXT (20)"
    SQL = SQL & ",[Value] INTEGER"
    SQL = SQL & ",CONSTRAINT [Main Index] PRIMARY KEY ([Occurrence],[Sequence]))"
    ' With the ADO connection, a failed statement such as a duplicate table surfaces as a run-time
    ' error to the caller.
    conn.Execute(SQL)

End Sub
Public Sub Create_InvoiceAdditionsAndDeductions(ByVal conn As ADODB.Connection)

    Dim SQL As String

'Create the table, with index
    SQL = "CREATE TABLE [Invoice Additions and Deductions] ([Type] TEXT (1)"
    SQL = SQL & ",[Invoice Number] TEXT (10), [Code] INTEGER"
    SQL = SQL & ",[Animals] INTEGER, [Rate] SINGLE"
    SQL = SQL & ",[Total] SINGLE"
    ' Type, invoice number and code together identify a line, so one invoice can hold many
    ' addition or deduction codes but each code only once.
    SQL = SQL & ",CONSTRAINT [Main Index] PRIMARY KEY ([Type],[Invoice Number],[Code]))"
    conn.Execute(SQL)

End Sub
Public Sub Create_InvoiceDetails(ByVal conn As ADODB.Connection)

    Dim SQL As String

'Create the table, with index
    SQL = "CREATE TABLE [Invoice Details] ([Type] TEXT (1)"
    SQL = SQL & ",[Invoice Number] TEXT (10), [Invoice Date] DATETIME"
    SQL = SQL & ",[Date Moved] DATETIME, [Moved From] TEXT (6)"
    SQL = SQL & ",[Comment] TEXT (30)"
    ' Type is part of the key, so the same invoice number may appear once for each Type letter.
    SQL = SQL & ",CONSTRAINT [Main Index] PRIMARY KEY ([Type],[Invoice Number]))"
    conn.Execute(SQL)

End Sub
Public Sub Create_MilkRecordings()

    Dim Loop1 As Short
    Dim SQL As String

    Update_Status(3300)
'Create the table, with index
    SQL = "CREATE TABLE [Milk Recordings] ([Ear Number] TEXT (10)"
    SQL = SQL & ",[Official Tag] TEXT (20), [Animal Number] LONG"
    SQL = SQL & ",[Group Code] TEXT (6)"
    ' Str puts a leading space before positive numbers, so the columns are named "Recording 1" to
    ' "Recording 3" and queries must use that spaced form.
    For Loop1 = 1 To 3
        SQL = SQL & ",[Recording" & Str(Loop1) & "] SINGLE"
    Next Loop1
    ' Animal Number alone is the key, so each animal has one row holding all three recordings.
    SQL = SQL & ",CONSTRAINT [Main Index] PRIMARY KEY ([Animal Number]))"
    NewBusiness.Execute(SQL)

End Sub
Public Sub Create_MiscValues()

    ' The three prefixes generate four matching columns each, so the CREATE and INSERT loops below
    ' must use the same list.
    Dim BaseType(2) As String
    Dim Loop1 As Short
    Dim SQL As String

    BaseType(0) = "Male"
    BaseType(1) = "Female"
    BaseType(2) = "Bull"
    Update_Status(3400)
'Create the table
    SQL = "CREATE TABLE [Misc Values] ("
    For Loop1 = 0 To 2
        ' The comma is skipped before the first column because the opening parenthesis stands
        ' directly before it.
        If Loop1 > 0 Then
            SQL = SQL & ","
        End If
        SQL = SQL & "[" & BaseType(Loop1) & " Calf Weight] SINGLE"
        SQL = SQL & ",[" & BaseType(Loop1) & " Calf Value] SINGLE"
        SQL = SQL & ",[" & BaseType(Loop1) & " DLWG] SINGLE"
        SQL = SQL & ",[" & BaseType(Loop1) & " Kill Out] SINGLE"
    Next Loop1
    ' The calf columns end without a trailing comma, so this line begins with one.
    SQL = SQL & ",[Pence Kg LWG] SINGLE, [Cow Value] SINGLE"
    SQL = SQL & ",[Bull Value] SINGLE, [Verify Official Tags] INTEGER"
    SQL = SQL & ",[Show Official Tags on Reports] INTEGER, [Sort Animals By Official Tag] INTEGER"
    SQL = SQL & ",[Double Spaced SRP] INTEGER, [Stock Control in Pharmacy] INTEGER"
    SQL = SQL & ",[Go Direct to Animal Records] INTEGER, [Generate Official Tags in Calvings] INTEGER"
    SQL = SQL & ",[Enable Management Groups] INTEGER, [Produce Reports By Group] INTEGER"
    SQL = SQL & ",[Milk Flag] INTEGER, [Record Purchase and Sales Invoices] INTEGER"
    SQL = SQL & ",[Use Traditional lists in Sales Returns] INTEGER)"
    NewBusiness.Execute(SQL)
    SQL = "INSERT INTO [Misc Values] ("
    For Loop1 = 0 To 2
        SQL = SQL & "[" & BaseType(Loop1) & " Calf Weight],[" & BaseType(Loop1) & " Calf Value]"
        ' Each pass ends with a comma, so the fixed names on the next line follow without a
        ' leading one.
        SQL = SQL & ",[" & BaseType(Loop1) & " DLWG],[" & BaseType(Loop1) & " Kill Out],"
    Next Loop1
    SQL = SQL & "[Pence Kg LWG],[Cow Value],[Bull Value],[Verify Official Tags]"
    SQL = SQL & ",[Show Official Tags on Reports],[Sort Animals By Official Tag]"
    SQL = SQL & ",[Double Spaced SRP],[Stock Control in Pharmacy],[Go Direct to Animal Records]"
    ' Column order differs from the CREATE statement, which is harmless because the INSERT names
    ' each column.
    SQL = SQL & ",[Generate Official Tags in Calvings],[Produce Reports By Group]"
    SQL = SQL & ",[Enable Management Groups],[Milk Flag],[Record Purchase and Sales Invoices]"
    SQL = SQL & ",[Use Traditional lists in Sales Returns])"
    ' The first twelve values run Male, Female, Bull with weight 50, value 100, DLWG 0.8, 0.7 or
    ' 0.9, and kill out 0; then pence per kg LWG 0.8, cow value 400, bull value 550 and Verify
    ' Official Tags 1.
    SQL = SQL & " VALUES (50,100,0.8,0,50,100,0.7,0,50,100,0.9,0,0.8,400,550,1"
    ' After Verify Official Tags only Stock Control in Pharmacy is 1; Milk Flag comes from
    ' MilkFlag, which is concatenated straight into the SQL and so must render as a numeric
    ' literal.
    SQL = SQL & ",0,0,0,1,0,0,0,0," & MilkFlag & ",0,0)"
    NewBusiness.Execute(SQL)

End Sub
Public Sub Create_MonthlyAverages()

    Dim Loop1 As Short
    Dim SQL As String

    Update_Status(3500)
'Create the table, with index
    SQL = "CREATE TABLE [Monthly Averages] ([Month] INTEGER"
    ' Builds six pairs named "Quantity 1"/"Value 1" to "Quantity 6"/"Value 6", with Str's leading
    ' space inside each name.
    For Loop1 = 1 To 6
        SQL = SQL & ",[Quantity" & Str(Loop1) & "] INTEGER"
        SQL = SQL & ",[Value" & Str(Loop1) & "] SINGLE"
    Next Loop1
    SQL = SQL & ",[Times Served] INTEGER, [Total Served] INTEGER"
    SQL = SQL & ",[FCI] SINGLE, [Total FCI] INTEGER"
    SQL = SQL & ",CONSTRAINT [Main Index] PRIMARY KEY ([Month]))"
    NewBusiness.Execute(SQL)

End Sub
Public Sub Create_MonthlyFigures()

    Dim SQL As String

    Update_Status(3600)
'Create the table, with index
    SQL = "CREATE TABLE [Monthly Figures] ([Year] INTEGER"
    SQL = SQL & ",[Month] INTEGER, [Sequence] INTEGER"
    SQL = SQL & ",[Total Cows] INTEGER, [Total In Milk] INTEGER"
    SQL = SQL & ",[Total Culled] INTEGER, [Total Purchased] INTEGER"
    SQL = SQL & ",[Total Calvings] INTEGER, [Total Milk] SINGLE"
    SQL = SQL & ",[Total Other Milk] SINGLE, [Milk Quota] SINGLE"
    SQL = SQL & ",[Milk Price] SINGLE, [Butterfat] SINGLE"
    SQL = SQL & ",[Protein] SINGLE, [Lactose] SINGLE"
    SQL = SQL & ",[Cell Count] SINGLE, [Bacterial Count] SINGLE"
    SQL = SQL & ",[Total Concs] SINGLE, [Cost of Concs] SINGLE"
    SQL = SQL & ",[ME of Concs] SINGLE, [DM of Concs] SINGLE"
    SQL = SQL & ",[Total Other Concs] SINGLE, [Cost of Other Concs] SINGLE"
    SQL = SQL & ",[ME of Other Concs] SINGLE, [DM of Other Concs] SINGLE"
    SQL = SQL & ",[Total Other Feeds] SINGLE, [Cost of Other Feeds] SINGLE"
    SQL = SQL & ",[ME of Other Feeds] SINGLE, [DM of Other Feeds] SINGLE"
    ' Sequence in the key lets several rows share one year and month.
    SQL = SQL & ",CONSTRAINT [Main Index] PRIMARY KEY ([Year],[Month],[Sequence]))"
    NewBusiness.Execute(SQL)

End Sub
Public Sub Create_MonthlyPerformance()

    Dim Loop1 As Short
    Dim SQL As String

    Update_Status(3700)
'Create the table
    SQL = "CREATE TABLE [Monthly Performance] ("
    For Loop1 = 1 To 160
        ' Every column is followed by a comma, so the Dummy column is appended last to close the
        ' list without a dangling comma.
        SQL = SQL & "[Value" & Str(Loop1) & "] SINGLE,"
    Next Loop1
    SQL = SQL & "[Dummy] TEXT (1))"
    NewBusiness.Execute(SQL)

End Sub
Public Sub Create_MonthlyYields()

    Dim Loop1 As Short
    Dim SQL As String

    Update_Status(3800)
'Create the table, with index
    SQL = "CREATE TABLE [Monthly Yields] ([Year] INTEGER"
    SQL = SQL & ",[Month] INTEGER, [Sequence] INTEGER"
    ' Twenty-four quantity and value pairs are generated, giving "Quantity 1" to "Quantity 24" and
    ' "Value 1" to "Value 24".
    For Loop1 = 1 To 24
        SQL = SQL & ",[Quantity" & Str(Loop1) & "] INTEGER"
        SQL = SQL & ",[Value" & Str(Loop1) & "] SINGLE"
    Next Loop1
    SQL = SQL & ",[Total Dry] INTEGER, [Total Culled] INTEGER"
    SQL = SQL & ",[Total Purchased] INTEGER, [Total Entries] INTEGER"
    SQL = SQL & ",CONSTRAINT [Main Index] PRIMARY KEY ([Year],[Month],[Sequence]))"
    NewBusiness.Execute(SQL)

End Sub
Public Sub Create_Months()

    Dim Code As Short
    Dim SQL As String

    Update_Status(3900)
'Create the table, with index
    SQL = "CREATE TABLE [Months] ([Code] INTEGER, [Desc] TEXT (20)"
    SQL = SQL & ",CONSTRAINT [Main Index] PRIMARY KEY ([Code]))"
    NewBusiness.Execute(SQL)
    ' Seeds twelve rows, codes 1 to 12, one per month.
    For Code = 1 To 12
        SQL = "INSERT INTO [Months] ([Code],[Desc])"
        ' MonthName follows the system locale, and the first three letters are padded to the
        ' column's 20 characters; in English, code 1 stores "Jan" followed by 17 spaces.
        SQL = SQL & " VALUES (" & Code & ",'" & LSet(Left(MonthName(Code), 3), 20) & "')"
        NewBusiness.Execute(SQL)
    Next Code

End Sub
Public Sub Create_Movements()
    
    Dim SQL As String

    Update_Status(4000)
'Create the table, with indices
    SQL = "CREATE TABLE [Movements] ([Animal Number] LONG"
    SQL = SQL & ",[Date] DATETIME, [Sequence] INTEGER"
    SQL = SQL & ",[Moved From] TEXT (6), [Moved To] TEXT (6)"
    SQL = SQL & ",[Haulier] TEXT (6), [Vehicle Number] TEXT (15)"
    SQL = SQL & ",[Registered] INTEGER, [Comment] TEXT (30)"
    ' Sequence in the key permits more than one movement for the same animal on the same date.
    SQL = SQL & ",CONSTRAINT [Main Index] PRIMARY KEY ([Animal Number],[Date],[Sequence]))"
    NewBusiness.Execute(SQL)
    SQL = "CREATE INDEX [Animal Index] ON [Movements] ([Animal Number])"
    NewBusiness.Execute(SQL)
    SQL = "CREATE INDEX [From Index] ON [Movements] ([Moved From])"
    NewBusiness.Execute(SQL)
    SQL = "CREATE INDEX [To Index] ON [Movements] ([Moved To])"
    NewBusiness.Execute(SQL)

End Sub
Public Sub Create_Notifications()

    Dim SQL As String

    Update_Status(4100)
'Create the table, with index
    SQL = "CREATE TABLE [Notifications] ([Animal Number] LONG"
    SQL = SQL & ",[Type] INTEGER, [Sequence] INTEGER"
    SQL = SQL & ",[Status] INTEGER, [Date Submitted] DATETIME"
    SQL = SQL & ",[Ref No] INTEGER, [Comment] TEXT (30)"
    ' The key allows several notifications of the same type per animal, separated by Sequence.
    SQL = SQL & ",CONSTRAINT [Main Index] PRIMARY KEY ([Animal Number],[Type],[Sequence]))"
    NewBusiness.Execute(SQL)
    SQL = "CREATE INDEX [Animal Index] ON [Notifications] ([Animal Number])"
    NewBusiness.Execute(SQL)

End Sub
Public Sub Create_OtherStatistics()

    Dim Loop1 As Short
    Dim SQL As String

    Update_Status(4200)
'Create the table, with index
    SQL = "CREATE TABLE [Other Statistics] ([Group Code] TEXT (6)"
    ' Thirty numeric columns per group, "Value 1" to "Value 30", with Group Code as the only key.
    For Loop1 = 1 To 30
        SQL = SQL & ",[Value" & Str(Loop1) & "] SINGLE"
    Next Loop1
    SQL = SQL & ",[Dummy] TEXT (1)"
    SQL = SQL & ",CONSTRAINT [Main Index] PRIMARY KEY ([Group Code]))"
    NewBusiness.Execute(SQL)

End Sub
Public Sub Create_Parameters()

    Dim Loop1 As Short
    Dim SQL As String

    Update_Status(4300)
'Create the table
    SQL = "CREATE TABLE [Business Parameters] ([Business Name] TEXT (32)"
    For Loop1 = 1 To 4
        SQL = SQL & ",[Address" & Str(Loop1) & "] TEXT (32)"
    Next Loop1
    SQL = SQL & ",[Post Code] TEXT (20), [Tel Number] TEXT (20)"
    SQL = SQL & ",[Fax Number] TEXT (20), [Mobile Number] TEXT (20)"
    SQL = SQL & ",[Email Address] TEXT (50), [VAT Reg Number] TEXT (20)"
    SQL = SQL & ",[Holding Number] TEXT (15), [CTSSIS Number] TEXT (15)"
    SQL = SQL & ",[Last CTSSIS Date] DATETIME, [IPASIS Number] TEXT (10)"
    SQL = SQL & ",[Last IPASIS Date] DATETIME, [Password] TEXT (10)"
    SQL = SQL & ",[Anilog Version] INTEGER, [Anilog Feature] INTEGER"
    SQL = SQL & ",[Com Port] INTEGER, [Version Number] INTEGER"
    SQL = SQL & ",[Last Animal Number] LONG, [Last Pharmacy Number] INTEGER"
    SQL = SQL & ",[Last Temporary Number] LONG)"
    NewBusiness.Execute(SQL)
    SQL = "INSERT INTO [Business Parameters] ([Business Name]"
    For Loop1 = 1 To 4
        SQL = SQL & ",[Address" & Str(Loop1) & "]"
    Next Loop1
    SQL = SQL & ",[Post Code],[Tel Number],[Fax Number],[Mobile Number],[Email Address]"
    SQL = SQL & ",[VAT Reg Number],[Holding Number],[CTSSIS Number],[Last CTSSIS Date]"
    SQL = SQL & ",[IPASIS Number],[Last IPASIS Date],[Password],[Anilog Version]"
    SQL = SQL & ",[Anilog Feature],[Com Port],[Version Number],[Last Animal Number]"
    SQL = SQL & ",[Last Pharmacy Number],[Last Temporary Number])"
    ' Text columns are seeded with blanks, mostly of the column's declared width, rather than left
    ' null, so readers can trim values without null checks.
    SQL = SQL & " VALUES ('" & Space(32) & "'"
    For Loop1 = 1 To 4
        SQL = SQL & ",'" & Space(32) & "'"
    Next Loop1
    SQL = SQL & ",'" & Space(20) & "','" & Space(20) & "','" & Space(20) & "'"
    SQL = SQL & ",'" & Space(20) & "','" & Space(50) & "','" & Space(20) & "'"
    ' Dates are wrapped in # delimiters, so Format_Date's output has to be a date literal the
    ' database accepts.
    SQL = SQL & ",'" & Space(15) & "','" & Space(10) & "',#" & Format_Date(Today) & "#"
    SQL = SQL & ",'" & Space(10) & "',#" & Format_Date(Today) & "#,'" & Space(10) & "'"
    ' The last seven values are Anilog Version 0, Anilog Feature 0, Com Port 0, Version Number 14,
    ' and 0 for the last animal, pharmacy and temporary numbers.
    SQL = SQL & ",0,0,0,14,0,0,0)"
    NewBusiness.Execute(SQL)

End Sub
Public Sub Create_PDs()

    Dim SQL As String

    Update_Status(4400)
'Create the table, with index
    SQL = "CREATE TABLE [PDs] ([Animal Number] LONG"
    SQL = SQL & ",[Date] DATETIME, [Sequence] INTEGER"
    SQL = SQL & ",[PD Result] INTEGER, [Foetal Count] INTEGER"
    SQL = SQL & ",[Age of Foetus] INTEGER, [Gestation] INTEGER"
    SQL = SQL & ",[Calving Due] DATETIME, [Comment] TEXT (30)"
    ' Date plus Sequence lets one animal have more than one PD result on the same day.
    SQL = SQL & ",CONSTRAINT [Main Index] PRIMARY KEY ([Animal Number],[Date],[Sequence]))"
    NewBusiness.Execute(SQL)

End Sub
Public Sub Create_Peaks()

    Dim Loop1 As Short
    Dim SQL As String

    Update_Status(4500)
'Create the table
    SQL = "CREATE TABLE [Peaks] ("
    For Loop1 = 1 To 12
        ' Each month number adds a heifers and a cows column with a trailing comma, twelve pairs
        ' in all, and the Dummy column closes the list.
        SQL = SQL & "[Heifers" & Str(Loop1) & "] SINGLE, [Cows" & Str(Loop1) & "] SINGLE,"
    Next Loop1
    SQL = SQL & "[Dummy] TEXT (1))"
    NewBusiness.Execute(SQL)

End Sub
Public Sub Create_Pharmacy()

    Dim SQL As String

    Update_Status(4600)
'Create the table, with indices
    SQL = "CREATE TABLE [Pharmacy] ([Drug Code] TEXT (6)"
    SQL = SQL & ",[Date] DATETIME, [Sequence] INTEGER"
    SQL = SQL & ",[Quantity Purchased] SINGLE, [Current Stock] SINGLE"
    SQL = SQL & ",[Cost] SINGLE, [Batch Number] TEXT (20)"
    SQL = SQL & ",[Expiry] DATETIME, [Beef Withdrawal] INTEGER"
    SQL = SQL & ",[Milk Withdrawal] INTEGER, [Expired] INTEGER"
    SQL = SQL & ",[Supplier] TEXT (30), [Comment] TEXT (30)"
    ' Stock rows are keyed by drug, purchase date and sequence, so several purchases of one drug
    ' on one day stay separate.
    SQL = SQL & ",CONSTRAINT [Main Index] PRIMARY KEY ([Drug Code],[Date],[Sequence]))"
    NewBusiness.Execute(SQL)
    ' The batch index leads with Drug Code, so batch lookups are made within a single drug.
    SQL = "CREATE INDEX [Batch Index] ON [Pharmacy] ([Drug Code],[Batch Number])"
    NewBusiness.Execute(SQL)
    SQL = "CREATE INDEX [Drug Index] ON [Pharmacy] ([Drug Code])"
    NewBusiness.Execute(SQL)

End Sub
Public Sub Create_PremiumParameters()

    Dim SQL As String

    Update_Status(4700)
'Create the table
    SQL = "CREATE TABLE [Premium Parameters] ([Region] INTEGER"
    SQL = SQL & ",[Check for Claims on Startup] INTEGER, [Enable Beef Calf Premium] INTEGER"
    SQL = SQL & ",[Beef Calf Limit] INTEGER, [Beef Calf Claimed] INTEGER"
    SQL = SQL & ",[Beef Calf Value] SINGLE, [Print Bar Codes on Claim Forms] INTEGER"
    SQL = SQL & ",[Convert Males to Bulls] INTEGER)"
    NewBusiness.Execute(SQL)
    SQL = "INSERT INTO [Premium Parameters] ([Region],[Check for Claims on Startup],[Enable Beef Calf Premium]"
    SQL = SQL & ",[Beef Calf Limit],[Beef Calf Claimed],[Beef Calf Value],[Print Bar Codes on Claim Forms]"
    SQL = SQL & ",[Convert Males to Bulls])"
    ' All eight settings start at zero, which leaves the beef calf limit, claimed count and value
    ' at nothing.
    SQL = SQL & " VALUES (0,0,0,0,0,0,0,0)"
    NewBusiness.Execute(SQL)

End Sub
Public Sub Create_Premiums()

    Dim SQL As String

    Update_Status(4800)
'Create the table, with index
    SQL = "CREATE TABLE [Premiums] ([Animal Number] LONG"
    SQL = SQL & ",[Date] DATETIME, [Sequence] INTEGER"
    SQL = SQL & ",[Year] INTEGER, [Claimed] INTEGER"
    SQL = SQL & ",[Comment] TEXT (30)"
    ' Keyed like the other per-animal event tables, so several premium rows can share one animal
    ' and date.
    SQL = SQL & ",CONSTRAINT [Main Index] PRIMARY KEY ([Animal Number],[Date],[Sequence]))"
    NewBusiness.Execute(SQL)
    SQL = "CREATE INDEX [Animal Index] ON [Premiums] ([Animal Number])"
    NewBusiness.Execute(SQL)

End Sub
Public Sub Create_Quota()

    Dim SQL As String

    Update_Status(4900)
'Create the table, with index
    SQL = "CREATE TABLE [Quota] ([Year] INTEGER"
    SQL = SQL & ",[Month] INTEGER, [Quota] SINGLE"
    SQL = SQL & ",[Price] SINGLE"
    ' Quota and price are held once per year and month, and the key rejects a second row for the
    ' same pair.
    SQL = SQL & ",CONSTRAINT [Main Index] PRIMARY KEY ([Year],[Month]))"
    NewBusiness.Execute(SQL)

End Sub

End Module
