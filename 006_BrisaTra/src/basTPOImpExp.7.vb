' Imports Access-style animal records read through ADODB recordsets on the shared connection cn
' into the LINQ to SQL cattle database: services, pregnancy diagnoses, retaggings, movements and
' pharmacy stock. Each import routine walks a forward-only recordset and, for every source row,
' builds new entities with fresh Guids. It queues them on the data context it was given and calls
' SubmitChanges before moving on, so each row is committed on its own and a failure stops the
' import with earlier rows already stored. The per-animal routines take the source animal number
' for filtering and the target animal Guid for linking. Lookup helpers translate bull numbers,
' third-party names and unit text into target keys, and getUnitId creates a unit when none
' matches.
Imports Microsoft.VisualBasic.FileIO
Imports System.ServiceProcess
Imports System.Data.Linq.SqlClient
Imports System.ServiceModel
Imports System.Data.Linq
Imports System.Xml.Serialization

Partial Module basTPOImpExp

#Region "Services & Events"
    ''' <summary>
    ''' Reads every Services row for the animal, then every PDs row, reusing one recordset object
    ''' for both queries. A service row becomes an Event with EventDate from Date. It can add a
    ''' ProbableFather when the bull resolves to a Guid, an Insemination when the bull is an AI
    ''' bull, and an Oestruse for kind 3. A second InBreeding event is added when an end date was
    ''' captured.
    ''' </summary>
    Private Sub import_Services(cSyncdb As dbmlCattleSyncDataContext, anNo As Integer, anGuid As Guid)

        Dim idSE As Integer = 0
        Dim serviceKindId As Integer
        Dim bullNo As String
        Dim third As String
        Dim fatherId As Guid
        Dim thirdId As Guid
        Dim aEvent As [Event]
        Dim anInsemination As Insemination
        Dim aProbableFather As ProbableFather
        Dim anOestruse As Oestruse
        Dim anInBreeding As InBreeding
        Dim anInBreedDate As Date
        ' Set through the ByRef argument of bullNoLookup for each row, so it always reflects the
        ' bull on the current service record.
        Dim isAI As Boolean = False

        Dim rsEvents = New ADODB.Recordset
        rsEvents.Open("SELECT * FROM [Services]  where [Animal Number]=" & anNo, cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)   'no auto increment field
        While Not rsEvents.EOF

            idSE = rsEvents.Fields("Service Type").Value
            ' Resolves the numeric Bull Used value to an ear number and, as a side effect, sets
            ' isAI; an unknown bull yields "" and isAI False.
            bullNo = bullNoLookup(rsEvents.Fields("Bull Used").Value, isAI)
            third = Trim(rsEvents.Fields("Inseminator Used").Value)
            ' Reset on each row so the extra InBreeding event is only written for rows of service
            ' type 1.
            anInBreedDate = noDate

            ' serviceKindId is not reset per row, so a Service Type other than 0, 1 or 2 keeps the
            ' value from the previous row, or 0 on the first row.
            Select Case idSE
                Case 0              '"Mount"
                    serviceKindId = 3
                Case 1              '"AI plus mount"
                    If Not isAI Then    'not IA...mount
                        serviceKindId = 5   '"mount"
                    Else                'else is IA .. 
                        serviceKindId = 4
                    End If
                    ' Only the "AI plus mount" type records an end date; it drives the InBreeding
                    ' event created below.
                    anInBreedDate = rsEvents.Fields("Date Out").Value
                Case 2              '"Embryo transfer"
                    serviceKindId = 6
            End Select

            aEvent = New [Event]
            With aEvent
                .Id = Guid.NewGuid()
                .BreedingSpeciesId = defBrSpecGUID
                .EventKindId = serviceKindId
                .EventDate = rsEvents.Fields("Date").Value
                .OrderNum = 1
                .Comment = Trim(rsEvents.Fields("Comment").Value)
                .AffectedAnimalId = anGuid
            End With

            ' The service event is linked to a father only when the ear number resolves through
            ' getBullGuid; otherwise RelatedAnimalId stays unset and no ProbableFather row is
            ' written.
            If Trim(bullNo) <> "" Then
                fatherId = getBullGuid(bullNo, 1)
                If fatherId <> Guid.Empty Then
                    aEvent.RelatedAnimalId = fatherId
                    aProbableFather = New ProbableFather With {
                                .Id = Guid.NewGuid(),
                                .MotherId = anGuid,
                                .FatherId = fatherId,
                                .EventDate = aEvent.EventDate
                            }
                    cSyncdb.ProbableFathers.InsertOnSubmit(aProbableFather)
                End If
            End If

            ' The inseminator name is matched against third parties; an unmatched name leaves
            ' ThirdId unset rather than failing.
            If third <> "" Then
                thirdId = getThirduid(third)
                If thirdId <> Guid.Empty Then
                    aEvent.ThirdId = thirdId
                End If
            End If

            cSyncdb.Events.InsertOnSubmit(aEvent)       'the service event

            ' isAI follows the bull's Bull Type, not the service type, so a Type 0 "Mount" row
            ' with an AI bull still gets an Insemination detail.
            If isAI Then
                anInsemination = New Insemination With {
                    .EventsId = aEvent.Id,
                    .Dose = 1,
                    .Fresh = 0,
                    .PrivateSeed = 0,
                    .SexedSemen = 0
                }
                cSyncdb.Inseminations.InsertOnSubmit(anInsemination)
            End If

            ' Only kind 3, the plain "Mount" case, gets an Oestruse detail; kind 5, also marked as
            ' mount, does not.
            If serviceKindId = 3 Then    'mount
                anOestruse = New Oestruse With {
                    .EventsId = aEvent.Id,
                    .FalseHeat = 0
                }
                cSyncdb.Oestruses.InsertOnSubmit(anOestruse)
            End If

            ' The InBreeding event reuses the aEvent variable, so the service event must already
            ' be queued above before this overwrite.
            If anInBreedDate > noDate Then
                aEvent = New [Event]
                With aEvent
                    .Id = Guid.NewGuid()
                    .BreedingSpeciesId = defBrSpecGUID
                    .EventKindId = 9    'InBreeding
                    .EventDate = anInBreedDate
                    .OrderNum = 1
                    .AffectedAnimalId = anGuid
                End With
                cSyncdb.Events.InsertOnSubmit(aEvent)
                anInBreeding = New InBreeding With {
                    .EventsId = aEvent.Id,
                    .EndDate = anInBreedDate
                }
                cSyncdb.InBreedings.InsertOnSubmit(anInBreeding)
            End If

            ' The service event, its details and any InBreeding event for this row are committed
            ' together.
            cSyncdb.SubmitChanges()
            rsEvents.MoveNext()
        End While
        rsEvents.Close()

        'NOW PDs
        Dim pdResult As Integer
        Dim pdKind As Integer
        ' The same recordset object is reopened after Close for the pregnancy diagnosis rows.
        rsEvents.Open("SELECT * FROM [PDs]  where [Animal Number]=" & anNo, cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)   'no auto increment field
        While Not rsEvents.EOF
            ' Values above 3 are shifted down into the 1 to 3 range with diagnosis kind 4; others
            ' keep their value with kind 3. Example: PD Result 5 gives pdKind 4 and Result 2, and
            ' PD Result 2 gives pdKind 3 and Result 2.
            pdResult = rsEvents.Fields("PD Result").Value
            'da 1 albero 2 No 3 Uncertain 4 Yes albero
            'a 1 Yes 2 No 3 Uncertain      4 Abortion
            If pdResult > 3 Then
                pdKind = 4
                pdResult = pdResult - 3
            Else
                pdKind = 3
            End If
            aEvent = New [Event]
            With aEvent
                .Id = Guid.NewGuid()
                .BreedingSpeciesId = defBrSpecGUID
                .EventKindId = 10
                .EventDate = rsEvents.Fields("Date").Value
                .OrderNum = 1
                .Comment = Trim(rsEvents.Fields("Comment").Value)
                .AffectedAnimalId = anGuid
            End With
            cSyncdb.Events.InsertOnSubmit(aEvent)
            ' Foetal Count and Age of Foetus go through CInt, so a row where either is Null throws
            ' here.
            Dim aDiagnose As New Diagnose With {
                .EventsId = aEvent.Id,
                .Number = CInt(rsEvents.Fields("Foetal Count").Value),
                .Age = CInt(rsEvents.Fields("Age of Foetus").Value),
                .DiagnosisKindId = pdKind,
                .Result = pdResult
            }

            cSyncdb.Diagnoses.InsertOnSubmit(aDiagnose)
            cSyncdb.SubmitChanges()
            rsEvents.MoveNext()
        End While
        rsEvents.Close()
    End Sub

    ''' <summary>
    ''' Looks up a bull record by number. It returns its Ear Number, or "" when absent, and reports
    ''' through aiB whether Bull Type is 0.
    ''' </summary>
    Private Function bullNoLookup(bNo As Integer, ByRef aiB As Boolean) As String
        bullNoLookup = ""
        aiB = False

        Dim rsBulls As New ADODB.Recordset
        rsBulls.Open("Select * from [Bull Records] where [Animal Number] = " & bNo, cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)
        If Not rsBulls.EOF Then
            bullNoLookup = rsBulls.Fields("Ear Number").Value
            ' aiB is cleared at the top, so a missing bull record always reports False.
            aiB = (rsBulls.Fields("Bull Type").Value = 0)
        End If
        rsBulls.Close()
    End Function

    ''' <summary>
    ''' Writes one EarringLoss per ReTaggings row for the animal, using only its Date; earring kind
    ''' and replacement cause are fixed at 1.
    ''' </summary>
    Private Sub import_EarringLoss(cSyncdb As dbmlCattleSyncDataContext, anNo As Integer, anGuid As Guid)
        Dim rsRete As New ADODB.Recordset
        rsRete.Open("SELECT * FROM [ReTaggings]  where [Animal Number]=" & anNo, cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)   'no auto increment field
        Dim aLoss As EarringLoss

        While Not rsRete.EOF
            aLoss = New EarringLoss
            With aLoss
                .Id = Guid.NewGuid()
                .EarringKindId = 1
                .AnimalId = anGuid
                .ReplacementCauseId = 1
                .LossDate = rsRete.Fields("Date").Value
            End With

            cSyncdb.EarringLosses.InsertOnSubmit(aLoss)
            ' Committed per row like the other imports.
            cSyncdb.SubmitChanges()
            rsRete.MoveNext()
        End While
        rsRete.Close()
    End Sub

    ''' <summary>
    ''' Maps free unit text to a Unit Id. An empty or blank text returns the default 48 without
    ''' querying. Otherwise the first unit whose Label or Symbol starts with the text is returned;
    ''' when nothing matches, a new unit is created with the next Id.
    ''' </summary>
    Private Function getUnitId(ouTxt As String) As Integer
        Dim dbLENLocal As New dbmlCattleSyncDataContext(cSyncDBConnection)
        ' Default returned when the trimmed text is empty.
        getUnitId = 48
        ouTxt = Trim(ouTxt)
        Dim what As String = ouTxt
        Dim lnOu As Integer = Len(what)
        If lnOu > 0 Then
            Dim qUnit As IQueryable(Of Unit)
            ' A trailing S or s is dropped from texts longer than one character. Example: "Doses"
            ' becomes "Dose" and matches "Dose" or "Doses", while a lone "S" is kept.
            If lnOu > 1 Then
                If UCase(Right(what, 1)) = "S" Then
                    what = Left(what, lnOu - 1)
                End If
            End If
            ' The VB Like wildcard makes the query a prefix match on Label or Symbol.
            what &= "*"
            ' Ordering by UnitKindId then Id makes the chosen match repeatable when several units
            ' share the prefix.
            qUnit = From u In dbLENLocal.Units Where u.Label Like what Or u.Symbol Like what Order By u.UnitKindId, u.Id Select u
            If qUnit.Count > 0 Then
                getUnitId = qUnit.First.Id
            Else    'new unit
                ' The new Id is the current highest Id plus 1; for example, a highest Id of 52
                ' gives 53. The query calls First, so it needs at least one existing unit.
                getUnitId = dbLENLocal.Units.OrderByDescending(Function(r) r.Id).Select(Function(r) r.Id).First + 1
                Dim ou As Unit = New Unit With {
                    .Id = getUnitId,
                    .UnitKindId = 6,
                    .Label = ouTxt,
                    .ConvertionRate = 1,
                    .Filter = 0,
                    .Symbol = ouTxt
                        }
                dbLENLocal.Units.InsertOnSubmit(ou)
                dbLENLocal.SubmitChanges()
            End If
        End If
        ' Closes the connection of the private context opened at the top; the caller's context is
        ' not involved.
        dbLENLocal.Connection.Close()
    End Function
#End Region

#Region "Importing Medicines"
    ''' <summary>
    ''' Walks the shared Codes recordset over Pharmacy joined to Drug Codes, sorted by drug code and
    ''' newest purchase first. The first row of each code creates the Medicine and its Remanence.
    ''' Every row, including that first one, adds an Ordinance, a Packaging, a PackagingLot and the
    ''' link between ordinance and lot, all keyed to the current medicine's mId.
    ''' </summary>
    Private Sub import_Medicines(cSyncdb As dbmlCattleSyncDataContext)
        Dim c As Integer = 0

        Dim unitCode As String
        Dim prevCode As String = ""
        Dim currCode As String
        Dim mId As Guid = Guid.Empty

        'Sort by Type, Code (Stockname), and Puchased Date
        Codes.Open("Select * From [Pharmacy] Inner Join [Drug Codes] on [Pharmacy].[Drug Code] = [Drug Codes].[Code] Order by [Pharmacy].[Drug Code] Asc, [Pharmacy].[Date] Desc", cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)

        'CANCELLAZIONI:
        ' MEDICINE: INDICAZIONI TERAPEUTICHE
        While Not Codes.EOF
            Dim ordnum As String
            Dim buyQuantity, quanInStock As Decimal
            c = c + 1
            ' Rows arrive grouped by Drug Code, so comparing with the previous code detects the
            ' start of a new medicine.
            currCode = Codes.Fields("Drug Code").Value

            ' Unit Code and the withdrawal periods are taken from the first row of each group,
            ' which the Desc sort makes the latest purchase.
            If currCode <> prevCode Then    'Medicine and Remanence
                unitCode = Trim(Codes.Fields("Unit Code").Value)
                prevCode = currCode '"DrugCodes.Code", El Vet no codebar yet
                ' mId is kept across the following rows of the same code so their packagings
                ' attach to this medicine.
                mId = Guid.NewGuid

                ' Visible negates a VB Boolean, where True is -1. An Omit from Occurrences of 0
                ' gives 1, and any other value gives 0.
                Dim aMed As New Medicine With {
                    .Id = mId,
                    .BreedingSpeciesId = defBrSpecGUID,
                    .MedicineCategoryId = 8,
                    .UnitId = getUnitId(unitCode),
                    .AdministrationWayId = 2,
                    .Label = Trim(prevCode) & " - " & Codes.Fields("Desc").Value,
                    .Visible = -(Codes.Fields("Omit from Occurrences").Value = 0),
                    .ForbiddenForMilk = 0
                }
                cSyncdb.Medicines.InsertOnSubmit(aMed)

                ' Both withdrawal periods are capped at 999; for example, a stored 1200 becomes
                ' 999, and 14 stays 14.
                Dim aRem As New Remanence With {
                    .Id = Guid.NewGuid(),
                    .MedicineId = mId,
                    .BreedingSpeciesId = defBrSpecGUID,
                    .AdministrationWayId = 2,
                    .MilkPeriod = Math.Min(999D, CDec(Codes.Fields("Pharmacy.Milk Withdrawal").Value)),
                    .MeatPeriod = Math.Min(999D, CDec(Codes.Fields("Pharmacy.Beef Withdrawal").Value))
                }
                cSyncdb.Remanences.InsertOnSubmit(aRem)
            End If
            ' The batch number serves as ordinance number, packaging label and lot number.
            ordnum = Codes.Fields("Pharmacy.Batch Number").Value
            Dim anOrdinance As Ordinance = New Ordinance With {
                .Id = Guid.NewGuid(),
                .BreedingSpeciesId = defBrSpecGUID,
                .Number = ordnum,
                .OrdinanceDate = Codes.Fields("Date").Value
            }
            cSyncdb.Ordinances.InsertOnSubmit(anOrdinance)

            buyQuantity = Codes.Fields("Quantity Purchased").Value
            quanInStock = Codes.Fields("Current Stock").Value

            ' TotalQuantity takes Current Stock; the buyQuantity read above is not used.
            Dim aPackaging As Packaging = New Packaging With {
                .Id = Guid.NewGuid(),
                .MedicineId = mId,
                .BreedingSpeciesId = defBrSpecGUID,
                .Label = ordnum,
                .TotalQuantity = quanInStock,
                .Visible = Codes.Fields("Expired").Value = 0
            }
            cSyncdb.Packagings.InsertOnSubmit(aPackaging)

            Dim aPackagingLot As PackagingLot = New PackagingLot With {
                .Id = Guid.NewGuid(),
                .BreedingSpeciesId = defBrSpecGUID,
                .PackagingId = aPackaging.Id,
                .Number = ordnum
            }
            cSyncdb.PackagingLots.InsertOnSubmit(aPackagingLot)

            ' Links this row's ordinance to its lot, tying the purchase record to the stock
            ' package.
            Dim anOrdPacking As OrdinancePackagingLot = New OrdinancePackagingLot With {
                .Id = Guid.NewGuid(),
                .OrdinanceId = anOrdinance.Id,
                .PackagingLotId = aPackagingLot.Id
            }
            cSyncdb.OrdinancePackagingLots.InsertOnSubmit(anOrdPacking)

            ' Each pharmacy row, along with the medicine and remanence when it starts a new code,
            ' is committed here.
            cSyncdb.SubmitChanges()
            Codes.MoveNext()
        End While
        Codes.Close()
    End Sub
#End Region

#Region "Place History"
    ''' <summary>
    ''' Rebuilds movements from the animal's Movements rows in date order, taking the birth date
    ''' from the current row of the shared Animals recordset. A first row with an origin becomes a
    ''' kind 4 movement, and a row on the birth date becomes a kind 2 birth movement with the
    ''' default third. Every row with an origin also produces a kind 5 movement when its destination
    ''' resolves.
    ''' </summary>
    Private Sub import_PlaceHistories(cSyncdb As dbmlCattleSyncDataContext, anNo As Integer, anGuid As Guid)
        Dim animalBD As Date = Animals.Fields("Date of Birth").Value
        Dim earNo As String = Trim(Animals.Fields("Ear Number").Value)
        Dim movDate As Date
        Dim movFrom As String
        Dim Threealt As Guid = Guid.Empty
        Dim movTo As String     'places still Three
        Dim breedOut As Guid

        ' mvCCttr counts only kind 4 and kind 2 movements; mvCtr counts source rows.
        Dim mvCCttr As Integer = 0
        Dim mvCtr As Integer = mvCCttr
        Dim dateLoad As Date = basHeader.datezero

        Dim rsMovs As New ADODB.Recordset
        rsMovs.Open("SELECT * FROM [Movements] where [Animal Number]=" & anNo & " ORDER BY [Date] ASC", cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)
        While Not rsMovs.EOF
            mvCtr = mvCtr + 1
            movDate = rsMovs.Fields("Date").Value
            movFrom = Trim(rsMovs.Fields("Moved From").Value)
            movTo = Trim(rsMovs.Fields("Moved To").Value)

            If mvCtr = 1 Then dateLoad = movDate
            ' Only the earliest movement can be the arrival, and only when it has a Moved From
            ' value.
            If movFrom <> "" AndAlso mvCtr = 1 Then 'is load
                mvCCttr = mvCCttr + 1
                Threealt = getThirduid(movFrom)

                Dim aMovim As New Movement With {
                    .Id = Guid.NewGuid(),
                    .AnimalId = anGuid,
                    .BreedingSpeciesId = defBrSpecGUID,
                    .MovDate = movDate,
                    .OrderNum = 1,
                    .Kind = 4,
                    .Comment = Trim(rsMovs.Fields("Comment").Value),
                    .RegisterNumber = Trim(rsMovs.Fields("Haulier").Value & " " & Trim(rsMovs.Fields("Vehicle Number").Value))
                }

                ' An unmatched origin name still writes the movement, just without ThirdId.
                If Threealt <> Guid.Empty Then
                    aMovim.ThirdId = Threealt
                End If
                cSyncdb.Movements.InsertOnSubmit(aMovim)
            Else
                ' The birth movement needs a row dated exactly on Date of Birth, and is written at
                ' most once.
                If movDate = animalBD Then
                    If mvCCttr = 0 Then 'is birth
                        mvCCttr = mvCCttr + 1       'SELF GENERATED

                        Dim aMovim As New Movement With {
                            .Id = Guid.NewGuid(),
                            .AnimalId = anGuid,
                            .BreedingSpeciesId = defBrSpecGUID,
                            .ThirdId = defBrThirdID,
                            .MovDate = movDate,
                            .OrderNum = 1,
                            .Kind = 2,
                            .Comment = Trim(rsMovs.Fields("Comment").Value)
                        }

                        cSyncdb.Movements.InsertOnSubmit(aMovim)
                    End If
                End If
            End If

            ' The kind 5 row is gated on Moved From but resolves Moved To. So a first row with an
            ' origin can write both a kind 4 and a kind 5 movement, and a row with no origin
            ' writes no kind 5 movement.
            If movFrom <> "" Then
                breedOut = getThirduid(movTo)
                If breedOut <> Guid.Empty Then
                    Dim aMovim As New Movement With {
                        .Id = Guid.NewGuid(),
                        .AnimalId = anGuid,
                        .BreedingSpeciesId = defBrSpecGUID,
                        .ThirdId = breedOut,
                        .MovDate = movDate,
                        .OrderNum = 1,
                        .Kind = 5,
                        .Comment = Trim(rsMovs.Fields("Comment").Value),
                        .RegisterNumber = Trim(rsMovs.Fields("Haulier").Value & " " & Trim(rsMovs.Fields("Vehicle Number").Value))
                    }
                    cSyncdb.Movements.InsertOnSubmit(aMovim)
                End If
            End If

            cSyncdb.SubmitChanges()
            rsMovs.MoveNext()
        End While
        ' When no row produced an arrival or birth movement, including when the animal has no
        ' Movements rows, a kind 2 movement at the birth date with the default third is added.
        If mvCCttr = 0 Then
            Dim aMovim As New Movement With {
                        .Id = Guid.NewGuid(),
                        .AnimalId = anGuid,
                        .BreedingSpeciesId = defBrSpecGUID,
                        .ThirdId = defBrThirdID,
                        .MovDate = animalBD,
                        .OrderNum = 1,
                        .Kind = 2,
                        .Comment = "Self generated"
                    }
            cSyncdb.Movements.InsertOnSubmit(aMovim) 'self generated
            cSyncdb.SubmitChanges()

        End If
        rsMovs.Close()
    End Sub

    ''' <summary>
    ''' Formats a date with the "s" sortable pattern, for example 2019-03-05T00:00:00. It returns ""
    ''' for noDate so empty dates stay empty in the output text.
    ''' </summary>
    Private Function riDateTxt(adate As Date) As String
        'NULL CONVERTS TO "datezero"...See riDateToDate
        If adate <> noDate Then
            Return Format(adate, "s")
        Else
            Return ""
        End If
    End Function
#End Region

End Module
