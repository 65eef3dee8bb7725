' Copies herd data from an ADODB source database into a LINQ to SQL data context. The shared
' connection `cn` and the module-level `Animals` and `Codes` recordsets supply the source rows.
' `import_Animals` reads one "<type> Records" table per call. For each row it resolves or creates
' parent animals, builds or updates an `Animal`, and keeps the `tpoAnXrefs` cross-reference (in a
' separate data context) in step. For live animals it then calls the per-animal child imports. The
' remaining routines seed lookup tables (boundary values, health codes, remarks, remark kinds,
' settings) from fixed arrays or source code tables. Every routine stamps rows with the module's
' `defBrSpecGUID` (and sometimes `defWShopGUID`). The routines that read a recordset open it and
' close it themselves, so that recordset must be closed when they are called.
Imports System.Data.Linq
Imports ADODB


Partial Module basTPOImpExp

#Region "Private Declarations"
#End Region

#Region "General Database"
    ''' <summary>
    ''' Import the data stored in BDO table [Animal Records]
    ''' </summary>
    Private Sub import_Animals(cSyncdb As dbmlCattleSyncDataContext, animalType As String, anType As Integer)
        ' Slots 1 to 4 of anUnit hold official tag, ear number, name and electronic tag; slot 0 is
        ' unused. Slots 1 to 3 of anParent and anParGUID hold sire, genetic dam and surrogate dam.
        Dim anUnit(4) As String
        Dim anBrGUID, anCatGUID, anPlaceGUID As Guid
        Dim anGrNo As Integer
        Dim anGroup As String
        Dim anSex, catCD, whatTag As Integer
        Dim whichTag As String = ""
        Dim anParent(3) As Integer
        Dim anParGUID(3) As Guid
        Dim insertAnimal, isNewAnimal As Boolean
        Dim selAnimal As Animal = Nothing
        Dim anAxr As Integer
        Dim birthDate As Date
        Dim alive As Boolean
        Dim activity As Integer
        Dim anDest As Integer
        Dim secondParent As Integer
        Dim anAnGrpGUID As Guid

        Dim sixMonthsAfterBirth As Date

        ' bullType and emptyBreeding are set only on the breeding-herd branch. Because anType is
        ' fixed for one call, emptyBreeding stays False for types 2 and 3.
        Dim bullType As Integer = 0
        Dim emptyBreeding As Boolean = False

        'For each animal in the datafile
        Animals.Open("SELECT * FROM [" & animalType & " Records] ORDER BY [Ear Number] ASC", cn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
        Do Until Animals.EOF

            ' The source Animal Number is the key for the cross-reference and for every child
            ' import called below.
            anAxr = CInt(Animals.Fields("Animal Number").Value)

            anUnit(1) = CStr(Animals.Fields("Official Tag").Value)
            anUnit(2) = CStr(Animals.Fields("Ear Number").Value)
            anUnit(3) = CStr(Animals.Fields("Name").Value)
            anUnit(4) = CStr(Animals.Fields("Electronic Tag").Value)

            anGroup = CStr(Animals.Fields("Current Group").Value)

            birthDate = Animals.Fields("Date of Birth").Value
            ' Only a Live Flag of "L" counts as alive; any other value takes the dead branch
            ' further down.
            alive = (Animals.Fields("Live Flag").Value = "L")

            anBrGUID = getBreedRec(CStr(Animals.Fields("Breed").Value))
            anPlaceGUID = getPlaceGuid(CStr(Animals.Fields("Current Location").Value))

            For whatTag = 1 To 4
                anUnit(whatTag) = Trim$(anUnit(whatTag))
            Next whatTag

            ' Resolves each parent in three steps: by source animal number through the
            ' cross-reference, then by tag, and finally by creating a placeholder animal.
            For whatTag = 1 To 3
                anParGUID(whatTag) = Guid.Empty

                Select Case whatTag
                    Case 1
                        whichTag = CStr(Animals.Fields("Genetic Sire Tag").Value)
                    Case 2
                        whichTag = CStr(Animals.Fields("Genetic Dam Tag").Value)
                    Case 3
                        whichTag = CStr(Animals.Fields("Surrogate Dam Tag").Value)
                End Select

                whichTag = Trim$(whichTag)

                If whichTag <> "" Then

                    ' Min gives 1 for the sire and 2 for both dams, and this value is passed on as
                    ' the gender/group of the parent.
                    secondParent = {whatTag, 2}.Min()
                    anParent(whatTag) = getAnimalNoCD(whichTag, secondParent)
                    If anParent(whatTag) > 0 Then
                        'Gets the GUID of the selected animal
                        anParGUID(whatTag) = getAnimalGuidfromAnNo(anParent(whatTag), 0)
                    Else
                        'Gets the GUID of the selected animal
                        anParGUID(whatTag) = getAnimalGuid(whichTag)
                    End If

                    If anParGUID(whatTag) = Guid.Empty Then
                        ' anParent may be 0 here when the tag had no source number;
                        ' create_EmptyParent then skips the cross-reference write.
                        anParGUID(whatTag) = create_EmptyParent(cSyncdb, whichTag, secondParent, anBrGUID, anParent(whatTag))
                    End If
                Else
                    ' With a blank surrogate dam tag, the mother falls back to the genetic dam's
                    ' GUID, which may itself be Guid.Empty.
                    If whatTag = 3 Then
                        anParGUID(whatTag) = anParGUID(2)
                    End If
                End If
            Next whatTag

            ' Guid.Empty from the cross-reference means this source animal has not been imported
            ' under this type yet.
            anAnGrpGUID = getAnimalGuidfromAnNo(anAxr, anType)
            isNewAnimal = (anAnGrpGUID = Guid.Empty)
            ' True for a new animal, or when the cross-reference exists but no Animal row has its GUID.
            insertAnimal = isNewAnimal

            If isNewAnimal Then
                'Creation of the GUID the animal
                anAnGrpGUID = Guid.NewGuid()
            Else
                ' Get the animal corresponding to the given GUID. 
                Dim selectedAnimals = From an In cSyncdb.Animals
                                      Where an.Id = anAnGrpGUID
                                      Select an

                ' A cross-reference that points to a missing Animal row leads to an insert with
                ' the same GUID. isNewAnimal stays False, so the existing cross-reference is left
                ' untouched.
                insertAnimal = (selectedAnimals.Count = 0)
                If Not insertAnimal Then
                    selAnimal = selectedAnimals.First()
                End If
            End If

            ' A loaded animal is tracked by the context, so the property assignments below are
            ' saved by the next SubmitChanges without another insert.
            If insertAnimal Then
                selAnimal = New Animal()
            End If

            ' For births, sex 3 is stored as sex 1 with an event of kind 17 on the birth date,
            ' destination 2 and category 6. Other births get destination 3, with category 4 when
            ' Times Served is above 0 and sex is not 1, else 6.
            If anType = 3 Then
                'Births/calvings
                anSex = CInt(Animals.Fields("Sex").Value)
                If anSex = 3 Then
                    anSex = 1

                    Dim eventObj As [Event] = New [Event] With {
                        .Id = Guid.NewGuid(),
                        .AffectedAnimalId = anAnGrpGUID,
                        .EventKindId = 17,
                        .BreedingSpeciesId = defBrSpecGUID,
                        .EventDate = birthDate,
                        .OrderNum = 1
                    }

                    'Insert in Event table
                    cSyncdb.Events.InsertOnSubmit(eventObj)
                    anDest = 2
                    catCD = 6

                Else
                    anDest = 3
                    If Animals.Fields("Times Served").Value > 0 AndAlso
                       anSex <> 1 Then
                        catCD = 4
                    Else
                        catCD = 6
                    End If
                End If
            Else
                ' Types 1 and 2 use the type number as the sex and get destination 1. Type 2 maps
                ' straight to category 2. For type 1, bull type 0 gives category 11, bull type 1
                ' gives category 9, and any other value gives category 6 with destination 2.
                anSex = anType
                anDest = 1
                If anType = 2 Then
                    catCD = anType
                Else
                    'Breeding Herd - Initialise Bulls
                    bullType = CInt(Animals.Fields("Bull Type").Value)
                    emptyBreeding = bullType = 0

                    If emptyBreeding Then
                        catCD = 11
                    ElseIf bullType = 1 Then
                        catCD = 9
                    Else
                        catCD = 6
                        anDest = 2
                    End If
                End If
            End If

            Dim animalKind As Integer
            Dim situation As Integer

            ' Live animals get kind 4 when emptyBreeding is set and kind 1 otherwise. Dead animals
            ' get kind 8 for births and kind 2 otherwise. Situation is 1 when alive and 0 when
            ' dead.
            If alive Then
                If emptyBreeding Then
                    animalKind = 4
                Else
                    animalKind = 1
                End If
                situation = 1
                activity = 1
            Else
                If anType = 3 Then
                    animalKind = 8
                Else
                    animalKind = 2
                End If
                situation = 0
                activity = 0
            End If

            ' The category GUID depends on both the chosen category code and the final sex, after
            ' the remap of sex 3.
            anCatGUID = getCatCodeGuid(catCD, anSex)

            If anCatGUID = Guid.Empty Then anCatGUID = anCatGUID

            With selAnimal
                .Id = anAnGrpGUID
                .BreedingSpeciesId = defBrSpecGUID
                ' Parent ids are assigned only when resolved, so an updated animal keeps its
                ' earlier parents when a tag is blank.
                If anParGUID(3) <> Guid.Empty Then .MotherId = anParGUID(3)
                If anParGUID(2) <> Guid.Empty Then .GeneticMotherId = anParGUID(2)
                .BreedId = anBrGUID
                .CustomCategoryId = anCatGUID
                If anParGUID(1) <> Guid.Empty Then .FatherId = anParGUID(1)
                .WorkshopId = defWShopGUID
                .Gender = anSex
                .Kind = animalKind
                .Situation = situation
                .BirthDate = birthDate

                .Destination = anDest
                .Stillborn = 0
                .Name = anUnit(3)
                .NationalNumber = anUnit(1)
                .WorkNumber = anUnit(2)
                .OfficialRFIDNumber = anUnit(4)
                ' Status 4 sets Reform and takes the reformation date from Date Sold. Any other
                ' status clears Reform but leaves ReformationDate as it was.
                If Animals.Fields("Status").Value = 4 Then
                    'Type 4 status is reform
                    .Reform = 1
                    .ReformationDate = Animals.Fields("Date Sold").Value
                Else
                    .Reform = 0
                End If
                .Visible = 1
            End With

            If insertAnimal Then
                cSyncdb.Animals.InsertOnSubmit(selAnimal)
            End If

            ' The cross-reference is written only for animals that had none; it is stored through
            ' its own data context.
            If isNewAnimal Then
                update_AnNoXref(anAxr, anAnGrpGUID, anType)
            End If

            'Group management
            anGrNo = getGroupCodeId(anGroup)

            ' Each positive group id adds another manual-group link and submits at once, so
            ' re-importing an animal adds a further link.
            If anGrNo > 0 Then
                Dim animalManualGroupObj = New AnimalManualGroup With {
                    .Id = Guid.NewGuid(),
                    .AnimalId = anAnGrpGUID,
                    .ManualGroupId = anGrNo
                }

                cSyncdb.AnimalManualGroups.InsertOnSubmit(animalManualGroupObj)
                cSyncdb.SubmitChanges()
            End If

            'Intialisation of history places
            If anPlaceGUID <> Guid.Empty Then
                ' The opening place history starts on the source Date Moved, covers 24 hours a day
                ' and is flagged as the initial place.
                Dim placesHistoryObj = New PlacesHistory With {
                    .Id = Guid.NewGuid(),
                    .MainPlaceId = anPlaceGUID,
                    .AnimalId = anAnGrpGUID,
                    .BeginDate = Animals.Fields("Date Moved").Value,
                    .HoursPerDay = 24,
                    .InitialPlace = 1
                }
                cSyncdb.PlacesHistories.InsertOnSubmit(placesHistoryObj)
            End If

            'Insert in PlaceHistory table
            cSyncdb.SubmitChanges()

            ' Child imports run only for live animals, and only after the animal row has been
            ' submitted, using the source number and the animal GUID.
            If alive Then
                import_PlaceHistories(cSyncdb, anAxr, anAnGrpGUID)

                ' Related info and services are imported only for type 2, or for births whose sex
                ' is 2 after the remap.
                If anType = 2 OrElse
                        (anType = 3 AndAlso anSex = 2) Then
                    import_RelatedInfo(cSyncdb, anAnGrpGUID, anType)

                    import_Services(cSyncdb, anAxr, anAnGrpGUID)
                End If

                'Weights registrations
                import_Weighings(cSyncdb, anAxr, anAnGrpGUID)

                'Registration of health events
                import_HealthEvents(cSyncdb, anAxr, anAnGrpGUID)

                'Earring Losses
                import_EarringLoss(cSyncdb, anAxr, anAnGrpGUID)

                ' Born on the 15th of January gives the 15th of July. For births, the movement is
                ' added only once that date has passed.
                sixMonthsAfterBirth = birthDate.AddMonths(6)
                ' Types 1 and 2 always get the kind 3 movement, even when its date is still in the
                ' future.
                If anType < 3 OrElse
                   (anType = 3 AndAlso sixMonthsAfterBirth < Today()) Then
                    Dim movementObj = New Movement With {
                        .Id = Guid.NewGuid(),
                        .AnimalId = anAnGrpGUID,
                        .BreedingSpeciesId = defBrSpecGUID,
                        .MovDate = sixMonthsAfterBirth,
                        .Kind = 3,
                        .OrderNum = 1
                    }

                    cSyncdb.Movements.InsertOnSubmit(movementObj)
                End If
            End If

            ' Advancing before Loop is required, otherwise EOF is never reached.
            Animals.MoveNext()

        Loop
        ' Closing the recordset lets the next call reopen the shared Animals recordset.
        Animals.Close()

    End Sub

    Private Function create_EmptyParent(cSyncdb As dbmlCattleSyncDataContext,
                                        oTag As String,
                                        gender As Integer,
                                        brGuid As Guid,
                                        anNo As Integer) As Guid

        ' Placeholder parents get category 2 when gender is 2 and category 9 otherwise. They are
        ' stored as kind 2, situation 0 and invisible, with only the tag as national number.
        Dim catCD As Integer

        If gender = 2 Then
            catCD = gender
        Else
            catCD = 9
        End If
        Dim animalGuid As Guid = Guid.NewGuid()

        Dim parentAnimal As New Animal With {
            .Id = animalGuid,
            .BreedingSpeciesId = defBrSpecGUID,
            .BreedId = brGuid,
            .WorkshopId = defWShopGUID,
            .Gender = gender,
            .Kind = 2,
            .Situation = 0,
            .Stillborn = 0,
            .NationalNumber = oTag,
            .Reform = 0,
            .Visible = 0,
            .CustomCategoryId = getCatCodeGuid(catCD, gender)
        }

        'create in Animal table the parent with the animalGuid
        cSyncdb.Animals.InsertOnSubmit(parentAnimal)
        ' Submitted at once, so the placeholder row exists before its cross-reference is written
        ' and before the caller links children to it.
        cSyncdb.SubmitChanges()

        ' The cross-reference stores the gender value as the animal group. Without a source number
        ' (0 or less), no cross-reference is written.
        If anNo > 0 Then
            update_AnNoXref(anNo, animalGuid, gender)
        End If

        Return animalGuid

    End Function

    Private Sub update_AnNoXref(anNo As Integer, anGuid As Guid, anType As Integer)

        ' Opens its own context on DatDBConnection; the connection is closed explicitly after the
        ' submit.
        Dim animalXrefDb = New dbmlCattleDATDataContext(DatDBConnection)

        'Update table tpoAnXrefs
        Dim animalXrefQuery = From ax In animalXrefDb.tpoAnXrefs
                              Where ax.axHerdId = defBrSpecGUID AndAlso
                                    ax.axAnimalId = anGuid
                              Select ax

        ' Matches on herd and animal GUID. A new row is inserted when none exists; otherwise the
        ' first match gets the new number and group.
        If animalXrefQuery.Count = 0 Then
            'Creation of the instance of tpoAnXref
            Dim animalXref = New tpoAnXref With {.axHerdId = defBrSpecGUID,
                                                 .axAnimalId = anGuid,
                                                 .axAnimalNoCD = anNo,
                                                 .axCurAnGrp = anType
            }
            animalXrefDb.tpoAnXrefs.InsertOnSubmit(animalXref)
        Else
            With animalXrefQuery.First()
                .axAnimalNoCD = anNo
                .axCurAnGrp = anType
            End With
        End If

        'Now it is possible to update the animalXref table
        animalXrefDb.SubmitChanges()

        'Close db connexion for tpoAnXref instance
        animalXrefDb.Connection.Close()
    End Sub

    Private Sub import_BoundaryValue(cSyncdb As dbmlCattleSyncDataContext)
        ' Each row is ControlBoundaryId, MinError, MaxError. Because of the 1.5D literal, the
        ' inferred element type is Decimal for every cell.
        Dim flagData = {
            {10, 0, 100},
            {57, -190, 9999999},
            {58, 40, 120},
            {60, 0, 35},
            {59, 0, 50},
            {2, 370, 9999999},
            {1, -50, 9999999},
            {64, 1.5D, 3},
            {65, 2, 4}
        }

        'Table intialisation of TPO codes in table BoundaryValue
        Dim numb As Integer
        ' UBound returns the upper bound of the first dimension, here 8, so all nine rows are
        ' inserted and then submitted once.
        For numb = 0 To UBound(flagData)

            Dim boundaryValueObj = New BoundaryValue() With {
                    .Id = Guid.NewGuid(),
                    .BreedingSpeciesId = defBrSpecGUID,
                    .ControlBoundaryId = flagData(numb, 0),
                    .MinError = flagData(numb, 1),
                    .MaxError = flagData(numb, 2)
                }

            cSyncdb.BoundaryValues.InsertOnSubmit(boundaryValueObj)

        Next numb

        cSyncdb.SubmitChanges()
    End Sub

    Private Sub import_HealthCodes(cSyncdb As dbmlCattleSyncDataContext)
        Dim i As Integer = 0

        ' Codes must be closed on entry; it is opened here and closed after the loop.
        Codes.Open("SELECT * FROM [Health Codes] ORDER BY [Code] ASC", cn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockOptimistic)
        Do Until Codes.EOF

            i += 1

            ' The label joins the trimmed code with the untrimmed description. Visible negates the
            ' Boolean comparison (True is -1), giving 1 when Omit from Occurrences is 0 and 0
            ' otherwise.
            Dim healthObj = New Health() With {
                    .Id = Guid.NewGuid(),
                    .HealthFamilyId = 100,
                    .BreedingSpeciesId = defBrSpecGUID,
                    .Label = Trim(CStr(Codes.Fields("Code").Value)) & " - " & Codes.Fields("Desc").Value,
                    .LocalizationKind = 0,
                    .Visible = -(Codes.Fields("Omit from Occurrences").Value = 0)
                }

            cSyncdb.Healths.InsertOnSubmit(healthObj)
            ' Each health row is submitted as soon as it is built.
            cSyncdb.SubmitChanges()

            Codes.MoveNext()

        Loop

        Codes.Close()
    End Sub

    Private Sub import_Remarks(cSyncdb As dbmlCattleSyncDataContext)
        ' Each row pairs a remark family id with a source table. "Cull Codes" appears three times,
        ' so that table is read three times and its codes are added under families 1, 2 and 7.
        Dim flagData As String(,) = {
            {"24", "Alert Codes"},
            {"5", "Calf Size"},
            {"4", "Calf Vigour"},
            {"22", "Calving Codes"},
            {"1", "Cull Codes"},
            {"2", "Cull Codes"},
            {"7", "Cull Codes"},
            {"30", "Cow Docility"}
        }

        Dim [type] As Integer
        Dim code As String
        Dim desc As String
        Dim numb As Integer

        'Table intialisation of TPO codes in table Remark
        For numb = 0 To UBound(flagData)

            [type] = CInt(flagData(numb, 0))

            ' The shared Codes recordset is reopened for each table and closed after its loop, so
            ' each pass starts from a closed recordset.
            Codes.Open("SELECT * FROM [" & flagData(numb, 1) & "] ORDER BY [Code] ASC", cn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockOptimistic)

            Do Until Codes.EOF

                code = Trim(CStr(Codes.Fields("Code").Value))
                desc = Trim(CStr(Codes.Fields("Desc").Value))

                ' A blank description still yields a label: code "A" with an empty Desc becomes "A
                ' - (none)".
                If desc = "" Then desc = "(none)"
                desc = code & " - " & desc

                Dim remarkObj = New Remark() With {
                    .Id = Guid.NewGuid(),
                    .BreedingSpeciesId = defBrSpecGUID,
                    .RemarkFamilyId = [type],
                    .Label = desc,
                    .Visible = 1
                }

                cSyncdb.Remarks.InsertOnSubmit(remarkObj)
                cSyncdb.SubmitChanges()

                Codes.MoveNext()

            Loop

            Codes.Close()

        Next numb

    End Sub

    Private Sub import_RemarkKinds(cSyncdb As dbmlCattleSyncDataContext)
        ' Rows are id, remark family id and label; the ids are given explicitly rather than
        ' generated.
        Dim tpoCodes As String(,) = {
            {"1", "2", "Livestock Sale"},
            {"2", "2", "Internal consumption"},
            {"3", "2", "Butchers Shop"},
            {"4", "4", "Un-aided"},
            {"5", "4", "Easy Assistance"},
            {"6", "4", "Difficult Assistance"},
            {"7", "4", "Caesarean"},
            {"8", "4", "Embryotomy"},
            {"9", "5", "Heavy Animal"},
            {"10", "5", "Light Animal"},
            {"11", "5", "Early Birth"},
            {"12", "5", "Late Birth"},
            {"13", "7", "Sterility"},
            {"14", "7", "Production"},
            {"15", "2", "Dealer"}
        }

        For index As Integer = 0 To UBound(tpoCodes)
            Dim remarkKindObj = New RemarkKind() With {
               .Id = CInt(tpoCodes(index, 0)),
               .RemarkFamilyId = CInt(tpoCodes(index, 1)),
               .Label = tpoCodes(index, 2)
           }

            cSyncdb.RemarkKinds.InsertOnSubmit(remarkKindObj)
        Next

        cSyncdb.SubmitChanges()
    End Sub

    Private Sub import_Settings(cSyncdb As dbmlCattleSyncDataContext)
        ' Columns are data type id, setting code, default value and description.
        Dim flagData As String(,) = {
            {"2", "MOBILE_LASTSYNCHRODATE", "2018-10-09T00:00:00", "Mobility / Date of Last Sync"},
            {"3", "MOBILE_MAINID", "2", "Mobility / Identifiers / Nature Primary Identifier"},
            {"3", "MOBILE_SECONDARYID", "1", "Mobility / Identifiers / Nature Secondary Identifier"},
            {"0", "MAINCURRENCYSYMBOL", "£", "Currency Symbol"},
            {"3", "MAINCURRENCYDECIMALS", "2", "Breeding / Configuration General Number of decimals of the main currency"},
            {"3", "CALVINGINBREEDINGINTERVAL1", "45", "Evènement/Reproduction/Fécondité Seuil 1 pour l\u0027intervalle vêlage - prête à la reproduction"},
            {"3", "CALVINGINBREEDINGINTERVAL2", "90", "Event / Reproduction / Fecundity Threshold 2 for calving interval - ready for breeding"},
            {"1", "USINGGESTATIONDIAGNOSIS", "1", "Event / Reproduction / Conduct The record will use the diagnoses of gestation"},
            {"1", "SUCKLINGWITHBIRTH", "0", "Event / Reproduction / Calving suckling at birth"},
            {"1", "MANAGEGROUPS", "1", "Movement / Conduct Group Management"},
            {"3", "NBDAYSFORDIAGNOSISINTERVAL1", "50", "Event / Reproduction / Fertility Threshold 1 for fertilization interval - diagnostic"},
            {"3", "NBDAYSFORDIAGNOSISINTERVAL2", "100", "Event / Reproduction / Fertility Threshold 2 for fertilization interval - diagnostic"},
            {"3", "REPRODUCTIONAGE", "14", "Age of reproduction of future mothers in months"},
            {"3", "REPROSCHEDULEPERIOD", "30", "Duration taken into account for the reproduction schedule"},
            {"1", "MANAGEPLACES", "1", "Mouvement/Conduite Gestion des lieux"},
            {"1", "RFIDOFFICIALENABLED", "0", "Mobility / official RFID enabled"},
            {"3", "BIRTHWEIGHTFEMALE", "40", "Default weight for the young female"},
            {"3", "BIRTHWEIGHTMALE", "45", "Default weight for the young male"},
            {"3", "WORKNUMBERAUTOGENERATION", "5", "Automatic generation of the work number - no of digits at rhs"},
            {"1", "USELIVELYWEIGHT", "1", "Enable liveweight recording"},
            {"1", "USINGFETUSESNUMBER", "1", "Foetal Count on PD"},
            {"1", "USINGFETUSAGE", "1", "Foetus age at PD"},
            {"1", "USINGFETUSGENDER", "0", "Foetus sex at PD"},
            {"3", "LATEFORPLANNINGREPRO", "14", "Overdue window"}
        }
        Dim numb As Integer

        ' The placeholder last-sync value in row 0 is replaced by the current time, formatted by
        ' riDateTxt.
        flagData(0, 2) = riDateTxt(Now())

        ' With official tags in use, the primary and secondary identifier natures swap to 1 and 2.
        If useOffTags Then
            flagData(1, 2) = "1"
            flagData(2, 2) = "2"
        End If

        'Table intialisation of TPO codes in table Setting
        For numb = 0 To UBound(flagData)

            ' The two BIRTH rows are told apart only by their default values: 40 takes femCWght
            ' and any other value takes maleCWght. Changing those defaults would change which
            ' weight each row receives.
            If Left(flagData(numb, 1), 5) = "BIRTH" Then
                If CDec(flagData(numb, 2)) = 40 Then
                    flagData(numb, 2) = femCWght
                Else
                    flagData(numb, 2) = maleCWght
                End If
            End If

            ' Every setting is tied to the default breeding species and workshop; all rows are
            ' submitted together after the loop.
            Dim settingObj = New Setting() With {
                    .Id = Guid.NewGuid(),
                    .BreedingSpeciesId = defBrSpecGUID,
                    .WorkshopId = defWShopGUID,
                    .DataTypeId = CInt(flagData(numb, 0)),
                    .Code = flagData(numb, 1),
                    .StringValue = flagData(numb, 2),
                    .Description = flagData(numb, 3)
                }

            cSyncdb.Settings.InsertOnSubmit(settingObj)
        Next numb

        cSyncdb.SubmitChanges()
    End Sub

#End Region

End Module
