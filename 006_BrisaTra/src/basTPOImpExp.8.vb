' Imports Access-style herd data into a LINQ to SQL sync database and exports that database as
' JSON. The import routines read ADO recordsets through the shared connection cn and the current
' row of the shared Animals recordset. For each animal they queue new rows with InsertOnSubmit on
' a caller-supplied data context and commit with SubmitChanges. The get*Guid helpers each open
' their own read-only context to resolve a legacy code to a catalogue Guid, returning Guid.Empty
' when nothing matches. dump_SyncDB reads every table back into a dumpDetail object and writes it
' out as indented UTF-8 JSON.
Imports BrisaTra.basGlobal

Partial Module basTPOImpExp

    ''' <summary>
    ''' Builds the reproduction and lactation RelatedInfo rows for the animal on the current Animals
    ''' row, and may add a projected parturition event. It submits all of them together in one
    ''' SubmitChanges at the end; anType selects which lactation fields apply, and only anType 2
    ''' gets calving, lactation number and dry-off values.
    ''' </summary>
    Private Sub import_RelatedInfo(cSyndb As dbmlCattleSyncDataContext, anGuid As Guid, anType As Integer)
        ' An entry whose value is still noData after the Select is skipped, so only indices with a
        ' Case below can ever produce a row.
        Const noData = "", nri = 20
        Dim i As Integer
        Dim rstrVal As String
        ' Each row pairs a RelatedInfo Code (column 0) with its data type id (column 1), stored as
        ' text and converted back with CInt when the row is inserted.
        Dim iriTypes(nri - 1, 1) As String

        '   controlla se necessario e aggiungi Information RAL........
        iriTypes(0, 0) = "ReproState" : iriTypes(0, 1) = TipoCampoInfoAgg.InfInteroSenzaSegno 'Stato attuale
        iriTypes(1, 0) = "LastFertilizationDate" : iriTypes(1, 1) = TipoCampoInfoAgg.InfData 'Ultima inseminazione
        iriTypes(2, 0) = "LastFertilizationType" : iriTypes(2, 1) = TipoCampoInfoAgg.InfInteroSenzaSegno 'Tipo Ultima inseminazione
        iriTypes(3, 0) = "LastParturitionDate" : iriTypes(3, 1) = TipoCampoInfoAgg.InfData 'data ultimo Parto
        iriTypes(4, 0) = "LastParturitionRank" : iriTypes(4, 1) = TipoCampoInfoAgg.InfInteroSenzaSegno 'Rango ultimo parto
        iriTypes(5, 0) = "LastDryOffDate" : iriTypes(5, 1) = TipoCampoInfoAgg.InfData 'Data Messa in Asciutta
        iriTypes(6, 0) = "LastMilkControlCell" : iriTypes(6, 1) = TipoCampoInfoAgg.InfDouble 'Cellule Somatiche
        iriTypes(7, 0) = "LastMilkControlUrea" : iriTypes(7, 1) = TipoCampoInfoAgg.InfDouble 'Concentrazione Urea
        iriTypes(8, 0) = "LastOestrusDate" : iriTypes(8, 1) = TipoCampoInfoAgg.InfData 'Ultimo Calore
        iriTypes(9, 0) = "LastAbortDate" : iriTypes(9, 1) = TipoCampoInfoAgg.InfData 'Ultimo Aborto
        iriTypes(10, 0) = "LastMastisisDate" : iriTypes(10, 1) = TipoCampoInfoAgg.InfData 'Ultima Mastite
        iriTypes(11, 0) = "MastisisCount" : iriTypes(11, 1) = TipoCampoInfoAgg.InfDouble 'Conteggio Mastiti
        iriTypes(12, 0) = "AICount" : iriTypes(12, 1) = TipoCampoInfoAgg.InfInteroSenzaSegno 'Conteggio NF
        iriTypes(13, 0) = "ScheduleParturitionDate" : iriTypes(13, 1) = TipoCampoInfoAgg.InfData 'Data Presunto Parto
        iriTypes(14, 0) = "ScheduleDryOffDate" : iriTypes(14, 1) = TipoCampoInfoAgg.InfData 'Data Presunta Asciutta
        iriTypes(15, 0) = "ScheduleGestationDiagnosisDate" : iriTypes(15, 1) = TipoCampoInfoAgg.InfData 'Data Accertamento Gravidanza
        iriTypes(16, 0) = "MeatPeriodDate" : iriTypes(16, 1) = TipoCampoInfoAgg.InfData 'Fine Sospensione Carne
        iriTypes(17, 0) = "MilkPeriodDateTime" : iriTypes(17, 1) = TipoCampoInfoAgg.InfData 'Fine Sospensione Latte
        iriTypes(18, 0) = "LactationDuration" : iriTypes(18, 1) = TipoCampoInfoAgg.InfInteroSenzaSegno 'Durata Lattazione
        iriTypes(19, 0) = "LactationMilkQuantity" : iriTypes(19, 1) = TipoCampoInfoAgg.InfDouble 'Quantita Latte
        Dim st As Integer
        Dim datanascita As DateTime

        '    'fertilizations
        st = CInt(Animals.Fields("Status").Value)
        ' Status, birth date and last service are read from the current row of the shared Animals
        ' recordset, so the caller must position that recordset on the animal matching anGuid.
        datanascita = CDate(Animals.Fields("Date of Birth").Value)
        Dim ultinsem = CDate(Animals.Fields("Last Served").Value)
        ' A status from 1 to 7 other than 4, with no recorded service, is treated as status 0; for
        ' example status 1 with noDate becomes 0, which also suppresses the gestation diagnosis
        ' date at index 15.
        If ultinsem = noDate _
                    AndAlso st > 0 AndAlso st <= 7 AndAlso st <> 4 _
                    Then st = 0


        ' Indices without a Case (6, 7, 9 to 12, 14, 16 to 19) stay at noData and create no row
        ' here.
        For i = 0 To UBound(iriTypes, 1)
            rstrVal = noData
            Select Case i
                Case 0
                    ' Status values not listed (for example 11) leave ReproState empty, so no
                    ' ReproState row is written.
                    Select Case st
                        Case 0
                            '  P - In produzione
                            If anType = 3 OrElse Animals.Fields("Lactation Number").Value = 0 Then
                                ' When status 0 is a first-lactation or type-3 animal, a
                                ' parturition is assumed 14 months after birth; for example, born
                                ' 10 Jan 2020 gives 10 Mar 2021, and the event is queued only if
                                ' that date is already before today.
                                rstrVal = "0" '.impostazione fissa laboratorio
                                'calcolo (nel portale) del prochimo parto
                                Dim dpar_next = datanascita.AddMonths(14)
                                If dpar_next < Today Then
                                    Dim eventpar = New [Event] With {.Id = Guid.NewGuid, .EventKindId = EventKinds.Parturition,
                                        .AffectedAnimalId = anGuid, .BreedingSpeciesId = defBrSpecGUID, .EventDate = dpar_next, .OrderNum = 1}
                                    cSyndb.Events.InsertOnSubmit(eventpar)
                                End If
                            Else
                                rstrVal = "2" ' Asciutta entro 30 giorni
                            End If
                        Case 1
                            rstrVal = "3" ' - In allattamento
                        Case 2, 3, 8
                            rstrVal = "4" '- Dopo 60gg di lattazione (Dopo 90 gg)
                        Case 4, 5, 6, 9
                            rstrVal = "5" ' - Vacca asciutta da più di 100 gg
                        Case 7
                            rstrVal = "3" ' - In lattazione
                        Case 10
                            rstrVal = "0" ' - Da costruzione
                    End Select
                Case 1
                    rstrVal = riDateTxt(CDate(Animals.Fields("Last Served").Value))
                Case 2
                    ' Re-read here because ultinsem can only be noDate when the field itself is
                    ' noDate; a non-blank inseminator gives type "4", otherwise "5".
                    ultinsem = CDate(Animals.Fields("Last Served").Value)
                    If ultinsem <> noDate Then
                        If Trim(CType(Animals.Fields("Inseminator Used").Value, String)) <> "" _
                                Then
                            rstrVal = "4"
                        Else
                            rstrVal = "5"
                        End If
                    End If
                Case 3
                    If anType = 2 Then rstrVal = riDateTxt(CDate(Animals.Fields("Last Calved").Value))
                Case 4
                    If anType = 2 Then
                        rstrVal = CStr(Animals.Fields("Lactation Number").Value)
                    Else
                        ' Animals that are not anType 2 still get a lactation rank row, fixed at
                        ' "0".
                        rstrVal = "0"
                    End If
                Case 5
                    If anType = 2 Then
                        rstrVal = riDateTxt(CDate(Animals.Fields("Dried Off").Value))
                    End If
                Case 8
                    rstrVal = riDateTxt(CDate(Animals.Fields("Last Oestrus").Value))
                Case 13
                    rstrVal = riDateTxt(CDate(Animals.Fields("Calving Due").Value))
                Case 15
                    ' Gestation diagnosis is due pdPeriod days after the last service, and only
                    ' for animals still at status 1 after the reset above.
                    If st = 1 Then
                        rstrVal = riDateTxt(CDate(Animals.Fields("Last Served").Value).AddDays(pdPeriod))
                    End If
            End Select
            If rstrVal <> noData Then
                ' The stored type string is converted back to its integer id for DataTypeId.
                Dim iritype = CInt(iriTypes(i, 1))
                Dim riObj As RelatedInfo = New RelatedInfo With {.Id = Guid.NewGuid, .AnimalId = anGuid,
                  .DataTypeId = iritype, .Code = iriTypes(i, 0), .StringValue = rstrVal}
                cSyndb.RelatedInfos.InsertOnSubmit(riObj)
            End If
        Next i

        ' A single commit writes both the RelatedInfo rows and any parturition event queued in
        ' this call.
        cSyndb.SubmitChanges()

    End Sub

    ''' <summary>
    ''' Seeds one DataUnit per data kind with its decimal precision and unit id for the default
    ''' breeding species, then commits once.
    ''' </summary>
    Private Sub import_DataUnits(cSyncdb As dbmlCattleSyncDataContext)
        ' Columns: 0 is precision, 1 is the DataKindsTiv kind, 2 is the unit id.
        Dim unittypes(9, 2) As Integer
        unittypes(0, 0) = 2 : unittypes(0, 1) = DataKindsTiv.Weight : unittypes(0, 2) = 46 'P:2 - I:Peso
        unittypes(1, 0) = 0 : unittypes(1, 1) = DataKindsTiv.Milk : unittypes(1, 2) = 42 'P:0 - I:Latte
        unittypes(2, 0) = 3 : unittypes(2, 1) = DataKindsTiv.Temperature : unittypes(2, 2) = 29 'P:3 - I:Temperatura
        unittypes(3, 0) = 2 : unittypes(3, 1) = DataKindsTiv.Height : unittypes(3, 2) = 46 'P:2 - I:Altezza
        unittypes(4, 0) = 0 : unittypes(4, 1) = DataKindsTiv.StockMovement : unittypes(4, 2) = 45 'P:0 - I:Giacenza
        unittypes(5, 0) = 1 : unittypes(5, 1) = DataKindsTiv.ControlWeighing : unittypes(5, 2) = 40 'P:1 - I:Controllo Peso
        unittypes(6, 0) = 1 : unittypes(6, 1) = DataKindsTiv.ControlSamplingMilk : unittypes(6, 2) = 40 'P:1 - I:Controllo Prelievo
        unittypes(7, 0) = 2 : unittypes(7, 1) = DataKindsTiv.ThirdOut : unittypes(7, 2) = 29 'P:2 - I:Terzista Uscita
        unittypes(8, 0) = 2 : unittypes(8, 1) = DataKindsTiv.ThirdIn : unittypes(8, 2) = 29 'P:2 - I:Terzista Entrata
        unittypes(9, 0) = 0 : unittypes(9, 1) = DataKindsTiv.Meat : unittypes(9, 2) = 29 'P:0 - I:Carne

        Dim dtunit As DataUnit
        ' UBound with no dimension argument returns the first dimension's upper bound (9), so all
        ' ten rows are inserted.
        For i As Integer = 0 To UBound(unittypes)
            dtunit = New DataUnit With {.Id = Guid.NewGuid, .Precision = unittypes(i, 0), .DataKindId = unittypes(i, 1),
                .UnitId = unittypes(i, 2), .BreedingSpeciesId = defBrSpecGUID}
            cSyncdb.DataUnits.InsertOnSubmit(dtunit)
        Next i
        cSyncdb.SubmitChanges()

    End Sub

    ''' <summary>
    ''' Copies one animal's weighings from the ADO Weighings table into the sync database and
    ''' computes the daily gain between successive weighings.
    ''' </summary>
    Private Sub import_Weighings(cSyncdb As dbmlCattleSyncDataContext, anNo As Integer, anGuid As Guid)
        Dim w As Decimal
        Dim dateEvent, prevDate As DateTime
        Dim prevWei As Decimal
        Dim wty As Integer
        Dim rswei As ADODB.Recordset

        prevDate = datezero
        prevWei = 0
        '  cerca pesature
        rswei = New ADODB.Recordset
        ' The ascending date order is required because the daily gain compares each row with the
        ' latest earlier weighing.
        rswei.Open("SELECT * FROM [Weighings] where [Animal Number]=" & CInt(anNo) _
           & " ORDER BY [Date] ASC", cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic, -1)
        Do Until rswei.EOF
            w = CDec(rswei.Fields("Weight").Value)
            dateEvent = CDate(rswei.Fields("Date").Value)
            ' Maps the source weight type onto 0/1 by flipping parity: 0 becomes 1 and 1 becomes
            ' 0.
            wty = CInt((rswei.Fields("Weight Type").Value + 1) Mod 2)
            Dim wObj As Weighing = New Weighing
            With wObj
                .Id = Guid.NewGuid
                .AnimalId = anGuid
                .BreedingSpeciesId = defBrSpecGUID
                .WeighingDate = dateEvent
                .Weight = w
                .Estimated = wty
                .ChestSize = 0
                .WeighingKindId = 1
                ' A gain is computed only after a nonzero previous weight on a strictly earlier
                ' date, which keeps the day difference above zero; for example, 300 kg and then
                ' 330 kg thirty days later gives 30 / 30 = 1.000 kg per day.
                If prevWei <> 0 AndAlso dateEvent > prevDate Then
                    .WeightDailyGain = uxRound((w - prevWei) / DateDiff(DateInterval.Day, prevDate, dateEvent), 3)
                End If
            End With
            cSyncdb.Weighings.InsertOnSubmit(wObj)
            ' Each weighing is committed as soon as it is read rather than batched.
            cSyncdb.SubmitChanges()
            ' Same-date rows do not move the reference point, so a later row is still measured
            ' against the first weighing of the earlier date.
            If dateEvent > prevDate Then
                prevDate = dateEvent
                prevWei = w
            End If
            rswei.MoveNext()
        Loop
        rswei.Close()

    End Sub

    ''' <summary>
    ''' Finds the Health whose label starts with the trimmed code followed by " -", using a separate
    ''' non-tracking context, and returns Guid.Empty when none matches.
    ''' </summary>
    Private Function getHealthGuid(hcod As String) As Guid
        Dim cSyndb As New dbmlCattleSyncDataContext(cSyncDBConnection)
        cSyndb.ObjectTrackingEnabled = False

        hcod = Trim(hcod)
        getHealthGuid = Nothing
        ' The VB Like pattern with * matches labels of the form "CODE - description"; when several
        ' match, the first returned is used.
        Dim res = cSyndb.Healths.Where(Function(hc) hc.Label Like hcod & " -*").Select(Function(hc) hc)
        If res.Count > 0 Then getHealthGuid = res.First.Id

        cSyndb.Connection.Close()

    End Function

    ''' <summary>
    ''' Same lookup as getHealthGuid, against the Medicines catalogue.
    ''' </summary>
    Private Function getDrugGuid(dcod As String) As Guid
        Dim cSyndb As New dbmlCattleSyncDataContext(cSyncDBConnection)
        cSyndb.ObjectTrackingEnabled = False

        dcod = Trim(dcod)
        getDrugGuid = Nothing
        Dim res = cSyndb.Medicines.Where(Function(dc) dc.Label Like dcod & " -*").Select(Function(dc) dc)
        If res.Count > 0 Then getDrugGuid = res.First.Id

        cSyndb.Connection.Close()

    End Function

    ''' <summary>
    ''' Finds the packaging of the given medicine whose label equals the trimmed batch code exactly,
    ''' and returns Guid.Empty when none matches.
    ''' </summary>
    Private Function getPackGuid(bcod As String, medGuid As Guid) As Guid
        Dim cSyndb As New dbmlCattleSyncDataContext(cSyncDBConnection)
        cSyndb.ObjectTrackingEnabled = False

        bcod = Trim(bcod)
        getPackGuid = Nothing
        Dim res = cSyndb.Packagings.Where(Function(pck) pck.MedicineId = medGuid _
                                                  AndAlso pck.Label = bcod).Select(Function(pck) pck)
        If res.Count > 0 Then getPackGuid = res.First.Id

        cSyndb.Connection.Close()

    End Function

    ''' <summary>
    ''' Resolves a remark by family id and by the "CODE -" label prefix, in the same way as the
    ''' other lookups.
    ''' </summary>
    Private Function getRemarkGuid(rfamily As Integer, cdCode As String) As Guid
        Dim cSyndb As New dbmlCattleSyncDataContext(cSyncDBConnection)
        cSyndb.ObjectTrackingEnabled = False

        cdCode = Trim(cdCode)
        getRemarkGuid = Nothing
        Dim res = cSyndb.Remarks.Where(Function(dc) dc.RemarkFamilyId = rfamily _
                               AndAlso dc.Label Like cdCode & " -*").Select(Function(dc) dc)
        If res.Count > 0 Then getRemarkGuid = res.First.Id

        cSyndb.Connection.Close()

    End Function
    ''' <summary>
    ''' Converts each Health row of one animal into a sanitary Event plus a HealthEvent, and adds a
    ''' Treatment with meat and milk withdrawal RelatedInfo dates when both the drug and its
    ''' packaging resolve.
    ''' </summary>
    Private Sub import_HealthEvents(cSyncdb As dbmlCattleSyncDataContext, anNo As Integer, anGuid As Guid)
        Const period = 2
        ' Row 0 is meat withdrawal and row 1 is milk withdrawal; the loop below uses the same
        ' index order.
        Dim trInf(period - 1, 1) As String
        Dim thGuid As Guid
        Dim dateEvent As DateTime
        Dim drugcod, packcod As String
        Dim pcuGuid, trgGuid As Guid
        Dim trPeriod As Integer
        Dim rsthev As ADODB.Recordset

        'campi data sospensione Latte o Carne da considerare
        trInf(0, 0) = "MeatPeriodDate" : trInf(0, 1) = TipoCampoInfoAgg.InfData
        trInf(1, 0) = "MilkPeriodDateTime" : trInf(1, 1) = TipoCampoInfoAgg.InfData
        rsthev = New ADODB.Recordset
        rsthev.Open("SELECT * FROM [Health] where [Animal Number]=" & CInt(anNo), cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic, -1)
        Do Until rsthev.EOF
            dateEvent = CDate(rsthev.Fields("Date").Value)
            thGuid = getHealthGuid(CType(rsthev.Fields("Health Code").Value, String))
            ' Rows whose health code matches no catalogue entry are skipped entirely, with no
            ' event and no commit.
            If thGuid <> Guid.Empty Then
                'Add the health check to the database
                Dim evObj As New [Event] With {.Id = Guid.NewGuid, .AffectedAnimalId = anGuid,
                   .EventKindId = EventKinds.SanitaryEvent, .BreedingSpeciesId = defBrSpecGUID,
                   .EventDate = dateEvent, .OrderNum = 0, .Comment = Trim(rsthev.Fields("Comment").Value & "")}
                ' Appending "" to the comment turns a database null into an empty string before
                ' Trim.
                cSyncdb.Events.InsertOnSubmit(evObj)
                ' The HealthEvent reuses the event's Guid as its key link, so both rows are queued
                ' before the single commit below.
                Dim hlthObj As New HealthEvent With {.EventsId = evObj.Id, .HealthId = thGuid,
                                                    .Severity = SeverityLevels.Lieve, .Relapse = 0,
                                                    .Localization = 0, .Temperature = 0}
                cSyncdb.HealthEvents.InsertOnSubmit(hlthObj)


                drugcod = Trim(rsthev.Fields("Drug Code").Value)
                If drugcod <> "" Then
                    pcuGuid = getDrugGuid(drugcod)
                    If pcuGuid <> Guid.Empty Then
                        ' The source batch number serves both as the packaging label in the lookup
                        ' and as the treatment's ordinance number.
                        packcod = CStr(rsthev.Fields("Batch Number").Value)
                        trgGuid = getPackGuid(packcod, pcuGuid)
                        If trgGuid <> Guid.Empty Then

                            ' The end date counts the start day as day one: a 3-day treatment
                            ' starting on the 10th ends on the 12th. Withdrawal periods are capped
                            ' at 999 days.
                            Dim trtObj As New Treatment With {.Id = Guid.NewGuid, .EventsId = evObj.Id,
                                                         .BreedingSpeciesId = defBrSpecGUID, .PackagingId = trgGuid,
                                                         .AdministrationWayId = 2,
                                                         .StartDate = dateEvent, .EndDate = dateEvent.AddDays(rsthev.Fields("Duration").Value - 1),
                                                         .StartOnMorning = 0, .EndOnMorning = 0, .FirstDayInputNumber = 1,
                                                         .InputsNumber = 1, .DailyFrequency = 1,
                                                         .InputDosage = rsthev.Fields("Quantity").Value,
                                                         .Booster = 0, .OrdinanceNumber = packcod, .MilkPeriod = Math.Min(999, CInt(rsthev.Fields("Milk Withdrawal").Value)),
                                                         .MeatPeriod = Math.Min(999, CInt(rsthev.Fields("Beef Withdrawal").Value))}
                            cSyncdb.Treatments.InsertOnSubmit(trtObj)

                            'scrittura trattamenti allo standard TOS impostazione fissa
                            For i As Integer = 0 To period - 1
                                If i = 0 Then
                                    trPeriod = CType(trtObj.MeatPeriod, Integer)
                                Else
                                    trPeriod = CType(trtObj.MilkPeriod, Integer)
                                End If
                                ' A zero or negative period writes no RelatedInfo; otherwise the
                                ' date is the treatment end plus the period, for example ending on
                                ' the 12th with 5 milk days gives the 17th.
                                If trPeriod > 0 Then
                                    Dim riKind = CType(trInf(i, 1), TipoDatoTiv)
                                    Dim riObj = New RelatedInfo With {.Id = Guid.NewGuid, .AnimalId = anGuid,
                                                .DataTypeId = riKind, .Code = trInf(i, 0), .StringValue = riDateTxt(trtObj.EndDate.AddDays(trPeriod))}
                                    cSyncdb.RelatedInfos.InsertOnSubmit(riObj)
                                End If
                            Next i

                        End If
                    End If
                End If
                ' One commit per resolved health row writes the event, health event, treatment and
                ' withdrawal infos together.
                cSyncdb.SubmitChanges()
            End If
            rsthev.MoveNext()
        Loop
        rsthev.Close()

    End Sub

    ''' <summary>
    ''' Exports the whole sync database to jsonExportFile: the dump_* routines each fill their part
    ''' of one dumpDetail from a read-only context, and the result is serialized once at the end.
    ''' </summary>
    Private Sub dump_SyncDB()

        Dim dumpDtl As New dumpDetail
        Dim cSyndb As New dbmlCattleSyncDataContext(cSyncDBConnection)

        cSyndb.ObjectTrackingEnabled = False
        dumpDtl.ApplicationLabel = "Brisatra"
        dumpDtl.ServiceVersion = "4.00"
        dumpDtl.ClientCulture = "en-UK"
        ' First throws if the BreedingSpecies table is empty, so the export needs at least one
        ' species.
        dumpDtl.BreedingSpecies = (From bs In cSyndb.BreedingSpecies Select bs).First
        dump_AdministrationWays(cSyndb, dumpDtl)
        dump_AnimalManualGroups(cSyndb, dumpDtl)
        dump_AnimalMilkControls(cSyndb, dumpDtl)
        dump_Animals(cSyndb, dumpDtl)
        dump_BasicEvents(cSyndb, dumpDtl)
        dump_Births(cSyndb, dumpDtl)
        dump_BoundaryValues(cSyndb, dumpDtl)
        dump_Breeds(cSyndb, dumpDtl)
        dump_Coats(cSyndb, dumpDtl)
        dump_Concepts(cSyndb, dumpDtl)
        dump_ControlBoundaries(cSyndb, dumpDtl)
        dump_CustomCategories(cSyndb, dumpDtl)
        dump_DataKinds(cSyndb, dumpDtl)
        dump_DataTypes(cSyndb, dumpDtl)
        dump_DataUnits(cSyndb, dumpDtl)
        dump_Diagnoses(cSyndb, dumpDtl)
        dump_DiagnosisKinds(cSyndb, dumpDtl)
        dump_EarringKinds(cSyndb, dumpDtl)
        dump_EarringLosses(cSyndb, dumpDtl)
        dump_EarringSides(cSyndb, dumpDtl)
        dump_EarringStocks(cSyndb, dumpDtl)
        dump_EventKinds(cSyndb, dumpDtl)
        dump_HealthEvents(cSyndb, dumpDtl)
        dump_HealthFamilies(cSyndb, dumpDtl)
        dump_HealthPrescriptions(cSyndb, dumpDtl)
        dump_Healths(cSyndb, dumpDtl)
        dump_InBreedings(cSyndb, dumpDtl)
        dump_Inseminations(cSyndb, dumpDtl)
        dump_Invoices(cSyndb, dumpDtl)
        dump_Losses(cSyndb, dumpDtl)
        dump_ManualGroups(cSyndb, dumpDtl)
        dump_MatingSchemes(cSyndb, dumpDtl)
        dump_MatingSchemeAnimals(cSyndb, dumpDtl)
        dump_MedicineCategories(cSyndb, dumpDtl)
        dump_Medicines(cSyndb, dumpDtl)
        dump_MilkControls(cSyndb, dumpDtl)
        dump_Movements(cSyndb, dumpDtl)
        dump_Names(cSyndb, dumpDtl)
        dump_NameSettings(cSyndb, dumpDtl)
        dump_NationalNumberSettings(cSyndb, dumpDtl)
        dump_Notes(cSyndb, dumpDtl)
        dump_Oestruses(cSyndb, dumpDtl)
        dump_Ordinances(cSyndb, dumpDtl)
        dump_OrdinancePackagingLots(cSyndb, dumpDtl)
        dump_Packagings(cSyndb, dumpDtl)
        dump_PackagingLots(cSyndb, dumpDtl)
        dump_Parturitions(cSyndb, dumpDtl)
        dump_PlaceHistories(cSyndb, dumpDtl)
        dump_Places(cSyndb, dumpDtl)
        dump_PrescriptionEventKinds(cSyndb, dumpDtl)
        dump_Prescriptions(cSyndb, dumpDtl)
        dump_ProbableFathers(cSyndb, dumpDtl)
        dump_RelatedInfos(cSyndb, dumpDtl)
        dump_Remanences(cSyndb, dumpDtl)
        dump_RemarksFamilies(cSyndb, dumpDtl)
        dump_RemarkKinds(cSyndb, dumpDtl)
        dump_Remarks(cSyndb, dumpDtl)
        dump_ReplacementCauses(cSyndb, dumpDtl)
        dump_Sales(cSyndb, dumpDtl)
        dump_Settings(cSyndb, dumpDtl)
        dump_SynchroReportDetails(cSyndb, dumpDtl)
        dump_SynchroReports(cSyndb, dumpDtl)
        dump_Thirds(cSyndb, dumpDtl)
        dump_ThirdFunctions(cSyndb, dumpDtl)
        dump_Treatments(cSyndb, dumpDtl)
        dump_UnitKinds(cSyndb, dumpDtl)
        dump_Units(cSyndb, dumpDtl)
        dump_UserRights(cSyndb, dumpDtl)
        dump_Weighings(cSyndb, dumpDtl)
        dump_WorkFunctions(cSyndb, dumpDtl)
        dump_Workshops(cSyndb, dumpDtl)
        ' The connection is closed only after every dump routine has run, since all of them share
        ' this context.
        cSyndb.Connection.Close()

        ' Passing False for append overwrites any existing export file.
        Dim dumpWrt As IO.StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(jsonExportFile, False,
                Text.Encoding.UTF8)
        dumpWrt.Write(Newtonsoft.Json.JsonConvert.SerializeObject(dumpDtl, Newtonsoft.Json.Formatting.Indented))
        dumpWrt.Close()
        dumpWrt.Dispose()

    End Sub
End Module
