' Imports staged sync records (location changes, cull declarations, medicines, treatments and tag
' losses) from a LINQ to SQL context into the ADO database reached through cn. Each process_
' function walks one staged table and resolves the animal GUID with getAnimalNofromGUID. It then
' writes rows through the create_ helpers or edits the shared Animals recordset. Every record that
' cannot be resolved adds to a failure count, which is passed to log_Section, and the function
' returns True only when that count is zero. The shared Codes recordset is reused for lookups and
' closed after each use, so it is free for the next one. process_Medicines writes generated drug
' codes back to the staged rows, and process_Health reads those codes, so medicines should be
' imported before health events.
Imports System.Data.Linq

Partial Module basTPOImpExp

#Region "Import into 8.0"

#Region "Object Declarations"
#End Region

    ''' <summary>
    ''' Events are sorted by BeginDate so moves apply in date order; each movement's "Moved From" is
    ''' the location left by the previous move, so a different order would chain the locations
    ''' wrongly.
    ''' </summary>
    Private Function process_PlaceHistories(ByVal cSyncdb As dbmlCattleSyncDataContext) As Boolean
        Dim nres As Boolean = True
        Dim anno As Integer
        Dim found As Boolean
        Dim anid As Integer = 0
        Dim dfrom As Date
        Dim dto As String
        Dim evlist = From ev In cSyncdb.impPlacesHistories Order By ev.BeginDate Select ev
        Dim total = evlist.Count
        Dim procerrs = 0
        For Each evrec In evlist
            anno = getAnimalNofromGUID(evrec.AnimalId, anid)
            If anno > 0 Then
                ' A record counts as an error when the GUID gives no animal number or the animal
                ' cannot be loaded; otherwise Animals holds the animal until it is closed below.
                found = loadAnimalfromRef(anno, anid)
                If found Then
                    dfrom = evrec.BeginDate
                    dto = extAcode(evrec.MainPlaceId)
                    Dim mvrec = emptyMovementRec()
                    mvrec(mp("Animal Number")) = anno
                    mvrec(mp("Date")) = dbDateFormat(dfrom)
                    mvrec(mp("Sequence")) = Get_NextSequence(cn, "Movements", anno)
                    ' This must be read before the location is overwritten two lines later,
                    ' otherwise "Moved From" would equal "Moved To".
                    mvrec(mp("Moved From")) = Animals.Fields("Current Location").Value
                    mvrec(mp("Moved To")) = dto
                    create_MovementRec(mvrec)
                    ' The location is padded or cut to exactly 6 characters to match the
                    ' fixed-width code column.
                    Animals.Fields("Current Location").Value = LSet(dto, 6)
                    Animals.Fields("Date Moved").Value = dfrom
                    Animals.Update()
                    Animals.Close()
                Else
                    procerrs += 1
                End If
            Else
                procerrs += 1
            End If
        Next
        log_Section("Location Changes", total, procerrs)
        ' This is a comparison, not an assignment: nres becomes True only when procerrs is 0.
        nres = procerrs = 0
        Return nres
    End Function
    Private Function process_AnimalsToReform(ByVal cSyncdb As dbmlCattleSyncDataContext) As Boolean
        Dim nres As Boolean = True
        Dim anno As Integer
        Dim found As Boolean
        Dim anid As Integer = 0
        Dim reform_date As String
        Dim procerrs = 0
        ' The join returns the impAnimals row, not the reform row, so evrec.Id is the animal GUID
        ' and the date and remark come from the animal. An animal listed twice in the reform table
        ' is processed twice.
        Dim rulist = From ev In cSyncdb.impAnimalsToReforms, anrec In cSyncdb.impAnimals Where anrec.Id = ev.AnimalId Select anrec
        Dim total = rulist.Count
        For Each evrec In rulist
            anno = getAnimalNofromGUID(evrec.Id, anid)
            If anno > 0 Then
                found = loadAnimalfromRef(anno, anid)
                If found Then
                    If IsNothing(evrec.ReformationDate) Then
                        reform_date = "<NoDate>"
                    Else
                        reform_date = Format$(evrec.ReformationDate, "dd/MM/yyyy")
                    End If
                    ' The comment is cut to 30 characters: "To Cull: ", a 10-character date and ",
                    ' " use 22 of them, leaving 8 for the remark.
                    Animals.Fields("Comment").Value = LSet("To Cull: " & reform_date & ",  " & evrec.RemarkId, 30)
                    ' The status changes only when anid is above 1. A status above 7 becomes 9,
                    ' and any other status becomes 4.
                    If anid > 1 Then
                        If Animals.Fields("Status").Value > 7 Then
                            Animals.Fields("Status").Value = 9
                        Else
                            Animals.Fields("Status").Value = 4
                        End If
                    End If
                    Animals.Update()
                    Animals.Close()
                Else
                    procerrs += 1
                End If
            Else
                procerrs += 1
            End If
        Next
        log_Section("Declared for Culling", total, procerrs)
        nres = procerrs = 0
        Return nres
    End Function
    ''' <summary>
    ''' Opens its own context and closes its connection at the end. Only medicines with a blank
    ''' cdCode get a new drug code. procerrs is never incremented here, so the result is always
    ''' True.
    ''' </summary>
    Private Function process_Medicines() As Boolean
        Dim nres As Boolean = True
        Dim cSyncdb As New dbmlCattleSyncDataContext(cSyncDBConnection)
        Dim bfound As Boolean
        bfound = False
        Dim procerrs = 0
        Dim ucode As String = ""
        Dim drcode As String
        Dim tlen, sno As Integer
        'read the dataset
        Dim mrlist = From mr In cSyncdb.impMedicines Select mr
        Dim total = mrlist.Count
        For Each evrec In mrlist
            If Trim(evrec.cdCode) = "" Then
                drcode = UCase(Trim(evrec.Label))
                tlen = Len(drcode)
                ' The code is the first 5 characters of the upper-cased label, with spaces
                ' replaced by underscores. For example, "Pen Strep" gives "PEN_S".
                If tlen > 5 Then drcode = Trim(Left$(drcode, 5))
                drcode = Replace(drcode, " ", "_")
                tlen = Len(drcode)
                ' sno starts at Chr(48), "0", and is incremented before use. So the first clash
                ' turns "PEN_S " into "PEN_S1", the next into "PEN_S2", and so on, until no [Drug
                ' Codes] row matches.
                sno = 48
                bfound = False
                'add a unique code
                Do Until bfound
                    ucode = LSet(drcode, 6)
                    Codes.Open("SELECT * FROM [Drug Codes] " &
                     "WHERE [Code] = '" & Replace(ucode, "'", "''") & "'", cn, 0, 3, -1)
                    ' EOF means no drug code has this value, which ends the loop with ucode free
                    ' to use.
                    bfound = Codes.EOF
                    If Not bfound Then
                        sno += 1
                        ucode = Left$(ucode, tlen) & Chr(sno)
                        drcode = ucode
                    End If
                    Codes.Close()
                Loop
                Dim drr = emptyDrugRec()
                drr(dp("Code")) = ucode
                drr(dp("Desc")) = evrec.Label
                ' The unit code is the unit label padded to 6 characters. A [Unit Codes] row is
                ' created for it only when none exists yet.
                drcode = LSet(evrec.UnitLabel, 6)
                Codes.Open("SELECT * FROM [Unit Codes] " &
                "WHERE [Code] = '" & Replace(drcode, "'", "''") & "'", cn, 0, 3, -1)
                If Codes.EOF Then
                    Dim r = emptyUnitRec()
                    r(up("Code")) = drcode
                    r(up("Desc")) = evrec.UnitLabel
                    create_UnitRec(r)
                End If
                Codes.Close()
                drr(dp("Unit Code")) = drcode
                ' The generated code is saved back to the staged row after each medicine, so
                ' process_Health can find it through cdCode.
                evrec.cdCode = ucode
                create_DrugRec(drr)
                cSyncdb.SubmitChanges()
            End If
        Next
        cSyncdb.Connection.Close()
        log_Section("Medicines", total, procerrs)
        nres = procerrs = 0
        Return nres
    End Function

    ''' <summary>
    ''' Each prophylaxis event fills a base health row. Each linked treatment then overwrites its
    ''' date, sequence, drug and batch fields and writes one health row, and stock is deducted from
    ''' the matching pharmacy batch. An event with no treatments writes the base row once.
    ''' </summary>
    Private Function process_Health(ByVal cSyncdb As dbmlCattleSyncDataContext) As Boolean
        Dim nres As Boolean = True
        Dim anno As Integer
        Dim anid As Integer = 0
        Dim mcode, pcode As String
        Dim totamt, mperiod As Decimal
        Dim procerrs = 0
        Dim prcount As Integer
        Dim _evrec$()
        Dim pharmo As String
        Dim currency As Integer
        Dim recordLink As Guid

        'for prophylaxis
        Dim hcode As Guid
        Dim hTable As Table(Of impProphylaxi) = cSyncdb.impProphylaxis
        Dim evlist = From ev In hTable Order By ev.EventDate Select ev
        Dim total = evlist.Count

        For Each evrec In evlist
            anno = getAnimalNofromGUID(evrec.AffectedAnimalId, anid)
            If anno > 0 Then
                recordLink = evrec.Id
                _evrec = emptyHealthRec()
                _evrec(hp("Animal Number")) = anno
                _evrec(hp("Date")) = dbDateFormat(evrec.EventDate)
                mcode = extAcode(evrec.HealthId)
                _evrec(hp("Health Code")) = mcode
                pcode = extAcode(evrec.ThirdId)
                _evrec(hp("Person")) = pcode
                _evrec(hp("Comment")) = evrec.Comment
                Dim lookuplist = From tr In cSyncdb.impTreatments Where tr.EventId = recordLink Order By tr.StartDate Select tr
                prcount = 0
                For Each linkrec In lookuplist
                    prcount += 1
                    _evrec(hp("Date")) = dbDateFormat(linkrec.StartDate)
                    _evrec(hp("Sequence")) = Get_NextSequence(cn, "Health", anno)
                    hcode = linkrec.PackagingId
                    Dim mrlist = From mr In cSyncdb.impMedicines Where mr.PackagingId = hcode Select mr
                    ' When a staged medicine matches the packaging, its generated cdCode is used;
                    ' otherwise the code comes from the treatment's MedicineId.
                    If mrlist.Count = 0 Then
                        mcode = extAcode(linkrec.MedicineId)
                    Else
                        mcode = mrlist.First().cdCode
                    End If
                    mcode = LSet(mcode, 6)
                    ' Booster counts extra doses. For example, an input dosage of 5 with Booster 2
                    ' gives a duration of 3 and a total of 15.
                    mperiod = linkrec.Booster + 1
                    totamt = linkrec.InputDosage * mperiod
                    _evrec(hp("Drug Code")) = mcode
                    _evrec(hp("Quantity")) = linkrec.InputDosage
                    _evrec(hp("Duration")) = mperiod
                    _evrec(hp("Total Quantity")) = totamt
                    ' Missing withdrawal periods are set to 0 on the staged row so both records
                    ' get a number.
                    If IsNothing(linkrec.MeatPeriod) Then linkrec.MeatPeriod = 0
                    If IsNothing(linkrec.MilkPeriod) Then linkrec.MilkPeriod = 0
                    _evrec(hp("Beef Withdrawal")) = linkrec.MeatPeriod
                    _evrec(hp("Milk Withdrawal")) = linkrec.MilkPeriod
                    pharmo = LSet(linkrec.OrdinanceNumber, 20)
                    ' Looks up the batch for this drug and batch number, newest first by date and
                    ' then sequence, so the update below hits the latest row.
                    Codes.Open("SELECT * FROM [Pharmacy] " &
                    "WHERE [Drug Code] = '" & Replace(mcode, "'", "''") & "' " &
                    "AND [Batch Number] = '" & Replace(pharmo, "'", "''") & "' " &
                    "ORDER BY [Date] DESC, [Sequence] DESC", cn, 0, 3, -1)
                    If Codes.EOF Then
                        'the stock record does not exist, so create a new one
                        Codes.Close()
                        ' No batch exists, so the expiry from the previous treatment is reset to
                        ' the empty default.
                        _evrec(hp("Expiry")) = emptyHealthRec()(hp("Expiry"))
                        currency = 0
                        ' The new batch takes the drug's highest existing sequence plus 1, or 1
                        ' when the drug has no pharmacy rows. Its stock starts at minus the amount
                        ' used.
                        Codes.Open("SELECT * FROM [Pharmacy] " &
                        "WHERE [Drug Code] = '" & Replace(mcode, "'", "''") & "' " &
                        "ORDER BY [Sequence] DESC", cn, 0, 3, -1)
                        If Not Codes.EOF Then currency = Codes.Fields("Sequence").Value
                        currency += 1
                        Dim pharrec = emptyPharmacyRec()
                        pharrec(php("Drug Code")) = mcode
                        pharrec(php("Date")) = dbDateFormat(linkrec.StartDate)
                        pharrec(php("Sequence")) = currency
                        pharrec(php("Current Stock")) = -totamt
                        pharrec(php("Batch Number")) = pharmo
                        pharrec(php("Beef Withdrawal")) = linkrec.MeatPeriod
                        pharrec(php("Milk Withdrawal")) = linkrec.MilkPeriod
                        create_PharmacyRec(pharrec)
                    Else
                        ' An existing batch has the total deducted, and its sequence and expiry
                        ' are copied to the health row.
                        currency = Codes.Fields("Sequence").Value
                        Codes.Fields("Current Stock").Value -= totamt
                        Codes.Update()
                        _evrec(hp("Expiry")) = dbDateFormat(Codes.Fields("Expiry").Value)
                    End If
                    Codes.Close()
                    _evrec(hp("Batch ID")) = currency
                    _evrec(hp("Batch Number")) = pharmo
                    create_HealthRec(_evrec)
                Next
                ' Events without linked treatments still get a health row with its own sequence.
                If prcount = 0 Then
                    _evrec(hp("Sequence")) = Get_NextSequence(cn, "Health", anno)
                    create_HealthRec(_evrec)
                End If
            Else
                procerrs += 1
            End If
        Next
        log_Section("Health Events", total, procerrs)
        nres = procerrs = 0
        Return nres
    End Function


    ''' <summary>
    ''' Records each tag loss as a re-tagging row without loading the animal, and uses the loss date
    ''' as the replacement date too.
    ''' </summary>
    Private Function process_EarringLoss(ByVal cSyncdb As dbmlCattleSyncDataContext) As Boolean
        Dim nres As Boolean = True
        Dim anno As Integer
        Dim anid As Integer = 0
        Dim dfrom As Date
        Dim evlist = From ev In cSyncdb.impEarringLosses Order By ev.LossDate Select ev
        Dim total = evlist.Count
        Dim procerrs = 0
        For Each evrec In evlist
            anno = getAnimalNofromGUID(evrec.AnimalId, anid)
            If anno > 0 Then
                dfrom = evrec.LossDate
                Dim rpr = emptyReTagRec()
                rpr(rtp("Animal Number")) = anno
                rpr(rtp("Date")) = dbDateFormat(dfrom)
                rpr(rtp("Sequence")) = Get_NextSequence(cn, "ReTaggings", anno)
                ' EarringKindId is shifted down by 1 to give the stored "Tags Lost" value.
                rpr(rtp("Tags Lost")) = evrec.EarringKindId - 1
                rpr(rtp("Date Replaced")) = dbDateFormat(dfrom)
                rpr(rtp("Comment")) = evrec.Comment
                create_ReTagRec(rpr)
            Else
                procerrs += 1
            End If
        Next
        log_Section("Reg-Taggings", total, procerrs)
        nres = procerrs = 0
        Return nres
    End Function

    ''' <summary>
    ''' Marks the current Animals record's tag in each of the three calf columns with status 3, so
    ''' Animals must already be loaded.
    ''' </summary>
    Private Sub Update_Calvings()
        Dim sf As String
        For tp As Int16 = 1 To 3
            ' Str adds a leading space for positive numbers, so Str(1) gives " 1" and the column
            ' name becomes [Calf 1 Status].
            sf = "UPDATE [Calvings] SET [Calf" & Str(tp) & " Status] = 3"
            ' Appending "" turns a null tag into an empty string before the quotes are doubled.
            sf &= " WHERE [Calf" & Str(tp) & " Tag] = '" & Replace(Animals.Fields("Official Tag").Value & "", "'", "''") & "'"
            cn.Execute(sf)
        Next
    End Sub

    ''' <summary>
    ''' Creates or updates the sales (Type 'S') invoice row for invNo, which is padded to 10
    ''' characters to match the stored value.
    ''' </summary>
    Private Sub Update_InvoiceDetails(ByVal invNo As String, ByVal invDate As Date, ByVal Sold_to As String, ByVal iComm As String)
        'Select the relevant Sales Invoice
        Dim AddDeath As New ADODB.Recordset
        invNo = LSet(invNo, 10)
        Dim ss As String = "SELECT * FROM [Invoice Details] " &
        "WHERE [Type] = 'S' AND [Invoice Number] = '" & Replace(invNo, "'", "''") & "'"
        AddDeath.Open(ss, cn, 0, 3, -1)
        Dim idate As String
        If AddDeath.EOF Then
            'no sales invoice found, so create it
            idate = dbDateFormat(invDate)
            ss = "INSERT INTO [Invoice Details] ([Type],[Invoice Number]"
            ss &= ",[Invoice Date],[Date Moved],[Moved From],[Comment])"
            ss &= " VALUES ('S','" & Replace(invNo, "'", "''") & "'"
            ss &= "," & idate
            ss &= "," & idate
            ' The comment is padded or cut to 30 characters in both the insert and the update
            ' branches.
            ss &= ",'" & Replace(Sold_to, "'", "''") & "','" & Replace(LSet(iComm, 30), "'", "''") & "')"
            cn.Execute(ss)
        Else
            'the relevant sales invoice record found, so update it
            AddDeath.Fields("Invoice Date").Value = invDate
            AddDeath.Fields("Date Moved").Value = invDate
            AddDeath.Fields("Moved From").Value = Sold_to
            AddDeath.Fields("Comment").Value = LSet(iComm, 30)
            AddDeath.Update()
        End If
        AddDeath.Close()
    End Sub


#End Region

End Module
