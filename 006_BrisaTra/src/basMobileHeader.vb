' Builds the handheld's SQL Server Compact database and moves data between it and the main
' database reached through the ADO connection cn. Create_MobileDB makes the file named by
' MobileConnection and creates every table, filling each code list from cn as soon as its table
' exists. Set_MobileRecords then copies main-database rows into a device table, giving each a
' single-space [Mobile Status]. Once the file comes back from the device, Get_MobileRecords adds
' to the main database only the rows whose status is no longer blank. The two transfer functions
' copy a file between the PC and the device over RAPI and return whether it worked.
Option Strict Off
Option Explicit On

Imports System.Data.SqlServerCe

Module basMobileHeader


    ''' <summary>
    ''' Connection string of the device database. Create_MobileDB uses it both to create the file
    ''' and to open it, so it must be set before that call.
    ''' </summary>
    Public MobileConnection As String
    ''' <summary>
    ''' The handheld's database file: built in DATA_PATH\Mobile, copied to the device's program folder, and fetched
    ''' back into DATA_PATH\Mobile\Uploads, where it stays until its records are in the business.
    ''' </summary>
    Public MobileDB As String = "MOBILE.SDF"

    ''' <summary>
    ''' Creates [Anilog History]. It has no primary key, so the same row can be stored more than
    ''' once. Its first column is [Type], not [Animal Number], so Get_MobileRecords keeps the
    ''' device's [Sequence] for these rows.
    ''' </summary>
    Public Sub Create_MobileAnilogHistory(ByVal dbconnection As SqlCeConnection)

        Dim SQLStr As String
        Dim i As Short

        'This version has tables like the anilog data card with 4 data fields in each table
        'Each table represents a record type
        SQLStr = "CREATE TABLE [Anilog History] ([Type] NVARCHAR (1), [Date] DATETIME"
        SQLStr = SQLStr & ",[Electronic Tag] NVARCHAR (20), [Sequence] INT"
        SQLStr = SQLStr & ",[Sub Type] NVARCHAR (1), [Group] INT"
        ' Str keeps a leading space for the sign of a positive number, so the loop makes [Data 1]
        ' to [Data 4], not [Data1]. Any code that reads these columns must use the spaced names.
        For i = 1 To 4
            SQLStr = SQLStr & ",[Data" & Str(i) & "] NVARCHAR (25)"
        Next i
        SQLStr = SQLStr & ",[Mobile Status] NVARCHAR (1))"

        Dim cmdCreateTable As New SqlCeCommand(SQLStr, dbconnection)
        cmdCreateTable.ExecuteNonQuery()

    End Sub

    ''' <summary>
    ''' Creates [Anilog New Tags]. It has no primary key, so one electronic tag can appear in
    ''' several rows.
    ''' </summary>
    Public Sub Create_MobileAnilogNewTags(ByVal dbconnection As SqlCeConnection)

        Dim SQLStr As String

        SQLStr = "CREATE TABLE [Anilog New Tags] ([Electronic Tag] NVARCHAR (20)"
        SQLStr = SQLStr & ",[Official Tag] NVARCHAR (20), [Ear Number] NVARCHAR (10)"
        SQLStr = SQLStr & ",[Date of Birth] DATETIME, [Sex] NVARCHAR (1)"
        SQLStr = SQLStr & ",[Breed] NVARCHAR (6), [Group] INT"
        SQLStr = SQLStr & ",[Comment] NVARCHAR (50), [Mobile Status] NVARCHAR (1))"

        Dim cmdCreateTable As New SqlCeCommand(SQLStr, dbconnection)
        cmdCreateTable.ExecuteNonQuery()

    End Sub

    ''' <summary>
    ''' Unlike the other event and code tables, [Anilog Tag Bucket] has no [Mobile Status] column.
    ''' Get_MobileRecords looks that column up by name on every row, so it cannot read this table.
    ''' </summary>
    Public Sub Create_MobileAnilogTagBucket(ByVal dbconnection As SqlCeConnection)

        Dim SQLStr As String

        SQLStr = "CREATE TABLE [Anilog Tag Bucket] ([Electronic Tag] NVARCHAR (20)"
        SQLStr = SQLStr & ",[Official Tag] NVARCHAR (20), [Ear Number] NVARCHAR (10))"

        Dim cmdCreateTable As New SqlCeCommand(SQLStr, dbconnection)
        cmdCreateTable.ExecuteNonQuery()

    End Sub

    ''' <summary>
    ''' Creates [Calvings]: one row per calving, with up to three calves held as columns rather than
    ''' as separate rows, followed by the milk figures of the lactation.
    ''' </summary>
    Public Sub Create_MobileCalvings(ByVal dbconnection As SqlCeConnection)

        Dim SQLStr As String
        Dim iCalf As Short
        Dim sCalf As String

        SQLStr = "CREATE TABLE [Calvings] ([Animal Number] INT"
        SQLStr = SQLStr & ",[Date] DATETIME, [Sequence] INT"
        SQLStr = SQLStr & ",[No of Calves] INT, [Score Code] NVARCHAR (6)"
        SQLStr = SQLStr & ",[Bull Used] INT, [Cow Docility] INT"
        SQLStr = SQLStr & ",[Caesarean] INT, [Malpresentation] INT"
        ' Three blocks of seven columns, 21 in all. Str again leaves a space, so the first block
        ' runs from [Calf 1 ID] to [Calf 1 Status] and the last from [Calf 3 ID] to [Calf 3
        ' Status].
        For iCalf = 1 To 3
            sCalf = "Calf" & Str(iCalf)
            SQLStr = SQLStr & ",[" & sCalf & " ID] NVARCHAR (10)"
            SQLStr = SQLStr & ",[" & sCalf & " Tag] NVARCHAR (20)"
            SQLStr = SQLStr & ",[" & sCalf & " Sex] INT"
            SQLStr = SQLStr & ",[" & sCalf & " Colour] NVARCHAR (6)"
            SQLStr = SQLStr & ",[" & sCalf & " Vigour] INT"
            SQLStr = SQLStr & ",[" & sCalf & " Size] INT"
            SQLStr = SQLStr & ",[" & sCalf & " Status] INT"
        Next iCalf
        SQLStr = SQLStr & ",[Peak Yield] REAL, [Total Yield] REAL"
        SQLStr = SQLStr & ",[305 Day Yield] REAL, [Butterfat] REAL"
        SQLStr = SQLStr & ",[Protein] REAL, [Lactose] REAL"
        SQLStr = SQLStr & ",[Cell Count] REAL, [Times Milked] INT"
        SQLStr = SQLStr & ",[Production Index] REAL, [Dried Off] DATETIME"
        SQLStr = SQLStr & ",[Comment] NVARCHAR (30), [Mobile Status] NVARCHAR (1)"
        ' Animal, date and sequence together form the key. One animal can have two calvings on the
        ' same date only if their [Sequence] values differ.
        SQLStr = SQLStr & ",CONSTRAINT [Main Index] PRIMARY KEY ([Animal Number],[Date],[Sequence]))"

        Dim cmdCreateTable As New SqlCeCommand(SQLStr, dbconnection)
        cmdCreateTable.ExecuteNonQuery()

    End Sub

    ''' <summary>
    ''' Builds one code-list table. RecType picks the type of [Code]: 0 gives six-character text and
    ''' any other value an integer. Options 1 to 8 each add a fixed set of extra columns, and any
    ''' other value adds none. Set_MobileCode lists the same columns for each Options value when it
    ''' fills the table. A column added here must also be added there, in both its column list and
    ''' its value list, in the same order.
    ''' </summary>
    Public Sub Create_MobileCode(ByVal dbconnection As SqlCeConnection, ByVal TableName As String, ByVal RecLen As Short, ByVal RecType As Short, ByVal Options As Short)

        Dim SQLStr As String
        Dim i As Short

        SQLStr = "CREATE TABLE [" & TableName & "] ([Code]"
        If RecType = 0 Then
            SQLStr = SQLStr & " NVARCHAR (6)"
        Else
            SQLStr = SQLStr & " INT"
        End If
        SQLStr = SQLStr & ",[Desc] NVARCHAR (20)"
        Select Case Options
            Case 1
                SQLStr = SQLStr & ",[Unit Code] NVARCHAR (6), [Batch Number] NVARCHAR (20)"
                SQLStr = SQLStr & ",[Expiry] DATETIME, [Beef Withdrawal] INT"
                SQLStr = SQLStr & ",[Milk Withdrawal] INT, [Cost] REAL"
            Case 2
                SQLStr = SQLStr & ",[Times Milked] INT, [Parlour Concs for Heifers] REAL"
                SQLStr = SQLStr & ",[Parlour Concs for Cows] REAL, [Total Milk] REAL"
                SQLStr = SQLStr & ",[Total Cows] INT, [Total Concs] REAL"
                SQLStr = SQLStr & ",[Cost of Concs] REAL, [Total Other Concs] REAL"
                SQLStr = SQLStr & ",[Cost of Other Concs] REAL, [Milk Correction] REAL"
                SQLStr = SQLStr & ",[Parlour Concs] REAL, [Parlour Concs Value] REAL"
                SQLStr = SQLStr & ",[Other Concs] REAL, [Other Concs Value] REAL"
            Case 3
                SQLStr = SQLStr & ",[Start Date] DATETIME, [Total Services] INT"
                SQLStr = SQLStr & ",[Total Positives] INT, [Total Negatives] INT"
                SQLStr = SQLStr & ",[Total Wastes] INT, [Total PD Positives] INT"
                SQLStr = SQLStr & ",[Total PD Negatives] INT, [Comment] NVARCHAR (30)"
            Case 4
                For i = 1 To 4
                    SQLStr = SQLStr & ",[Address" & Str(i) & "] NVARCHAR (32)"
                Next
                SQLStr = SQLStr & ",[Holding Number] NVARCHAR (15), [Herd Number] INT"
                SQLStr = SQLStr & ",[Location Type] INT"
            Case 5
                SQLStr = SQLStr & ",[Units] NVARCHAR (10)"
            Case 6
                SQLStr = SQLStr & ",[Eligible for SPS] INT, [Disposal Reason] NVARCHAR (6)"
            Case 7
                SQLStr = SQLStr & ",[Vehicle Number] NVARCHAR (15)"
            Case 8
                SQLStr = SQLStr & ",[Calving Ease] INT, [Calving Score] INT"
            Case Else

        End Select
        ' Only text-coded lists get the occurrence flag and [Mobile Status]. Set_MobileCode writes
        ' these two columns when RecType is not 1. For the 0 and 1 that every call passes, that
        ' test agrees with this one.
        If RecType = 0 Then SQLStr = SQLStr & ",[Omit from Occurrences] INT, [Mobile Status] NVARCHAR (1)"
        ' [Code] alone is the key. Two rows with the same code in the main library make
        ' Set_MobileCode's second insert throw.
        SQLStr = SQLStr & ",CONSTRAINT [Main Index] PRIMARY KEY ([Code]))"

        Dim cmdCreateTable As New SqlCeCommand(SQLStr, dbconnection)
        cmdCreateTable.ExecuteNonQuery()

    End Sub

    ''' <summary>
    ''' Creates and fills every code-list table from the main database, one Set_MobileCode call per
    ''' table. Each main-database table must have the same name as the device table. Each call gives
    ''' the table name, the code type (0 text, 1 integer) and the Options column set. For example,
    ''' Drug Codes gets text codes plus the six drug columns from Unit Code to Cost, while Herd
    ''' Numbers gets only an integer [Code] and [Desc].
    ''' </summary>
    Public Sub Create_MobileCodes(ByVal dbconnection As SqlCeConnection)

        '===========================================================================================================================================================
        'LIBRARY CODES
        '===========================================================================================================================================================
        Set_MobileCode(dbconnection, "Drug Codes", 32, 0, 1)
        ' Option 2 gives the group table its milking and concentrate figures; Haulier Codes below
        ' uses option 7 for the vehicle number.
        Set_MobileCode(dbconnection, "Group Codes", 32, 0, 2)
        Set_MobileCode(dbconnection, "Haulier Codes", 32, 0, 7)
        Set_MobileCode(dbconnection, "Health Codes", 32, 0, 0)
        Set_MobileCode(dbconnection, "Herd Numbers", 32, 1, 0)
        ' Inseminator Records is stored as a code list: option 3 adds the service and PD totals
        ' beside each code.
        Set_MobileCode(dbconnection, "Inseminator Records", 32, 0, 3)
        ' Option 4 gives each location four address lines, [Address 1] to [Address 4], plus
        ' holding, herd number and location type.
        Set_MobileCode(dbconnection, "Location Codes", 32, 0, 4)
        Set_MobileCode(dbconnection, "Analysis Type", 32, 1, 5)
        '===========================================================================================================================================================
        'STATIC CODES
        '===========================================================================================================================================================
        Set_MobileCode(dbconnection, "Breed Codes", 32, 0, 0)
        Set_MobileCode(dbconnection, "Bull Type", 32, 1, 0)
        Set_MobileCode(dbconnection, "Calf Status", 32, 1, 0)
        Set_MobileCode(dbconnection, "Calving Codes", 32, 0, 8)
        Set_MobileCode(dbconnection, "CCD Status", 32, 1, 0)
        Set_MobileCode(dbconnection, "Colour Codes", 32, 0, 0)
        Set_MobileCode(dbconnection, "Cull Codes", 32, 0, 6)
        Set_MobileCode(dbconnection, "Feed Type", 32, 0, 0)
        Set_MobileCode(dbconnection, "Method Used", 32, 1, 0)
        Set_MobileCode(dbconnection, "Movement Status", 32, 1, 0)
        Set_MobileCode(dbconnection, "Options", 32, 1, 0)
        Set_MobileCode(dbconnection, "Passport Type", 32, 1, 0)
        Set_MobileCode(dbconnection, "PD Results", 32, 1, 0)
        Set_MobileCode(dbconnection, "Premium Status", 32, 1, 0)
        Set_MobileCode(dbconnection, "Sale Type", 32, 0, 0)
        Set_MobileCode(dbconnection, "Service Type", 32, 1, 0)
        Set_MobileCode(dbconnection, "Sex", 32, 1, 0)
        Set_MobileCode(dbconnection, "Status", 32, 1, 0)
        Set_MobileCode(dbconnection, "Sub Status", 32, 1, 0)
        Set_MobileCode(dbconnection, "Unit Codes", 32, 0, 0)
        Set_MobileCode(dbconnection, "Tags Lost", 32, 1, 0)
        Set_MobileCode(dbconnection, "Calf Vigour", 32, 1, 0)
        Set_MobileCode(dbconnection, "Calf Size", 32, 1, 0)
        Set_MobileCode(dbconnection, "Cow Docility", 32, 1, 0)
        Set_MobileCode(dbconnection, "Society Status", 32, 1, 0)
        Set_MobileCode(dbconnection, "Horn Codes", 32, 1, 0)
        Set_MobileCode(dbconnection, "BES Status", 32, 1, 0)
        Set_MobileCode(dbconnection, "Weight Type", 32, 1, 0)
        Set_MobileCode(dbconnection, "DNA/SNP Test Type", 32, 1, 0)
    End Sub

    ''' <summary>
    ''' Creates the database file and then every table on one connection. SqlCeEngine.CreateDatabase
    ''' throws when the file already exists, so an old copy must be removed before calling this. The
    ''' code lists are read from cn while they are created here, so the main database must already
    ''' be open.
    ''' </summary>
    Public Sub Create_MobileDB()
        Dim cmdCreateDB As SqlCeEngine
        Dim cmdCreateTable As SqlCeConnection

        cmdCreateDB = New SqlCeEngine(MobileConnection)
        cmdCreateDB.CreateDatabase()

        cmdCreateTable = New SqlCeConnection(MobileConnection)
        cmdCreateTable.Open()

        'Table names must be the same as the anilog datacard
        Create_MobileAnilogHistory(cmdCreateTable)
        Create_MobileAnilogNewTags(cmdCreateTable)
        Create_MobileAnilogTagBucket(cmdCreateTable)
        Create_MobileCalvings(cmdCreateTable)
        Create_MobileCodes(cmdCreateTable)
        Create_MobileGroups(cmdCreateTable)
        Create_MobileHealth(cmdCreateTable)
        Create_MobileMilkRecordings(cmdCreateTable)
        Create_MobileMiscValues(cmdCreateTable)
        Create_MobileMovements(cmdCreateTable)
        Create_MobileNotifications(cmdCreateTable)
        Create_MobileParameters(cmdCreateTable)
        Create_MobilePDs(cmdCreateTable)
        Create_MobilePharmacy(cmdCreateTable)
        Create_MobilePremiums(cmdCreateTable)
        Create_MobileRecordingParameters(cmdCreateTable)
        ' One builder makes all three animal tables. The number picks the extra columns, and the
        ' table name passed is the name the table gets on the device.
        Create_MobileRecords(cmdCreateTable, "Cow Records", 0)
        Create_MobileRecords(cmdCreateTable, "Calf Records", 1)
        Create_MobileRecords(cmdCreateTable, "Bull Records", 2)
        Create_MobileReTaggings(cmdCreateTable)
        Create_MobileServices(cmdCreateTable)
        Create_MobileWeighings(cmdCreateTable)

        ' Afterwards every table except the code lists is empty, ready for Set_MobileRecords.
        cmdCreateTable.Close()

    End Sub

    ''' <summary>
    ''' Creates [Groups]. Its columns and key are the same as those of [Movements].
    ''' </summary>
    Public Sub Create_MobileGroups(ByVal dbconnection As SqlCeConnection)
        Dim SQLStr As String

        SQLStr = "CREATE TABLE [Groups] ([Animal Number] INT"
        SQLStr = SQLStr & ",[Date] DATETIME, [Sequence] INT"
        SQLStr = SQLStr & ",[Moved From] NVARCHAR (6), [Moved To] NVARCHAR (6)"
        SQLStr = SQLStr & ",[Haulier] NVARCHAR (6), [Vehicle Number] NVARCHAR (15)"
        SQLStr = SQLStr & ",[Registered] INT ,[Comment] NVARCHAR (30)"
        SQLStr = SQLStr & ",[Mobile Status] NVARCHAR (1)"
        SQLStr = SQLStr & ",CONSTRAINT [Main Index] PRIMARY KEY ([Animal Number],[Date],[Sequence]))"

        Dim cmdCreateTable As New SqlCeCommand(SQLStr, dbconnection)
        cmdCreateTable.ExecuteNonQuery()

    End Sub

    ''' <summary>
    ''' Creates [Health]. Each treatment row carries its drug's batch, expiry and withdrawal periods
    ''' as well as the codes, so the device row is complete without looking up [Drug Codes].
    ''' </summary>
    Public Sub Create_MobileHealth(ByVal dbconnection As SqlCeConnection)

        Dim SQLStr As String

        ' [Animal Number] comes first and a [Sequence] follows, so Get_MobileRecords gives
        ' returning rows the next sequence for the animal from the main database.
        SQLStr = "CREATE TABLE [Health] ([Animal Number] INT"
        SQLStr = SQLStr & ",[Date] DATETIME, [Sequence] INT"
        SQLStr = SQLStr & ",[Health Code] NVARCHAR (6), [Drug Code] NVARCHAR (6)"
        SQLStr = SQLStr & ",[Quantity] REAL, [Duration] INT"
        SQLStr = SQLStr & ",[Total Quantity] REAL, [Cost] REAL"
        SQLStr = SQLStr & ",[Batch ID] INT, [Batch Number] NVARCHAR (20)"
        SQLStr = SQLStr & ",[Expiry] DATETIME, [Beef Withdrawal] INT"
        SQLStr = SQLStr & ",[Milk Withdrawal] INT, [Person] NVARCHAR (10)"
        SQLStr = SQLStr & ",[Comment] NVARCHAR (30), [Mobile Status] NVARCHAR (1)"
        SQLStr = SQLStr & ",CONSTRAINT [Main Index] PRIMARY KEY ([Animal Number],[Date],[Sequence]))"

        Dim cmdCreateTable As New SqlCeCommand(SQLStr, dbconnection)
        cmdCreateTable.ExecuteNonQuery()

    End Sub

    ''' <summary>
    ''' Creates [Milk Recordings]. The key is [Animal Number] alone, so the table holds one row per
    ''' animal. A second set of figures for the same animal must update that row; inserting another
    ''' row fails.
    ''' </summary>
    Public Sub Create_MobileMilkRecordings(ByVal dbconnection As SqlCeConnection)
        Dim SQLStr As String
        Dim i As Short

        SQLStr = "CREATE TABLE [Milk Recordings] ([Ear Number] NVARCHAR (10)"
        SQLStr = SQLStr & ",[Official Tag] NVARCHAR (20), [Animal Number] INT"
        SQLStr = SQLStr & ",[Group Code] NVARCHAR (6)"
        ' Str makes [Recording 1] to [Recording 3].
        For i = 1 To 3
            SQLStr = SQLStr & ",[Recording" & Str(i) & "] REAL"
        Next
        SQLStr = SQLStr & ",[Mobile Status] NVARCHAR (1)"
        SQLStr = SQLStr & ",CONSTRAINT [Main Index] PRIMARY KEY ([Animal Number]))"

        Dim cmdCreateTable As New SqlCeCommand(SQLStr, dbconnection)
        cmdCreateTable.ExecuteNonQuery()

    End Sub

    ''' <summary>
    ''' Creates [Misc Values]: settings and valuation figures with no key and no [Mobile Status].
    ''' </summary>
    Public Sub Create_MobileMiscValues(ByVal dbconnection As SqlCeConnection)
        Dim SQLStr As String
        Dim i As Short
        Dim RecordTypes() As String


        RecordTypes = {"Male", "Female", "Bull"}
        SQLStr = "CREATE TABLE [Misc Values] ("
        ' For "Male", "Female" and "Bull" in turn the loop adds four columns each, 12 in all, from
        ' [Male Calf Weight] to [Bull Kill Out].
        For i = 0 To 2
            ' The column list opens with no column before the loop. The comma therefore goes in
            ' front of every group except the first; without this test the statement would begin
            ' "(,".
            If i > 0 Then SQLStr = SQLStr & ","
            SQLStr = SQLStr & "[" & RecordTypes(i) & " Calf Weight] REAL"
            SQLStr = SQLStr & ",[" & RecordTypes(i) & " Calf Value] REAL"
            SQLStr = SQLStr & ",[" & RecordTypes(i) & " DLWG] REAL"
            SQLStr = SQLStr & ",[" & RecordTypes(i) & " Kill Out] REAL"
        Next i
        SQLStr = SQLStr & ",[Pence Kg LWG] REAL, [Cow Value] REAL"
        SQLStr = SQLStr & ",[Bull Value] REAL, [Verify Official Tags] INT"
        SQLStr = SQLStr & ",[Show Official Tags On Reports] INT, [Sort Animals By Official Tag] INT"
        SQLStr = SQLStr & ",[Double Spaced SRP] INT, [Stock Control In Pharmacy] INT"
        SQLStr = SQLStr & ",[Go Direct To Animal Records] INT, [Generate Official Tags In Calvings] INT"
        SQLStr = SQLStr & ",[Enable Management Groups] INT, [Produce Reports By Group] INT"
        SQLStr = SQLStr & ",[Milk Flag] INT)"

        Dim cmdCreateTable As New SqlCeCommand(SQLStr, dbconnection)
        cmdCreateTable.ExecuteNonQuery()

    End Sub

    ''' <summary>
    ''' Creates [Movements]. Apart from the table name it is built exactly like [Groups].
    ''' </summary>
    Public Sub Create_MobileMovements(ByVal dbconnection As SqlCeConnection)
        Dim SQLStr As String

        SQLStr = "CREATE TABLE [Movements] ([Animal Number] INT"
        SQLStr = SQLStr & ",[Date] DATETIME, [Sequence] INT"
        SQLStr = SQLStr & ",[Moved From] NVARCHAR (6), [Moved To] NVARCHAR (6)"
        SQLStr = SQLStr & ",[Haulier] NVARCHAR (6), [Vehicle Number] NVARCHAR (15)"
        SQLStr = SQLStr & ",[Registered] INT ,[Comment] NVARCHAR (30)"
        SQLStr = SQLStr & ",[Mobile Status] NVARCHAR (1)"
        SQLStr = SQLStr & ",CONSTRAINT [Main Index] PRIMARY KEY ([Animal Number],[Date],[Sequence]))"

        Dim cmdCreateTable As New SqlCeCommand(SQLStr, dbconnection)
        cmdCreateTable.ExecuteNonQuery()

    End Sub

    ''' <summary>
    ''' Creates [Notifications]. It is keyed by animal, [Type] and [Sequence] rather than by date,
    ''' so one animal can have several notifications of one type submitted on the same date.
    ''' </summary>
    Public Sub Create_MobileNotifications(ByVal dbconnection As SqlCeConnection)
        Dim SQLStr As String

        SQLStr = "CREATE TABLE [Notifications] ([Animal Number] INT"
        SQLStr = SQLStr & ",[Type] INT, [Sequence] INT"
        SQLStr = SQLStr & ",[Status] INT, [Date Submitted] DATETIME"
        SQLStr = SQLStr & ",[Ref No] INT, [Comment] NVARCHAR (30)"
        SQLStr = SQLStr & ",[Mobile Status] NVARCHAR (1)"
        SQLStr = SQLStr & ",CONSTRAINT [Main Index] PRIMARY KEY ([Animal Number],[Type],[Sequence]))"

        Dim cmdCreateTable As New SqlCeCommand(SQLStr, dbconnection)
        cmdCreateTable.ExecuteNonQuery()

    End Sub

    ''' <summary>
    ''' Creates [Business Parameters]. It has no key and no [Mobile Status], so Get_MobileRecords
    ''' cannot read it back. Str makes [Address 1] to [Address 4].
    ''' </summary>
    Public Sub Create_MobileParameters(ByVal dbconnection As SqlCeConnection)

        Dim SQLStr As String
        Dim i As Short

        SQLStr = "CREATE TABLE [Business Parameters] ([Business Name] NVARCHAR (32)"
        For i = 1 To 4
            SQLStr = SQLStr & ",[Address" & Str(i) & "] NVARCHAR (32)"
        Next
        SQLStr = SQLStr & ",[Post Code] NVARCHAR (20), [Tel Number] NVARCHAR (20)"
        SQLStr = SQLStr & ",[Fax Number] NVARCHAR (20), [Email Address] NVARCHAR (50)"
        SQLStr = SQLStr & ",[Holding Number] NVARCHAR (15), [CTSSIS Number] NVARCHAR (15)"
        SQLStr = SQLStr & ",[Last CTSSIS Date] DATETIME, [IPASIS Number] NVARCHAR (10)"
        SQLStr = SQLStr & ",[Last IPASIS Date] DATETIME, [Password] NVARCHAR (10)"
        SQLStr = SQLStr & ",[Anilog Version] INT, [Com Port] INT"
        SQLStr = SQLStr & ",[Version Number] INT, [Last Animal Number] INT"
        SQLStr = SQLStr & ",[Last Pharmacy Number] INT)"


        Dim cmdCreateTable As New SqlCeCommand(SQLStr, dbconnection)
        cmdCreateTable.ExecuteNonQuery()

    End Sub

    ''' <summary>
    ''' Creates [PDs]. It is keyed like the other event tables by animal, date and sequence.
    ''' </summary>
    Public Sub Create_MobilePDs(ByVal dbconnection As SqlCeConnection)
        Dim SQLStr As String

        SQLStr = "CREATE TABLE [PDs] ([Animal Number] INT"
        SQLStr = SQLStr & ",[Date] DATETIME, [Sequence] INT"
        SQLStr = SQLStr & ",[PD Result] INT, [Foetal Count] INT"
        SQLStr = SQLStr & ",[Age Of Foetus] INT, [Gestation] INT"
        SQLStr = SQLStr & ",[Calving Due] DATETIME, [Comment] NVARCHAR (30)"
        SQLStr = SQLStr & ",[Mobile Status] NVARCHAR (1)"
        SQLStr = SQLStr & ",CONSTRAINT [Main Index] PRIMARY KEY ([Animal Number],[Date],[Sequence]))"
        Dim cmdCreateTable As New SqlCeCommand(SQLStr, dbconnection)
        cmdCreateTable.ExecuteNonQuery()

    End Sub

    ''' <summary>
    ''' Creates [Pharmacy]. It is keyed by drug code, date and sequence instead of by animal. Its
    ''' first column is not [Animal Number], so Get_MobileRecords keeps the device's [Sequence] for
    ''' these rows instead of asking for the next one.
    ''' </summary>
    Public Sub Create_MobilePharmacy(ByVal dbconnection As SqlCeConnection)

        Dim SQLStr As String

        SQLStr = "CREATE TABLE [Pharmacy] ([Drug Code] NVARCHAR (6)"
        SQLStr = SQLStr & ",[Date] DATETIME, [Sequence] INT"
        SQLStr = SQLStr & ",[Quantity Purchased] REAL, [Current Stock] REAL"
        SQLStr = SQLStr & ",[Cost] REAL, [Batch Number] NVARCHAR (20)"
        SQLStr = SQLStr & ",[Expiry] DATETIME, [Beef Withdrawal] INT"
        SQLStr = SQLStr & ",[Milk Withdrawal] INT, [Expired] INT"
        SQLStr = SQLStr & ",[Supplier] NVARCHAR (30), [Comment] NVARCHAR (30)"
        SQLStr = SQLStr & ",[Mobile Status] NVARCHAR (1)"
        SQLStr = SQLStr & ",CONSTRAINT [Main Index] PRIMARY KEY ([Drug Code],[Date],[Sequence]))"

        Dim cmdCreateTable As New SqlCeCommand(SQLStr, dbconnection)
        cmdCreateTable.ExecuteNonQuery()

    End Sub

    ''' <summary>
    ''' Creates [Premiums]. It holds one row per claim, keyed by animal, date and sequence.
    ''' </summary>
    Public Sub Create_MobilePremiums(ByVal dbconnection As SqlCeConnection)
        Dim SQLStr As String

        SQLStr = "CREATE TABLE [Premiums] ([Animal Number] INT"
        SQLStr = SQLStr & ",[Date] DATETIME, [Sequence] INT"
        SQLStr = SQLStr & ",[Year] INT, [Claimed] INT"
        SQLStr = SQLStr & ",[Comment] NVARCHAR (30), [Mobile Status] NVARCHAR (1)"
        SQLStr = SQLStr & ",CONSTRAINT [Main Index] PRIMARY KEY ([Animal Number],[Date],[Sequence]))"


        Dim cmdCreateTable As New SqlCeCommand(SQLStr, dbconnection)
        cmdCreateTable.ExecuteNonQuery()

    End Sub

    ''' <summary>
    ''' Creates [Recording Parameters]: recording dates, triggers and feed settings with no key and
    ''' no [Mobile Status].
    ''' </summary>
    Public Sub Create_MobileRecordingParameters(ByVal dbconnection As SqlCeConnection)
        Dim SQLStr As String

        SQLStr = "CREATE TABLE [Recording Parameters] ([Milk Region] INT"
        SQLStr = SQLStr & ",[Milk Recording Method] INT, [Current Recording Date] DATETIME"
        SQLStr = SQLStr & ",[Last Recording Date] DATETIME, [Previous Recording Date] DATETIME"
        SQLStr = SQLStr & ",[Inter Recording Change Trigger] REAL, [Drop In Yield Trigger] REAL"
        SQLStr = SQLStr & ",[Total Milk] REAL, [Current Action List Date] DATETIME"
        SQLStr = SQLStr & ",[Last Action List Date] DATETIME, [Period Covered by Action List] INT"
        SQLStr = SQLStr & ",[Service Year Start Date] DATETIME, [Target days For 1St Service] INT"
        SQLStr = SQLStr & ",[Financial Year Start Date] DATETIME, [PD Period] INT"
        SQLStr = SQLStr & ",[Dry Period] INT, [Minimum Concentrates For Cows] REAL"
        SQLStr = SQLStr & ",[Maximum Concentrates For Cows] REAL, [Minimum Concentrates For Heifers] REAL"
        SQLStr = SQLStr & ",[Maximum Concentrates For Heifers] REAL, [In Parlour Concentrates Value] REAL"
        SQLStr = SQLStr & ",[Parlour Feeder Graduation] REAL, [Lead Feed Method] INT"
        SQLStr = SQLStr & ",[Lead Feed Period] INT, [Feed Value For Cows] REAL"
        SQLStr = SQLStr & ",[Feed Value For Heifers] REAL, [Feed Budgeting Required] INT"
        SQLStr = SQLStr & ",[Maintain Bull Records] INT, [Maintain Inseminator Records] INT"
        SQLStr = SQLStr & ",[Maintain Calf Records] INT, [Calf Business Number] INT"
        SQLStr = SQLStr & ",[Calf Location] NVARCHAR (6))"


        Dim cmdCreateTable As New SqlCeCommand(SQLStr, dbconnection)
        cmdCreateTable.ExecuteNonQuery()

    End Sub

    ''' <summary>
    ''' Builds one animal table: a block of columns common to all animals, then extra columns chosen
    ''' by AnimalType. A value other than 0, 1 or 2 adds nothing in the Select.
    ''' </summary>
    Public Sub Create_MobileRecords(ByVal dbconnection As SqlCeConnection, ByVal TableX As String, ByVal AnimalType As Short)

        'depending on the code being called, create each table as follows 0 = cow records, 1 = calf records, 2 = bull records
        Dim SQLStr As String
        Dim i As Short
        Dim sAny As String

        'COMMON FIELDS FOR COWS, CALVES AND BULLS
        SQLStr = "CREATE TABLE [" & TableX & "] ([Ear Number] NVARCHAR (10)"
        SQLStr = SQLStr & ",[Live Flag] NVARCHAR (1), [Date Of Birth] DATETIME"
        SQLStr = SQLStr & ",[Genetic Sire] NVARCHAR (10), [Genetic Sire Tag] NVARCHAR (20)"
        SQLStr = SQLStr & ",[Genetic Dam] NVARCHAR (10), [Genetic Dam Tag] NVARCHAR (20)"
        SQLStr = SQLStr & ",[Surrogate Dam] NVARCHAR (10), [Surrogate Dam Tag] NVARCHAR (20)"
        SQLStr = SQLStr & ",[Breed] NVARCHAR (6), [Colour] NVARCHAR (6), [Animal Number] INT"
        SQLStr = SQLStr & ",[Official Tag] NVARCHAR (20), [Electronic Tag] NVARCHAR (20)"
        SQLStr = SQLStr & ",[Name] NVARCHAR (30), [Comment] NVARCHAR (30)"
        SQLStr = SQLStr & ",[Current Location] NVARCHAR (6), [Date Moved] DATETIME"
        SQLStr = SQLStr & ",[Current Group] NVARCHAR (6), [Date Grouped] DATETIME"
        SQLStr = SQLStr & ",[Last Claimed] DATETIME, [Last Health] DATETIME"
        SQLStr = SQLStr & ",[Last PD] DATETIME, [Last ReTagged] DATETIME"
        SQLStr = SQLStr & ",[Last Weighed] DATETIME, [Date Bought] DATETIME"
        SQLStr = SQLStr & ",[Bought From] NVARCHAR (6), [Purchase Price] REAL"
        SQLStr = SQLStr & ",[Purchase Invoice Number] NVARCHAR (10)"
        SQLStr = SQLStr & ",[Passport Type] INT, [Method Used] INT"
        SQLStr = SQLStr & ",[Premium Status] INT, [CCD Number] NVARCHAR (25)"
        SQLStr = SQLStr & ",[Date Registered] DATETIME, [First Premium Date] DATETIME"
        SQLStr = SQLStr & ",[First Premium Value] REAL, [Second Premium Date] DATETIME"
        SQLStr = SQLStr & ",[Second Premium Value] REAL, [Herd Book No] NVARCHAR (20)"
        SQLStr = SQLStr & ",[Horn] INT, [Date Sold] DATETIME"
        SQLStr = SQLStr & ",[Sale Type] NVARCHAR (1), [Cull Code] NVARCHAR (6)"
        SQLStr = SQLStr & ",[Sold To] NVARCHAR (6), [Dead Weight] REAL"
        SQLStr = SQLStr & ",[Sale Price] REAL, [Sales Invoice Number] NVARCHAR (10)"
        SQLStr = SQLStr & ",[Grade] NVARCHAR (10), [Replaced By] NVARCHAR (20)"
        SQLStr = SQLStr & ",[Date Replaced] DATETIME, [Slaughter Premium Claimed] INT"
        SQLStr = SQLStr & ",[Slaughter Premium Date] DATETIME, [Slaughter Premium Value] REAL"
        SQLStr = SQLStr & ",[Status] INT, [Sub Status] INT"
        SQLStr = SQLStr & ",[Dried Off] DATETIME"

        ' Cows get the lactation and yield columns, calves get [Sex] and [Date Castrated], and
        ' bulls get their type, stock and service results.
        Select Case AnimalType
            Case 0  'COMMON FEMALE FIELDS
                SQLStr = SQLStr & ",[Lactation Number] INT, [Lactation Week] INT"
                SQLStr = SQLStr & ",[First Calved] DATETIME, [Last Calved] DATETIME"
                SQLStr = SQLStr & ",[Condition Score] REAL, [Current Recording] REAL"
                SQLStr = SQLStr & ",[Previous Recording] REAL, [Current Concentrates] REAL"
                SQLStr = SQLStr & ",[Previous Concentrates] REAL, [Milk Input] REAL"
                SQLStr = SQLStr & ",[Peak Yield] REAL, [Total Yield] REAL"
                SQLStr = SQLStr & ",[305 Day Yield] REAL, [Butterfat] REAL"
                SQLStr = SQLStr & ",[Protein] REAL, [Lactose] REAL"
                SQLStr = SQLStr & ",[Cell Count] REAL, [Current MOPF] REAL"
                SQLStr = SQLStr & ",[Previous MOPF] REAL, [4 Weeks MOPF] REAL"
                SQLStr = SQLStr & ",[Current Kg / Litre] REAL, [Previous Kg / Litre] REAL"
                SQLStr = SQLStr & ",[Weeks < Par] INT"
            Case 1  'COMMON CALF FIELDS
                SQLStr = SQLStr & ",[Sex] INT, [Date Castrated] DATETIME"
            Case 2  'COMMON BULL FIELDS
                SQLStr = SQLStr & ",[Bull Type] INT, [Gestation] INT"
                SQLStr = SQLStr & ",[Current Stock] INT, [Stock Price] REAL"
                ' The loop runs twice, first with the prefix "Total " and then "Current ", giving
                ' 20 columns such as [Total Services] and [Current Services]. The trailing space
                ' in each prefix keeps the words apart.
                For i = 1 To 2
                    If i = 1 Then sAny = "Total " Else sAny = "Current "
                    SQLStr = SQLStr & ",[" & sAny & "Services] INT"
                    SQLStr = SQLStr & ",[" & sAny & "Positives] INT"
                    SQLStr = SQLStr & ",[" & sAny & "Negatives] INT"
                    SQLStr = SQLStr & ",[" & sAny & "Wastes] INT"
                    SQLStr = SQLStr & ",[" & sAny & "Males] INT"
                    SQLStr = SQLStr & ",[" & sAny & "Females] INT"
                    SQLStr = SQLStr & ",[" & sAny & "Male Twins] INT"
                    SQLStr = SQLStr & ",[" & sAny & "Female Twins] INT"
                    SQLStr = SQLStr & ",[" & sAny & "Other Twins] INT"
                    SQLStr = SQLStr & ",[" & sAny & "Stillborns] INT"
                Next i
                SQLStr = SQLStr & ",[Omit from Occurrences] INT"
        End Select

        'COMMON COW AND CALF FIELDS
        If AnimalType < 2 Then
            SQLStr = SQLStr & ",[Times Served] INT, [First Oestrus] DATETIME"
            SQLStr = SQLStr & ",[Last Oestrus] DATETIME, [First Served] DATETIME"
            SQLStr = SQLStr & ",[Last Served] DATETIME, [Bull Used] INT"
            SQLStr = SQLStr & ",[Inseminator Used] NVARCHAR (6), [Calving Due] DATETIME"
            SQLStr = SQLStr & ",[Claimed] INT"
        End If
        SQLStr = SQLStr & ",[Mobile Status] NVARCHAR (1)"
        ' [Animal Number] is the key, so each animal table holds one row per animal.
        SQLStr = SQLStr & ",CONSTRAINT [Main Index] PRIMARY KEY ([Animal Number]))"


        Dim cmdCreateTable As New SqlCeCommand(SQLStr, dbconnection)
        cmdCreateTable.ExecuteNonQuery()


    End Sub

    ''' <summary>
    ''' Creates [ReTaggings]. Each row keeps the tag that was replaced in [Previous Tag].
    ''' </summary>
    Public Sub Create_MobileReTaggings(ByVal dbconnection As SqlCeConnection)
        Dim SQLStr As String

        SQLStr = "CREATE TABLE [ReTaggings] ([Animal Number] INT"
        SQLStr = SQLStr & ",[Date] DATETIME, [Sequence] INT"
        SQLStr = SQLStr & ",[Tags Lost] INT, [Date Replaced] DATETIME"
        SQLStr = SQLStr & ",[Previous Tag] NVARCHAR (20), [Comment] NVARCHAR (30)"
        SQLStr = SQLStr & ",[Mobile Status] NVARCHAR (1)"
        SQLStr = SQLStr & ",CONSTRAINT [Main Index] PRIMARY KEY ([Animal Number],[Date],[Sequence]))"

        Dim cmdCreateTable As New SqlCeCommand(SQLStr, dbconnection)
        cmdCreateTable.ExecuteNonQuery()


    End Sub

    ''' <summary>
    ''' Creates [Services]. Each service row also carries the PD date and result.
    ''' </summary>
    Public Sub Create_MobileServices(ByVal dbconnection As SqlCeConnection)
        Dim SQLStr As String


        SQLStr = "CREATE TABLE [Services] ([Animal Number] INT"
        SQLStr = SQLStr & ",[Date] DATETIME, [Sequence] INT"
        SQLStr = SQLStr & ",[Service Type] INT, [Bull Used] INT"
        SQLStr = SQLStr & ",[Inseminator Used] NVARCHAR (6), [Embryo Ref No] NVARCHAR (10)"
        SQLStr = SQLStr & ",[Donor Cow] NVARCHAR (20), [Date Out] DATETIME"
        SQLStr = SQLStr & ",[PD Date] DATETIME, [PD Result] INT"
        SQLStr = SQLStr & ",[Comment] NVARCHAR (30), [Mobile Status] NVARCHAR (1)"
        SQLStr = SQLStr & ",CONSTRAINT [Main Index] PRIMARY KEY ([Animal Number],[Date],[Sequence]))"

        Dim cmdCreateTable As New SqlCeCommand(SQLStr, dbconnection)
        cmdCreateTable.ExecuteNonQuery()

    End Sub

    ''' <summary>
    ''' Creates [Weighings]. The last table creator follows the same key and status layout as the
    ''' other event tables.
    ''' </summary>
    Public Sub Create_MobileWeighings(ByVal dbconnection As SqlCeConnection)

        Dim SQLStr As String


        SQLStr = "CREATE TABLE [Weighings] ([Animal Number] INT"
        SQLStr = SQLStr & ",[Date] DATETIME, [Sequence] INT"
        SQLStr = SQLStr & ",[Weight Type] INT, [Weight] REAL"
        SQLStr = SQLStr & ",[Creep Fed] INT, [Comment] NVARCHAR (30)"
        SQLStr = SQLStr & ",[Mobile Status] NVARCHAR (1)"
        SQLStr = SQLStr & ",CONSTRAINT [Main Index] PRIMARY KEY ([Animal Number],[Date],[Sequence]))"

        Dim cmdCreateTable As New SqlCeCommand(SQLStr, dbconnection)
        cmdCreateTable.ExecuteNonQuery()


    End Sub

    ''' <summary>
    ''' The device's copy of MobileDB, in the program folder where frmMobileSetup puts CONFIG.DAT.
    ''' </summary>
    Public Function Get_MobileDevicePath() As String
        ' ProperCase capitalises the first letter of each word of APP_NAME and lowers the rest. A
        ' name held in capitals therefore appears with only the initials capitalised in the folder
        ' name. The path starts at the device's root, because the device's file system has no
        ' drive letters.
        Get_MobileDevicePath = "\Program Files\" & StrConv(APP_NAME, VbStrConv.ProperCase) & "\DAT\" & MobileDB
    End Function

    ''' <summary>
    ''' Adds the device table's new records to the table of the same name in the main database, in the columns the
    ''' device table has. A new record is one whose [Mobile Status] is not blank: the download leaves a space there. A
    ''' record of an animal with a [Sequence] takes the animal's next sequence in the main database, as the device
    ''' cannot know it. The columns the device left empty get blank text, 0 or 01/01/1980, as the program's own
    ''' windows write them (Insert_Record). Returns the number of records added.
    ''' </summary>
    Public Function Get_MobileRecords(ByVal dbconnection As SqlCeConnection, ByVal TableName As String) As Integer
        ' The main table's field list is read once, before the loop, and passed to every
        ' Insert_Record call.
        Dim Fields(,) As String = Table_Fields(cn, TableName)
        Dim Values As Dictionary(Of String, Object)
        Dim Name As String
        Dim i As Short

        ' Rows are read from the device connection while each insert goes to cn, so the device
        ' table is only read, never changed.
        Using Reader = New SqlCeCommand("SELECT * FROM [" & TableName & "]", dbconnection).ExecuteReader()
            Do While Reader.Read()
                ' Appending "" turns a null status into empty text so Trim can compare it. The
                ' column is looked up by name, so the table must have [Mobile Status].
                If Trim(Reader("Mobile Status") & "") <> "" Then
                    ' A new dictionary for each row stops one record's values from carrying over
                    ' into the next.
                    Values = New Dictionary(Of String, Object)
                    For i = 0 To Reader.FieldCount - 1
                        Name = Reader.GetName(i)
                        ' Null device values are left out of the dictionary, so Insert_Record
                        ' receives only the columns the device actually filled.
                        If Name <> "Mobile Status" And Not IsDBNull(Reader.GetValue(i)) Then Values(Name) = Reader.GetValue(i)
                        ' This test runs after the null test, so [Sequence] is replaced even when
                        ' the device left it empty. It needs [Animal Number] as the first column.
                        ' The tables built here that meet this are Calvings, Groups, Health,
                        ' Movements, Notifications, PDs, Premiums, ReTaggings, Services and
                        ' Weighings. For example, a Health row for animal 57 is stored with
                        ' Get_NextSequence(cn, "Health", 57) instead of its own sequence.
                        If Name = "Sequence" And Reader.GetName(0) = "Animal Number" Then Values(Name) = Get_NextSequence(cn, TableName, Reader.GetValue(0))
                    Next i
                    Insert_Record(cn, TableName, Fields, Values)
                    ' The function's own name is the counter. It starts at 0, so a table with no
                    ' new rows returns 0.
                    Get_MobileRecords = Get_MobileRecords + 1
                End If
            Loop
        End Using

    End Function

    ''' <summary>
    ''' Copies every row of the main database's table into the device table of the same name, in the columns the device
    ''' table has; [Mobile Status] gets a single space, as Set_MobileCode gives the code lists.
    ''' </summary>
    Public Sub Set_MobileRecords(ByVal dbconnection As SqlCeConnection, ByVal TableName As String)
        Dim RSo As New ADODB.Recordset
        Dim Columns As New List(Of String)
        Dim cmdAddRecord As SqlCeCommand
        Dim Value As System.Data.Common.DbParameter
        Dim i As Short

        ' This reader is used only to learn the device table's column names. Main-table columns
        ' the device table lacks are never sent.
        Using Reader = New SqlCeCommand("SELECT * FROM [" & TableName & "]", dbconnection).ExecuteReader()
            For i = 0 To Reader.FieldCount - 1
                Columns.Add(Reader.GetName(i))
            Next i
        End Using
        ' For the columns [Code], [Desc] and [Mobile Status] this builds "INSERT INTO [T]
        ' ([Code],[Desc],[Mobile Status]) VALUES (@p0,@p1,@p2)". The index overload of Select
        ' numbers the parameters in column order, so @p2 always belongs to the third column.
        cmdAddRecord = New SqlCeCommand("INSERT INTO [" & TableName & "] ([" & String.Join("],[", Columns) & "]) VALUES (" & String.Join(",", Columns.Select(Function(c, n) "@p" & n)) & ")", dbconnection)

        ' Every device column except [Mobile Status] must also exist in the main table, because
        ' its value is fetched by name from this recordset.
        RSo.Open("SELECT * FROM [" & TableName & "]", cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)
        Do Until RSo.EOF
            ' The one command is reused for every row. Clearing its parameters keeps each row's
            ' list from piling up on top of the previous row's.
            cmdAddRecord.Parameters.Clear()
            For i = 0 To Columns.Count - 1
                Value = cmdAddRecord.CreateParameter()
                Value.ParameterName = "@p" & i
                ' The status is never read from the main table, so that table does not need the
                ' column.
                If Columns(i) = "Mobile Status" Then Value.Value = " " Else Value.Value = RSo.Fields(Columns(i)).Value
                cmdAddRecord.Parameters.Add(Value)
            Next i
            ' Rows are only added, never replaced. A key that is already in the device table makes
            ' this insert throw.
            cmdAddRecord.ExecuteNonQuery()
            RSo.MoveNext()
        Loop
        RSo.Close()

    End Sub

    ''' <summary>
    ''' For example, O'Neill becomes O''Neill. A null becomes empty text through the appended "".
    ''' </summary>
    Private Function SqlText(ByVal Value As Object) As String
        'Double any quotes so the value stays inside its string literal
        SqlText = Replace(Value & "", "'", "''")
    End Function

    ''' <summary>
    ''' Creates one code-list table through Create_MobileCode and fills it with every row of the
    ''' main table of the same name. Each row becomes a literal INSERT statement. Text goes through
    ''' SqlText inside quotes, dates through Format_Date inside quotes, and numbers are appended as
    ''' they come.
    ''' </summary>
    Private Sub Set_MobileCode(ByVal dbconnection As SqlCeConnection, ByVal TableName As String, ByVal RecLen As Short, ByVal RecType As Short, ByVal Options As Short)

        Dim RSo As ADODB.Recordset
        Dim SQLStr As String
        Dim i As Short
        RSo = New ADODB.Recordset

        Create_MobileCode(dbconnection, TableName, RecLen, RecType, Options)

        'Copy the library from Access 
        SQLStr = "SELECT * FROM [" & TableName & "] ORDER BY [Code] ASC"
        ' The recordset is read forward only, once, from first to last code.
        RSo.Open(SQLStr, cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)
        Do Until RSo.EOF
            SQLStr = "INSERT INTO [" & TableName & "] ([Code],[Desc]"
            ' These column lists must follow the same Options cases as Create_MobileCode and as
            ' the value cases below, one value for each column in the same order. For Options 7
            ' that is just [Vehicle Number]; for 0 no column is added here.
            Select Case Options
                Case 1
                    SQLStr = SQLStr & ",[Unit Code],[Batch Number],[Expiry]"
                    SQLStr = SQLStr & ",[Beef Withdrawal],[Milk Withdrawal],[Cost]"
                Case 2
                    SQLStr = SQLStr & ",[Times Milked],[Parlour Concs for Heifers]"
                    SQLStr = SQLStr & ",[Parlour Concs for Cows],[Total Milk],[Total Cows]"
                    SQLStr = SQLStr & ",[Total Concs],[Cost of Concs],[Total Other Concs]"
                    SQLStr = SQLStr & ",[Cost of Other Concs],[Milk Correction],[Parlour Concs]"
                    SQLStr = SQLStr & ",[Parlour Concs Value],[Other Concs],[Other Concs Value]"
                Case 3
                    SQLStr = SQLStr & ",[Start Date],[Total Services],[Total Positives]"
                    SQLStr = SQLStr & ",[Total Negatives],[Total Wastes],[Total PD Positives]"
                    SQLStr = SQLStr & ",[Total PD Negatives],[Comment]"
                Case 4
                    For i = 1 To 4
                        SQLStr = SQLStr & ",[Address" & Str(i) & "]"
                    Next i
                    SQLStr = SQLStr & ",[Holding Number],[Herd Number],[Location Type]"
                Case 5
                    SQLStr = SQLStr & ",[Units]"
                Case 6
                    SQLStr = SQLStr & ",[Eligible for SPS],[Disposal Reason]"
                Case 7
                    SQLStr = SQLStr & ",[Vehicle Number]"
                Case 8
                    SQLStr = SQLStr & ",[Calving Ease],[Calving Score]"
            End Select
            ' Text-coded lists (RecType 0) get the two extra columns, matching the table
            ' Create_MobileCode built for them.
            If Not RecType = 1 Then
                SQLStr = SQLStr & ",[Omit from Occurrences],[Mobile Status]"
            End If
            SQLStr = SQLStr & ") VALUES ("
            ' Integer-coded lists take [Code] unquoted, as a number; text codes are quoted after
            ' SqlText doubles any quote inside them.
            If RecType = 0 Then SQLStr = SQLStr & "'" & SqlText(RSo.Fields("Code").Value) & "'" Else SQLStr = SQLStr & RSo.Fields("Code").Value
            SQLStr = SQLStr & ",'" & SqlText(RSo.Fields("Desc").Value) & "'"
            Select Case Options
                Case 1
                    SQLStr = SQLStr & ",'" & SqlText(RSo.Fields("Unit Code").Value) & "'"
                    SQLStr = SQLStr & ",'" & SqlText(RSo.Fields("Batch Number").Value) & "'"
                    ' Format_Date's result is put inside quotes, so the device reads the expiry as
                    ' date text.
                    SQLStr = SQLStr & ",'" & Format_Date(RSo.Fields("Expiry").Value) & "'"
                    SQLStr = SQLStr & "," & RSo.Fields("Beef Withdrawal").Value
                    SQLStr = SQLStr & "," & RSo.Fields("Milk Withdrawal").Value
                    SQLStr = SQLStr & "," & RSo.Fields("Cost").Value
                Case 2
                    SQLStr = SQLStr & "," & RSo.Fields("Times Milked").Value & "," & RSo.Fields("Parlour Concs for Heifers").Value
                    SQLStr = SQLStr & "," & RSo.Fields("Parlour Concs for Cows").Value & "," & RSo.Fields("Total Milk").Value
                    SQLStr = SQLStr & "," & RSo.Fields("Total Cows").Value & "," & RSo.Fields("Total Concs").Value
                    SQLStr = SQLStr & "," & RSo.Fields("Cost of Concs").Value & "," & RSo.Fields("Total Other Concs").Value
                    SQLStr = SQLStr & "," & RSo.Fields("Cost of Other Concs").Value & "," & RSo.Fields("Milk Correction").Value
                    SQLStr = SQLStr & "," & RSo.Fields("Parlour Concs").Value & "," & RSo.Fields("Parlour Concs Value").Value
                    SQLStr = SQLStr & "," & RSo.Fields("Other Concs").Value & "," & RSo.Fields("Other Concs Value").Value
                Case 3
                    SQLStr = SQLStr & ",'" & Format_Date(RSo.Fields("Start Date").Value) & "'"
                    SQLStr = SQLStr & "," & RSo.Fields("Total Services").Value
                    SQLStr = SQLStr & "," & RSo.Fields("Total Positives").Value
                    SQLStr = SQLStr & "," & RSo.Fields("Total Negatives").Value
                    SQLStr = SQLStr & "," & RSo.Fields("Total Wastes").Value
                    SQLStr = SQLStr & "," & RSo.Fields("Total PD Positives").Value
                    SQLStr = SQLStr & "," & RSo.Fields("Total PD Negatives").Value
                    SQLStr = SQLStr & ",'" & SqlText(RSo.Fields("Comment").Value) & "'"
                Case 4
                    For i = 1 To 4
                        SQLStr = SQLStr & ",'" & SqlText(RSo.Fields("Address" & Str(i)).Value) & "'"
                    Next i
                    SQLStr = SQLStr & ",'" & SqlText(RSo.Fields("Holding Number").Value) & "'"
                    SQLStr = SQLStr & "," & RSo.Fields("Herd Number").Value
                    SQLStr = SQLStr & "," & RSo.Fields("Location Type").Value
                Case 5
                    SQLStr = SQLStr & ",'" & SqlText(RSo.Fields("Units").Value) & "'"
                Case 6
                    SQLStr = SQLStr & "," & RSo.Fields("Eligible for SPS").Value
                    SQLStr = SQLStr & ",'" & SqlText(RSo.Fields("Disposal Reason").Value) & "'"
                Case 7
                    SQLStr = SQLStr & ",'" & SqlText(RSo.Fields("Vehicle Number").Value) & "'"
                Case 8
                    SQLStr = SQLStr & "," & RSo.Fields("Calving Ease").Value
                    SQLStr = SQLStr & "," & RSo.Fields("Calving Score").Value
            End Select
            ' [Omit from Occurrences] is copied from the main table, and [Mobile Status] gets a
            ' single space, as Set_MobileRecords gives its rows.
            If Not RecType = 1 Then SQLStr = SQLStr & "," & RSo.Fields("Omit from Occurrences").Value & ",' '"
            SQLStr = SQLStr & ")"
            ' A new command is made for every row, because each row's SQL text is different.
            Dim cmdAddRecord As New SqlCeCommand(SQLStr, dbconnection)
            cmdAddRecord.ExecuteNonQuery()

            RSo.MoveNext()
        Loop
        RSo.Close()

    End Sub

    ''' <summary>
    ''' Copies one file from the device to the PC over RAPI. It returns False when no device
    ''' answers, when the file is not on the device, or when any step throws. The no-device and
    ''' exception cases also show a message box; a missing file is reported only through the result.
    ''' </summary>
    Public Function TransferDataFromWindowsMobile(ByVal Title As String, ByVal Prompt As String, ByVal SourceFile As String, ByVal DestinationFile As String, ByVal RemoveSourceFile As Boolean) As Boolean

        Dim TransferData As OpenNETCF.Desktop.Communication.RAPI
        Dim Result As Boolean

        TransferData = New OpenNETCF.Desktop.Communication.RAPI
        Result = True

        Try
            'Connect To The Hand Held
            Show_Status("Connecting to the Pocket PC", Title, 100, False)
            ' DevicePresent is checked before Connect, so an absent device leads to the warning
            ' below instead of a connection error.
            If TransferData.DevicePresent Then
                TransferData.Connect()
                If TransferData.Connected Then
                    Show_Status(Prompt & " the Pocket PC", Title, 100, False)
                    If TransferData.DeviceFileExists(SourceFile) Then
                        ' The arguments are PC path first and device path second; True lets the
                        ' copy overwrite an existing PC file. If the copy throws, the Catch is
                        ' reached before the delete, so the device file is removed only after a
                        ' copy that returned normally.
                        TransferData.CopyFileFromDevice(DestinationFile, SourceFile, True)
                        Update_Status(100)
                        'Delete the file off the device
                        If RemoveSourceFile Then TransferData.DeleteDeviceFile(SourceFile)
                    Else
                        'The source file was not found
                        Result = False
                    End If
                End If
                ' Disconnect runs whether or not the file was found on the device.
                TransferData.Disconnect()

            Else
                'there is no device
                MessageBox.Show("There was no response from the Pocket PC. Please check that it is connected to your PC and that it is switched on.", Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Result = False
            End If

        Catch ex As Exception
            ' Any RAPI failure ends here, and the message shown is the exception's own text.
            MessageBox.Show(ex.Message, Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Result = False
        End Try

        TransferDataFromWindowsMobile = Result
    End Function

    ''' <summary>
    ''' Copies one PC file to the device over RAPI, overwriting any copy already there. It shows the
    ''' Complete message once the device was present, and returns False only when no device answers
    ''' or a step throws.
    ''' </summary>
    Public Function TransferDataToWindowsMobile(ByVal Title As String, ByVal Prompt As String, ByVal Complete As String, ByVal SourceFile As String, ByVal DestinationFile As String) As Boolean

        Dim TransferData As OpenNETCF.Desktop.Communication.RAPI
        Dim Result As Boolean

        TransferData = New OpenNETCF.Desktop.Communication.RAPI
        Result = True

        Try
            'Connect To The Hand Held
            Show_Status("Connecting to the Pocket PC", Title, 100, False)
            If TransferData.DevicePresent Then
                TransferData.Connect()
                If TransferData.Connected Then
                    Show_Status(Prompt & " the Pocket PC", Title, 100, False)
                    ' The arguments are PC path first and device path second, the reverse of the
                    ' device-to-PC direction's destination-first order; True overwrites.
                    TransferData.CopyFileToDevice(SourceFile, DestinationFile, True)
                    Update_Status(100)
                End If
                TransferData.Disconnect()

                MessageBox.Show(Complete, Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                'there is no device
                MessageBox.Show("There was no response from the Pocket PC. Please check that it is connected to your PC and that it is switched on.", Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Result = False
            End If

        Catch ex As Exception
            ' As when copying from the device, an exception shows its own message and makes the
            ' result False.
            MessageBox.Show(ex.Message, Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Result = False
        End Try

        TransferDataToWindowsMobile = Result
    End Function

End Module
