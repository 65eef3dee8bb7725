Imports System.Data.SqlServerCe
Imports BrisaTra.basHeader
Imports System.Data.SqlClient
Imports ADODB

Partial Module basTPOImpExp
    Private SyncDB As String = "CattleSync"

    Private Codes As ADODB.Recordset = New ADODB.Recordset
    Private Animals As ADODB.Recordset = New Recordset

    Private defBrSpecGUID As Guid
    Private defWShopGUID As Guid
    Private defBrThirdID As Guid

    Private jsonExportFile As String
    Private jsonImportFile As String

    ''' <summary>
    ''' Sentinel date. Day and month are both 1, so the result is the same whether the culture reads
    ''' dates day-first or month-first.
    ''' </summary>
    Private noDate As Date = CDate("01/01/1980")

    Private maleCWght As Decimal
    Private femCWght As Decimal


    Private bullPerf As Boolean
    Private insemPerf As Boolean

    Private pdPeriod As Integer
    Private dryPeriod As Integer

    Private ServiceYearStart As Date

    Private vfile1 As IO.StreamWriter 'log file
    Private milkSys As Boolean = False

    Private useOffTags As Boolean = False

    Private genTagNo As Boolean = False
    Friend calfRecDef(,) As String
    Friend cowRecDef(,) As String
    ''' <summary>
    ''' Each row is field name, type code and length. Only "S" entries carry a nonzero length; "N"
    ''' and "D" entries use 0.
    ''' </summary>
    Friend calvingRecDef(,) As String = {{"Animal Number", "N", 0}, {"Date", "D", 0}, {"Sequence", "N", 0}, {"No of Calves", "N", 0},
                            {"Score Code", "S", 6}, {"Bull Used", "N", 0}, {"Cow Docility", "N", 0}, {"Caesarean", "N", 0},
                            {"Malpresentation", "N", 0}, {"Calf 1 ID", "S", 10},
                            {"Calf 1 Tag", "S", 20}, {"Calf 1 Sex", "N", 0}, {"Calf 1 Colour", "S", 6}, {"Calf 1 Vigour", "N", 0},
                            {"Calf 1 Size", "N", 0}, {"Calf 1 Status", "N", 0}, {"Calf 2 ID", "S", 10}, {"Calf 2 Tag", "S", 20},
                            {"Calf 2 Sex", "N", 0}, {"Calf 2 Colour", "S", 6}, {"Calf 2 Vigour", "N", 0}, {"Calf 2 Size", "N", 0},
                            {"Calf 2 Status", "N", 0}, {"Calf 3 ID", "S", 10}, {"Calf 3 Tag", "S", 20}, {"Calf 3 Sex", "N", 0},
                            {"Calf 3 Colour", "S", 6}, {"Calf 3 Vigour", "N", 0}, {"Calf 3 Size", "N", 0}, {"Calf 3 Status", "N", 0},
                            {"Peak Yield", "N", 0}, {"Total Yield", "N", 0}, {"305 Day Yield", "N", 0}, {"Butterfat", "N", 0},
                            {"Protein", "N", 0}, {"Lactose", "N", 0}, {"Cell Count", "N", 0}, {"Times Milked", "N", 0},
                            {"Production Index", "N", 0}, {"Dried Off", "D", 0}, {"Comment", "S", 30}}
    Private serviceRecDef(,) As String = {{"Animal Number", "N", 0}, {"Date", "D", 0}, {"Sequence", "N", 0},
                            {"Service Type", "N", 0}, {"Bull Used", "N", 0}, {"Inseminator Used", "S", 6},
                            {"Embryo Ref No", "S", 10}, {"Donor Cow", "S", 20}, {"Date Out", "D", 0}, {"PD Date", "D", 0},
                            {"PD Result", "N", 0}, {"Comment", "S", 30}}
    Private pdRecDef(,) As String = {{"Animal Number", "N", 0}, {"Date", "D", 0}, {"Sequence", "N", 0}, {"PD Result", "N", 0},
                            {"Foetal Count", "N", 0}, {"Age of Foetus", "N", 0}, {"Gestation", "N", 0}, {"Calving Due", "D", 0},
                            {"Comment", "S", 30}}
    Private alertRecDef(,) As String = {{"Animal Number", "N", 0}, {"Type", "N", 0}, {"Sequence", "N", 0}, {"Status", "N", 0},
                            {"Date Submitted", "D", 0}, {"Ref No", "N", 0}, {"Comment", "S", 30}}
    Private movementRecDef(,) As String = {{"Animal Number", "N", 0}, {"Date", "D", 0}, {"Sequence", "N", 0},
                            {"Moved From", "S", 6}, {"Moved To", "S", 6}, {"Haulier", "S", 6}, {"Vehicle Number", "S", 15},
                            {"Registered", "N", 0}, {"Comment", "S", 30}}
    Private weighingRecDef(,) As String = {{"Animal Number", "N", 0}, {"Date", "D", 0}, {"Sequence", "N", 0},
                            {"Weight Type", "N", 0}, {"Weight", "N", 0}, {"Creep Fed", "N", 0}, {"Comment", "S", 30}}
    Private retagRecDef(,) As String = {{"Animal Number", "N", 0}, {"Date", "D", 0}, {"Sequence", "N", 0}, {"Tags Lost", "N", 0},
                            {"Date Replaced", "D", 0}, {"Previous Tag", "S", 20}, {"Comment", "S", 30}}

    Private drugRecDef(,) As String = {{"Code", "S", 6}, {"Desc", "S", 20}, {"Unit Code", "S", 6},
                            {"Batch Number", "S", 20}, {"Expiry", "D", 0}, {"Beef Withdrawal", "N", 0}, {"Milk Withdrawal", "N", 0},
                            {"Cost", "N", 0}, {"Omit from Occurrences", "N", 0}}
    Private pharmacyRecDef(,) As String = {{"Drug Code", "S", 6}, {"Date", "D", 0}, {"Sequence", "N", 0},
                            {"Quantity Purchased", "N", 0}, {"Current Stock", "N", 0}, {"Cost", "N", 0},
                            {"Batch Number", "S", 20}, {"Expiry", "D", 0}, {"Beef Withdrawal", "N", 0},
                            {"Milk Withdrawal", "N", 0}, {"Expired", "N", 0}, {"Supplier", "S", 30}, {"Comment", "S", 30}}
    Private healthRecDef(,) As String = {{"Animal Number", "N", 0}, {"Date", "D", 0}, {"Sequence", "N", 0}, {"Health Code", "S", 6},
                            {"Drug Code", "S", 6}, {"Quantity", "N", 0}, {"Duration", "N", 0}, {"Total Quantity", "N", 0},
                            {"Cost", "N", 0}, {"Batch ID", "N", 0}, {"Batch Number", "S", 20},
                            {"Expiry", "D", 0}, {"Beef Withdrawal", "N", 0}, {"Milk Withdrawal", "N", 0}, {"Person", "S", 10},
                            {"Comment", "S", 30}}

    Private uRecDef(,) As String = {{"Code", "S", 6}, {"Desc", "S", 20}, {"Omit from Occurrences", "N", 0}}

    ''' <summary>
    ''' Runs one sync for the herd in BusNum. It optionally imports device records from impFile,
    ''' then rebuilds the sync database and exports it, logging each step to CattleSyncLog.txt. Any
    ''' failure in the import or export stage ends the whole process with End.
    ''' </summary>
    Public Sub TPO_ExportImport(expFile As String, impFile As String, doImport As Boolean)
        Dim dcA As dbmlCattleDATDataContext
        Dim brA As Table(Of tpoHerdList)
        Dim br1 As IQueryable(Of tpoHerdList)
        Dim br2 As tpoHerdList
        Dim dcatS As dbmlCattleSyncDataContext

        Dim vTimeOut As Integer

        Dim rs As Recordset

        Call prepareDefinitions()

        jsonExportFile = expFile
        jsonImportFile = impFile

        dcA = New dbmlCattleDATDataContext(DatDBConnection)
        dcA.ObjectTrackingEnabled = False

        brA = dcA.tpoHerdLists

        br1 = From hl In brA
              Where hl.cdHerdNo = BusNum
              Select hl

        ' First throws if no tpoHerdList row matches BusNum, which aborts the sync before the log
        ' file is opened.
        br2 = br1.First

        defBrSpecGUID = br2.Id
        BusName = br2.Name

        br2 = Nothing
        dcA.Connection.Close()

        ' The log is overwritten on each run, and non-ASCII characters in herd names or paths are
        ' written as '?'. AutoFlush keeps lines already written if End stops the process.
        vfile1 = My.Computer.FileSystem.OpenTextFileWriter(Working_Dir & "CattleSyncLog.txt", False, System.Text.Encoding.ASCII)
        With vfile1
            .AutoFlush = True
            .WriteLine(Now & ": Sync Launch. Herd: " & BusName & " - " & BusNum)
            .WriteLine("Export File: " & expFile)
            .WriteLine("Import File: " & impFile)
            .WriteLine("DoImport: " & doImport)
        End With

        cSyncDBConnection = Set_DBConnection(SyncDB)

        dcatS = New dbmlCattleSyncDataContext(cSyncDBConnection)

        ' When importing, an existing sync database is kept; otherwise it is dropped so the one
        ' created below starts from the current schema.
        If dcatS.DatabaseExists Then
            If Not doImport Then
                dcatS.DeleteDatabase()
            End If
        End If

        If Not dcatS.DatabaseExists Then
            dcatS.CreateDatabase()
        End If

        vTimeOut = dcatS.CommandTimeout
        ' Doubles the provider's timeout, for example from 30 to 60 seconds, for the bulk loads
        ' that follow.
        dcatS.CommandTimeout = 2 * vTimeOut
        Call clear_tables(dcatS)

        rs = New Recordset

        ' Only the first row of the parameters table is read. These module fields are set before
        ' the import and export routines run.
        rs.Open("SELECT * FROM [Recording Parameters]", cn, CursorTypeEnum.adOpenForwardOnly,
                       LockTypeEnum.adLockOptimistic)
        ServiceYearStart = rs.Fields("Service Year Start Date").Value
        pdPeriod = rs.Fields("PD Period").Value
        dryPeriod = rs.Fields("Dry Period").Value

        ' Any nonzero value counts as enabled.
        bullPerf = (rs.Fields("Maintain Bull Records").Value <> 0)
        insemPerf = (rs.Fields("Maintain Inseminator Records").Value <> 0)

        rs.Close()

        If doImport Then
            ' A missing import file is skipped without a log entry, and the export still runs.
            If My.Computer.FileSystem.FileExists(jsonImportFile) Then
                Dim rows As Integer
                rows = load_SyncDB(dcatS)
                If rows > 0 Then
                    Try
                        ' A failure here is logged and ends the process, so no export file is
                        ' produced for that run.
                        Call process_ImportSyncDB()
                    Catch ex As Exception
                        vfile1.WriteLine(Now & ": an error occured!")
                        vfile1.WriteLine(ex.Message)
                        vfile1.WriteLine(ex.StackTrace)
                        vfile1.Close()
                        vfile1.Dispose()
                        End
                    End Try
                Else
                    vfile1.WriteLine(Now & ": Nothing to import")
                End If
            End If
        End If

        vfile1.WriteLine(Now & ": Export of data started")

        Try
            ' The four levels run in this fixed order against the same context.
            Call import_level1(dcatS)
            Call import_level2(dcatS)
            Call import_level3(dcatS)
            Call import_level4(dcatS)

        Catch ex As Exception
            vfile1.WriteLine(Now & ": an error occured!")
            vfile1.WriteLine(ex.Message)
            vfile1.WriteLine(ex.StackTrace)
            vfile1.Close()
            vfile1.Dispose()
            End
        End Try


        ' The sync connection is closed before dump_SyncDB runs.
        dcatS.Connection.Close()
        vfile1.WriteLine(Now & ": All temporary tables created")

        Call dump_SyncDB()

        vfile1.WriteLine(Now & ": Export complete")
        ' The log is only closed here on success. The failure paths close it themselves before
        ' End.
        vfile1.Close()
        vfile1.Dispose()
    End Sub


End Module
