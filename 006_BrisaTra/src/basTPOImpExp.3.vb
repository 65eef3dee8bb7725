' Copies data from the legacy ADODB database on the module connection cn into the sync database,
' reached through a LINQ to SQL data context. clear_tables empties every sync table first, then
' import_level1 to import_level6 fill it in order, so that reference rows exist before the rows
' that point to them. import_level1 reads the Misc Values flags into module state (milkSys,
' genTagNo and others) and creates the breeding species, workshop and partner records keyed by
' defBrSpecGUID and defBrThirdID; later levels rely on that state. The helper functions find
' legacy animals by reference number and look up group and category ids in the sync database.
Imports System.Data.SqlClient
Imports Microsoft.SqlServer.Management.Common
Imports Microsoft.SqlServer.Management.Smo
Imports Microsoft.Win32
Imports CATTLE.APPLICATION.INTERFACES
Imports Ionic.Zip

Partial Module basTPOImpExp

#Region "Import Local definitions"

    ''' <summary>
    ''' Maps anType 1 to the Bull table, 2 to Cow and any other value to Calf. Returns True only
    ''' when that table has a row with the given Animal Number, and then copies its ear number and
    ''' official tag into the ByRef arguments.
    ''' </summary>
    Private Function getAnimalTagsfromRef(ByVal anRef As Integer, ByVal anType As Integer, ByRef eTag As String, ByRef oTag As String) As Boolean
        Dim rsAnimal As ADODB.Recordset
        Dim tSQL As String
        Dim TName As String

        ' Both tags are reset first, so a caller still gets empty strings when no row is found.
        eTag = "" : oTag = eTag
        Select Case anType
            Case 1 : TName = "Bull"
            Case 2 : TName = "Cow"
            Case Else : TName = "Calf"
        End Select
        rsAnimal = New ADODB.Recordset
        ' Cursor type 0 and lock type 1 are forward-only and read-only, which is enough for a
        ' single lookup.
        rsAnimal.Open("SELECT * FROM [" & TName & " Records] where [Animal Number] = " & anRef, cn, 0, 1)
        getAnimalTagsfromRef = Not rsAnimal.EOF
        If getAnimalTagsfromRef Then
            eTag = rsAnimal.Fields("Ear Number").Value
            oTag = rsAnimal.Fields("Official Tag").Value
        End If
        rsAnimal.Close()
    End Function

    ''' <summary>
    ''' On success the module-level Animals recordset is left open on the matching row, and the
    ''' caller must close it; on failure every table tried has been closed.
    ''' </summary>
    Private Function loadAnimalfromRef(ByVal anRef As Integer, ByVal anType As Integer) As Boolean
        'Start the function on the pedigree animal type sent by the parameter
        'If there isn't a record, search in other animal tables
        Dim tSQL, TName, fOrd As String
        Dim c As Integer

        fOrd = ""
        ' Sets the search order of tables: type 1 tries Bull, Calf, Cow; type 2 tries Cow, Calf,
        ' Bull; type 3 tries Calf, Cow, Bull.
        Select Case anType
            Case 1 : fOrd = "132"
            Case 2 : fOrd = "231"
            Case 3 : fOrd = "321"
        End Select
        ' Inside the loop the return variable means "still not found". For example, anType 2 with
        ' the animal in Calf: c=1 Cow is EOF and is closed, then c=2 Calf is not EOF, so the loop
        ' ends with False.
        c = 0 : loadAnimalfromRef = True
        Do While loadAnimalfromRef And c < 3
            c = c + 1
            Select Case CInt(Mid(fOrd, c, 1))
                Case 1 : TName = "Bull"
                Case 2 : TName = "Cow"
                Case Else : TName = "Calf"
            End Select
            ' Lock type 3 is optimistic locking, so the caller can update fields through Animals.
            Animals.Open("SELECT * FROM [" & TName & " Records] where [Animal Number] = " & anRef, cn, 0, 3)
            loadAnimalfromRef = Animals.EOF
            If loadAnimalfromRef Then Animals.Close()
        Loop
        ' Inverts the "not found" flag into the result, so the example above returns True.
        loadAnimalfromRef = Not loadAnimalfromRef
    End Function

    ''' <summary>
    ''' Returns the Id of the first manual group whose Label starts with the trimmed code followed
    ''' by " -", so "A1" matches "A1 - Heifers". Returns 0 when nothing matches, because the
    ''' function result is never assigned.
    ''' </summary>
    Private Function getGroupCodeId(ByVal gCode As String) As Integer
        Dim gLink As New dbmlCattleSyncDataContext(cSyncDBConnection)
        Dim eVal As Integer
        ' Tracking is switched off because the context is only used for this read-only query.
        gLink.ObjectTrackingEnabled = False

        eVal = 0
        gCode = Trim(gCode)
        With From gc In gLink.ManualGroups Where gc.Label Like gCode & " -*" Select gc
            If .Count > 0 Then
                getGroupCodeId = .First.Id
            End If
        End With
        gLink.Connection.Close()
    End Function

    ''' <summary>
    ''' Category codes are not unique on their own. import_CustomCategories stores code 6 twice
    ''' (Heifers as gender 2, Steers as gender 1), so the gender picks the row. Returns an empty
    ''' Guid when no row matches.
    ''' </summary>
    Private Function getCatCodeGuid(ByVal catCode As Integer, ByVal gender As Integer) As Guid
        Dim gLink As New dbmlCattleSyncDataContext(cSyncDBConnection)
        Dim eVal As Guid

        gLink.ObjectTrackingEnabled = False

        eVal = Nothing
        With From cRec In gLink.CustomCategories Where cRec.ParentCategoryId = catCode AndAlso cRec.Gender = gender Select cRec.Id
            If .Count > 0 Then
                getCatCodeGuid = .First
            End If
        End With
        gLink.Connection.Close()
    End Function

#End Region

    ''' <summary>
    ''' SMO lists the table names over its own SqlConnection to the SyncDB database. The names are
    ''' collected before that connection is closed, and then each table is emptied through the data
    ''' context's connection.
    ''' </summary>
    Private Sub clear_tables(cSyncdb As dbmlCattleSyncDataContext)
        Dim cn = New SqlConnection(cSyncDBConnection)
        Dim srvr = New Server(New ServerConnection(cn))
        Dim db As Database = srvr.Databases(SyncDB)
        Dim tables As New ArrayList

        tables.Clear()
        For Each tb As Table In db.Tables
            tables.Add(tb.Name)
        Next
        cn.Close()
        For Each tbName As String In tables
            Dim cCount As Integer
            Dim tSQL As String

            ' Doubling any closing bracket keeps a table name inside one bracketed identifier.
            tSQL = "delete from [" & tbName.Replace("]", "]]") & "] "
            cCount = cSyncdb.ExecuteCommand(tSQL)
        Next
        cSyncdb.SubmitChanges()
    End Sub

#Region "Imports per level"
    ''' <summary>
    ''' Must run before the other levels: it sets the module flags and weights, and it inserts the
    ''' root BreedingSpecies that the workshop, third, functions and later rows reference through
    ''' defBrSpecGUID.
    ''' </summary>
    Private Sub import_level1(cSyncdb As dbmlCattleSyncDataContext)
        Dim rs As ADODB.Recordset
        Dim p1 As System.Object
        Dim p2 As System.Object

        rs = New ADODB.Recordset
        rs.Open("SELECT * FROM [Misc Values]", cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)

        ' The legacy database stores these switches as 1 for on; any other value counts as off.
        milkSys = (rs.Fields("Milk Flag").Value = 1)
        useOffTags = (rs.Fields("Sort Animals By Official Tag").Value = 1)
        genTagNo = (rs.Fields("Generate Official Tags in Calvings").Value = 1)
        maleCWght = rs.Fields("Male Calf Weight").Value
        femCWght = rs.Fields("Female Calf Weight").Value
        rs.Close()

        ' The partner third and the species' BreedingId share the species Guid, so one value links
        ' both records.
        defBrThirdID = defBrSpecGUID
        rs = New ADODB.Recordset
        rs.Open("SELECT * FROM [Business Parameters]", cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)
        Dim brSpec As New BreedingSpecies
        With brSpec
            .Id = defBrSpecGUID
            .DomainId = BusNum
            .DomainName = BusName
            .CountryCode = "UK"
            .BreedingId = defBrThirdID
            .Name = BusName
            .BreedingNumber = rs.Fields("Holding Number").Value
            .ExploitationName = BusName
            .Species = SpeciesTypesEnum.BOVINE
            .IsBreeder = 1
            .IsFeeder = 1
            .IsReproductiveSeller = 1
        End With
        cSyncdb.BreedingSpecies.InsertOnSubmit(brSpec)

        defWShopGUID = Guid.NewGuid()
        Dim wshop As New WorkShop With {.Id = defWShopGUID, .BreedingSpeciesId = defBrSpecGUID, .Name = BusName, .Target = 2}
        If milkSys Then
        End If
        cSyncdb.WorkShops.InsertOnSubmit(wshop)
        Dim thrdPartner As New Third With {.Id = defBrThirdID, .BreedingSpeciesId = defBrSpecGUID, .ThirdKind = 4, .Name = BusName, .Visible = 1}
        cSyncdb.Thirds.InsertOnSubmit(thrdPartner)
        ' Submits the species, workshop and third before the ThirdFunction rows that reference
        ' them.
        cSyncdb.SubmitChanges()

        ' Adds one ThirdFunction row for each listed work function code, all attached to the
        ' partner third.
        For Each wFunc In {1, 3, 4, 8, 7, 11}
            Dim thrdFunc As New ThirdFunction With {.Id = System.Guid.NewGuid, .BreedingSpeciesId = defBrSpecGUID, .ThirdId = defBrThirdID, .WorkfunctionId = wFunc}
            cSyncdb.ThirdFunctions.InsertOnSubmit(thrdFunc)
        Next

        cSyncdb.SubmitChanges()
        rs.Close()
        ' Each row holds an Id, a right code and an enabled flag. The string values are converted
        ' to the UserRight property types when they are assigned.
        Dim uRights As String(,) = {{216, "BreedCodeVisibility", 1}, {109, "ChestSizeVisibility", 1}, {25, "CoatList", 0}, {70, "FromTransplantationVisibility", 1}, {210, "GrowthConsultationsWeightList", 1}, {211, "GrowthInputsWeights", 1}, {107, "KinshipDeclarationVisibility", 1}, {125, "MilkConsultations", 0}, {142, "MilkInputsRights", 0}, {115, "MovementsInputs", 1}, {132, "ReproductionConsultations", 1}, {101, "ReproductionInputsRights", 1}, {238, "RightOrLeftEar", 0}, {124, "SanitaryConsultations", 1}, {100, "SanitaryInputsRights", 1}, {26, "SanitaryRegisterNumber", 0}}
        For p As Integer = 0 To UBound(uRights)
            Dim uRight = New UserRight With {.Id = uRights(p, 0), .Code = uRights(p, 1), .Enabled = uRights(p, 2)}
            cSyncdb.UserRights.InsertOnSubmit(uRight)
            cSyncdb.SubmitChanges()
        Next
    End Sub

    ''' <summary>
    ''' Loads the reference tables that the animals, medicines and events in later levels point to.
    ''' </summary>
    Private Sub import_level2(cSyncdb As dbmlCattleSyncDataContext)
        import_AdminWays(cSyncdb)
        import_Breeds(cSyncdb)
        import_Concepts(cSyncdb)
        import_ControlBoundaries(cSyncdb)
        import_CustomCategories(cSyncdb)
        import_DataKinds(cSyncdb)
        import_DataTypes(cSyncdb)
        import_DiagnosisKinds(cSyncdb)
        import_EarringKinds(cSyncdb)
        import_EarringSides(cSyncdb)
        import_EventKinds(cSyncdb)
        import_HealthFamilies(cSyncdb)
        import_ManualGroups(cSyncdb)
        import_MedicineCategoriess(cSyncdb)
        import_NationalNumberSettings(cSyncdb)
        import_Places(cSyncdb)
        import_RemarkFamilies(cSyncdb)
        import_ReplacementCauses(cSyncdb)
        import_Thirds(cSyncdb)
        import_UnitKinds(cSyncdb)
        import_WorkFunctions(cSyncdb)
    End Sub

    ''' <summary>
    ''' The sType index matches the animal type codes 1 to 3, and index 0 is unused. Earring stock
    ''' is imported only when the legacy settings generate official tags at calving.
    ''' </summary>
    Private Sub import_level3(cSyncdb As dbmlCattleSyncDataContext)
        import_Units(cSyncdb)
        import_HealthCodes(cSyncdb) 'Do not remove
        import_Medicines(cSyncdb)
        Dim sType As String() = {"", "Bull", "Cow", "Calf"}
        For p As Integer = 1 To 3
            import_Animals(cSyncdb, sType(p), p)
        Next
        import_BoundaryValue(cSyncdb)
        import_Remarks(cSyncdb)
        import_RemarkKinds(cSyncdb)
        import_Settings(cSyncdb)
        If genTagNo Then import_EarringStock(cSyncdb)
    End Sub

    ''' <summary>
    ''' Events and data units come after the animals of level 3, which they refer to.
    ''' </summary>
    Private Sub import_level4(cSyncdb As dbmlCattleSyncDataContext)
        import_Events(cSyncdb) 'Do not remove
        import_DataUnits(cSyncdb) 'Do not remove
    End Sub

    Private Sub import_level5(cSyncdb As dbmlCattleSyncDataContext)
    End Sub

    Private Sub import_level6(cSyncdb As dbmlCattleSyncDataContext)
    End Sub
#End Region

#Region "Local Table import Procedures"
    ''' <summary>
    ''' Loads a single fixed administration way, id 2 labelled "Other".
    ''' </summary>
    Private Sub import_AdminWays(cSyncdb As dbmlCattleSyncDataContext)
        Dim adminW As String(,) = {{2, "Other"}}
        For p As Integer = 0 To UBound(adminW)
            Dim aWay = New AdministrationWay() With {.Id = adminW(p, 0), .Label = adminW(p, 1)}
            cSyncdb.AdministrationWays.InsertOnSubmit(aWay)
        Next
        cSyncdb.SubmitChanges()
    End Sub

    Private Sub import_Concepts(cSyncdb As dbmlCattleSyncDataContext)
        ' Fixed concept ids and labels. The numeric strings become integer ids when they are
        ' assigned.
        Dim cpts As String(,) = {{1, "Eartag Stock"}, {2, "Natural Bulls"}, {3, "On Movements"}, {4, "Off Movements"}, {5, "Animal Data"}, {6, "Calvings and abortions"}, {7, "Inseminations"}, {8, "Natural service"}, {9, "Pregnancy Diagnostics"}, {10, "Health Events"}, {11, "Dairy Controls"}, {12, "Heat"}, {13, "Weighing"}, {14, "Drying Off"}, {15, "Observations"}, {16, "Treatments"}, {17, "Places and groups"}, {18, "Invoices"}, {19, "Internal Movements"}, {20, "Weight Age Type"}, {21, "Artificial Suckling"}, {22, "Adoption"}, {23, "Change of destination"}}
        For p As Integer = 0 To UBound(cpts)
            Dim cpt = New Concept With {.Id = cpts(p, 0), .Label = cpts(p, 1)}
            cSyncdb.Concepts.InsertOnSubmit(cpt)
        Next
        cSyncdb.SubmitChanges()
    End Sub

    Private Sub import_ControlBoundaries(cSyncdb As dbmlCattleSyncDataContext)
        Dim gpm As String(,) = {{1, "GESTATIONPERIODMARGIN", "Gestation Period Margin"}, {2, "AGEATFIRSTBIRTH", "Age at first calving (days)"}, {10, "MILKPERDAY", "Milings per Day"}, {57, "ABORTIVGESTATIONLENGTHMARGIN", "Abortive pregnancy margin "}, {58, "CHESTSIZE", "Chest Size"}, {59, "MILKPERMILKING-2", "Milk per milking - 2 milkings/day"}, {60, "MILKPERMILKING-3", "Milk per milking - 3 milkings/day"}, {64, "MILKCOEFF2", "Milk Coefficient - 2 milkings/day"}, {65, "MILKCOEFF3", "Milk Coefficient - 3 milkings/day"}}
        For p As Integer = 0 To UBound(gpm)
            Dim cpt = New ControlBoundary() With {.Id = gpm(p, 0), .Code = gpm(p, 1), .Label = gpm(p, 2)}
            cSyncdb.ControlBoundaries.InsertOnSubmit(cpt)
        Next
        cSyncdb.SubmitChanges()
    End Sub

    Private Sub import_CustomCategories(cSyncdb As dbmlCattleSyncDataContext)
        ' Each run creates new Guids, so rows are found later by ParentCategoryId and Gender
        ' rather than by Id, as getCatCodeGuid does.
        Dim catS As String(,) = {{1, "Milking Cows", 2}, {2, "Cows", 2}, {3, "Milking Heifers", 2}, {4, "Served Heifers", 2}, {5, "Milking Calves", 2}, {6, "Heifers", 2}, {6, "Steers", 1}, {8, "Milking Bulls", 1}, {9, "Bulls", 1}, {11, "AI Bulls", 1}, {12, "Genealogy Cows", 2}, {13, "Genealogy Bulls", 1}, {53, "Milkers - Grazing", 2}, {54, "Sucklers - Grazing", 2}, {61, "Future Breeding - Milk", 2}, {62, "Future Breeding - Suckler", 2}}
        For p As Integer = 0 To UBound(catS)
            Dim cpt = New CustomCategory With {.Id = Guid.NewGuid, .ParentCategoryId = catS(p, 0), .Label = catS(p, 1), .Gender = catS(p, 2)}
            cSyncdb.CustomCategories.InsertOnSubmit(cpt)
        Next
        cSyncdb.SubmitChanges()
    End Sub

    Private Sub import_DataKinds(cSyncdb As dbmlCattleSyncDataContext)
        ' Fixed data kind codes, with ids 1 to 15 assigned in order.
        Dim dK As String(,) = {{1, "PLOT"}, {2, "BUILDING"}, {3, "MILK_DELIVERY"}, {4, "ANIMAL_WEIGHT"}, {5, "MILK_WEIGHT"}, {6, "MILK_PROTEIN"}, {7, "MILK_LACTOSE"}, {8, "MILK_UREA"}, {9, "ANIMAL_TEMPERATURE"}, {10, "MILK_ACCRUED"}, {11, "MILK_CELL"}, {12, "MILK_BHB"}, {13, "MILK_ACETON"}, {14, "USEFUL_MATERIAL"}, {15, "WEIGHT_DAILY_GAIN"}}
        For p As Integer = 0 To UBound(dK)
            Dim cdK = New DataKind With {.Id = dK(p, 0), .Code = dK(p, 1)}
            cSyncdb.DataKinds.InsertOnSubmit(cdK)
        Next
        cSyncdb.SubmitChanges()
    End Sub
#End Region
End Module
