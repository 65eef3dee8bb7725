' Loads unit reference data and historical calving records into the sync database through a
' dbmlCattleSyncDataContext. import_Units writes a fixed table of measurement units in one batch.
' import_Events reads calvings of live cows over the ADODB connection cn and turns each into a
' calving event, a parturition row, an optional dried-off event, and birth and movement details
' for up to three calves. Animal and remark lookups go through getAnimalGuid and getRemarkGuid;
' sires are found through the module-level Codes recordset, which is opened and closed on each row
' and closed again in Finally if an error leaves it open. getBullGuid opens its own short-lived
' read-only context rather than using the caller's.
Partial Module basTPOImpExp

    ''' <summary>
    ''' Each row of the table holds Id, label, conversion rate to the base unit of its kind,
    ''' UnitKindId and symbol. The rates are kept as text made by CStr and read back with CType, and
    ''' both follow the current culture. Every Unit is only queued, so nothing reaches the database
    ''' until the single SubmitChanges at the end.
    ''' </summary>
    Private Sub import_Units(ByVal cSyncdb As dbmlCattleSyncDataContext)

        Dim units(,) As String = { _
        {1, "Metre", CStr(1), CStr(1), "m"}, _
        {2, "km", CStr(1000), CStr(1), ""}, _
        {3, "cm", CStr(1 / 100), CStr(1), ""}, _
        {4, "dm", CStr(1 / 10), CStr(1), ""}, _
        {5, "mm", CStr(1 / 1000), CStr(1), ""}, _
        {14, "Hectare", CStr(10000), CStr(2), "Ha"}, _
        {15, "Square Metre", CStr(1), CStr(2), "m²"}, _
        {18, "Litre", CStr(1), CStr(3), "l"}, _
        {19, "cl", CStr(1 / 100), CStr(3), ""}, _
        {20, "HectoLitre", CStr(100), CStr(3), ""}, _
        {21, "Cubic Metre", CStr(1000), CStr(3), "m³"}, _
        {22, "ml", CStr(1 / 1000), CStr(3), ""}, _
        {29, "kg", CStr(1), CStr(4), ""}, _
        {30, "Tonne", CStr(1000), CStr(4), "T"}, _
        {31, "Quintal", CStr(100), CStr(4), ""}, _
        {32, "Gramme", CStr(1 / 1000), CStr(4), "g"}, _
        {33, "mg", CStr(1 / 1000000), CStr(4), ""}, _
        {40, "g/kg", CStr(1), CStr(5), ""}, _
        {41, "Percent", CStr(10), CStr(5), "%"}, _
        {42, "mg/kg", CStr(1 / 1000), CStr(5), ""}, _
        {43, "mg/dl", CStr(1 / 100), CStr(5), ""}, _
        {45, "1000/ml", CStr(1), CStr(8), ""}, _
        {46, "millimole/litre", CStr(1), CStr(9), ""}, _
        {47, "Dose", CStr(1), CStr(6), ""}, _
        {48, "Unit", CStr(1), CStr(6), ""}, _
        {50, "Degrees Celsius", CStr(1), CStr(7), "°C"}, _
        {103, "Bottle", CStr(1), CStr(6), ""}, _
        {104, "Implant", CStr(1), CStr(6), ""}, _
        {105, "Sachet", CStr(1), CStr(6), ""}, _
        {106, "Seringe", CStr(1), CStr(6), ""}, _
        {107, "Compressed", CStr(1), CStr(6), ""}, _
        {109, "bulb", CStr(1), CStr(6), ""}, _
        {110, "Device", CStr(1), CStr(6), ""}, _
        {111, "Pipette", CStr(1), CStr(6), ""}, _
        {112, "Strap", CStr(1), CStr(6), ""}, _
        {113, "Capsule", CStr(1), CStr(6), ""}, _
        {114, "Granule", CStr(1), CStr(6), ""}, _
        {115, "Soft Capsule", CStr(1), CStr(6), ""}, _
        {116, "Ear Plate", CStr(1), CStr(6), ""}, _
        {117, "Sponge", CStr(1), CStr(6), ""}, _
        {118, "Necklace", CStr(1), CStr(6), ""} _
        }

        Dim sb As String

        ' UBound with no dimension argument gives the last row index, so every row of the table is
        ' visited.
        For i As Integer = 0 To UBound(units)

            ' An empty symbol falls back to the label. For example, Id 3 has no symbol and is
            ' saved with Symbol "cm", while Id 14 keeps "Ha".
            sb = Trim(units(i, 4))

            If sb = "" Then
                sb = units(i, 1)
            End If

            Dim timportUnit = New Unit With {.Id = CInt(units(i, 0)),
                                             .Label = units(i, 1),
                                             .ConvertionRate = CType(units(i, 2), Decimal?),
                                             .UnitKindId = CInt(units(i, 3)),
                                             .Filter = CType(0, Short?),
                                             .Symbol = sb}
            cSyncdb.Units.InsertOnSubmit(timportUnit)
        Next

        cSyncdb.SubmitChanges()

    End Sub


    ''' <summary>
    ''' Returns the Id of the first animal whose WorkNumber equals anTag and whose Gender equals sx
    ''' (1 unless given). It returns Guid.Empty when nothing matches, because Nothing assigned to a
    ''' Guid is the empty value.
    ''' </summary>
    Private Function getBullGuid(ByVal anTag As String, Optional ByVal sx As Integer = 1) As Guid

        Dim csyncdb As New dbmlCattleSyncDataContext(cSyncDBConnection)
        ' Tracking is turned off because the results are only read and never submitted.
        csyncdb.ObjectTrackingEnabled = False

        getBullGuid = Nothing

        Dim tBulls = From anRec In csyncdb.Animals _
                Where anRec.WorkNumber = anTag AndAlso anRec.Gender = sx _
                Select anRec.Id

        ' Count and First each send the query to the database.
        If tBulls.Count > 0 Then
            getBullGuid = tBulls.First
        End If

        ' The connection is closed here because the context is not disposed.
        csyncdb.Connection.Close()

    End Function

    ''' <summary>
    ''' Makes one forward pass over the calvings. Each row with a known dam is committed through
    ''' several SubmitChanges calls, so an error part way through leaves earlier rows, and the parts
    ''' of the current row already submitted, in the database.
    ''' </summary>
    Private Sub import_Events(ByVal cSyncdb As dbmlCattleSyncDataContext)
        ' Calvings
        Dim tBorn As Birth, tMvt As Movement
        Dim sb As String
        Dim cwnum As String = ""
        Dim anTag As String, bull As Integer, sire As Integer, no As Integer
        Dim fGuid As Guid, iGuid As Guid
        Dim rGuid As Guid
        Dim dried As Date
        Dim sameCow As Boolean
        Dim evKindId As Integer
        Dim remcode As Integer
        Dim tDOB As Date
        Dim rsCalvings As New ADODB.Recordset

        With rsCalvings
            ' Only calvings of cows flagged 'L' are read. They are sorted by ear number, then by
            ' Sequence with the newest first, and the sameCow test depends on that order.
            .Open("SELECT * FROM [Calvings] INNER JOIN [Cow Records] ON [Calvings].[Animal Number]=[Cow Records].[Animal Number] WHERE [Cow Records].[Live Flag] = 'L' ORDER BY [Ear Number] ASC, [Sequence] DESC", cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)

            Try
            sb = ""

            While Not .EOF
                ' sb holds the ear number only until it is reused for the calf tags below.
                sb = Trim(.Fields("Ear Number").Value)
                anTag = .Fields("Official Tag").Value
                ' sameCow is true when the previous row had the same Official Tag. Given the sort
                ' order, that row is a further, lower-Sequence calving of the cow just handled.
                sameCow = (anTag = cwnum)
                If Not sameCow Then
                    cwnum = anTag
                End If

                bull = .Fields("Calvings.Bull Used").Value

                ' Get the Dam Id
                fGuid = getAnimalGuid(anTag)

                ' Rows whose dam cannot be found in the sync database get nothing written.
                If fGuid <> Guid.Empty Then

                    tDOB = .Fields("Date").Value

                    ' It is a calving event, but we need to differentiate a particular birth type,
                    ' Abroad or not.
                    ' This information is stored in the [Calf Status] field of the Calvings table
                    If .Fields("Calf 1 Status").Value = 6 Then
                        evKindId = 14 ' From Abroad
                    Else
                        evKindId = 12 ' Calving
                    End If


                    ' A Bull Used of 0 records unknown parentage (kind 3) and no related animal.
                    ' Any other value stores kind 2, even if the bull cannot be resolved below.
                    If bull = 0 Then
                        sire = 3        ' unknown
                        iGuid = Guid.Empty
                    Else
                        sire = 2        ' Contractual progeny
                        ' Get the Sire Id
                        anTag = "SELECT * FROM [Bull Records] WHERE [Animal Number] = " & bull
                        ' anTag is reused for the SQL text and then for the sire's tag. cwnum
                        ' already holds the dam's tag, so the sameCow test on the next row is not
                        ' affected.
                        Codes.Open(anTag, cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)
                        If Codes.EOF Then
                            iGuid = Guid.Empty
                        Else
                            anTag = Codes.Fields("Official Tag").Value
                            iGuid = getAnimalGuid(anTag)
                        End If
                        Codes.Close()
                    End If

                    ' The event names the dam as the affected animal and, when it was resolved,
                    ' the sire as the related animal.
                    Dim timportEvent = New [Event] With {.Id = System.Guid.NewGuid(),
                                                       .BreedingSpeciesId = defBrSpecGUID,
                                                       .EventKindId = evKindId,
                                                       .EventDate = tDOB,
                                                       .OrderNum = 1,
                                                       .Comment = Trim(rsCalvings.Fields("Calvings.Comment").Value),
                                                       .AffectedAnimalId = fGuid}

                    If iGuid <> Guid.Empty Then
                        timportEvent.RelatedAnimalId = iGuid
                    End If

                    ' The score code is looked up in remark category 22 and docility in category
                    ' 30. A code with no matching remark leaves the field unset.
                    If Trim(.Fields("Score Code").Value) <> "" Then
                        ' Convert the score code into a cow remark Code
                        rGuid = getRemarkGuid(22, .Fields("Score Code").Value)
                        If rGuid <> Guid.Empty Then
                            timportEvent.RemarkId = rGuid
                        End If

                    End If

                    remcode = .Fields("Cow Docility").Value
                    If remcode > 0 Then
                        rGuid = getRemarkGuid(30, CStr(remcode))
                        If rGuid <> Guid.Empty Then
                            timportEvent.Remark2Id = rGuid
                        End If
                    End If

                    ' The event is saved before the parturition row that carries its Id.
                    cSyncdb.Events.InsertOnSubmit(timportEvent)
                    cSyncdb.SubmitChanges()


                    ' Rank comes from the calving Sequence, and KinshipDeclarationKind comes from
                    ' the sire value chosen above (2 or 3).
                    Dim timportParturition = New Parturition With {.EventsId = timportEvent.Id,
                                                                   .Rank = rsCalvings.Fields("Sequence").Value,
                                                                   .KinshipDeclarationKind = sire}
                    cSyncdb.Parturitions.InsertOnSubmit(timportParturition)
                    cSyncdb.SubmitChanges()


                    dried = .Fields("Calvings.Dried Off").Value

                    ' A dried-off date later than noDate becomes a kind 11 event for the dam.
                    If dried > noDate Then

                        Dim timportDried As New [Event] With {.Id = System.Guid.NewGuid(),
                                                       .BreedingSpeciesId = defBrSpecGUID,
                                                       .EventKindId = 11,
                                                       .EventDate = dried,
                                                       .OrderNum = 1,
                                                       .AffectedAnimalId = fGuid}

                        cSyncdb.Events.InsertOnSubmit(timportDried)
                        cSyncdb.SubmitChanges()

                    Else
                        ' With no dried-off date, one is assumed six months after calving when the
                        ' tag repeats or the calving is more than six months old. For example, a
                        ' calving on 10 Mar gives dried = 10 Sep once today is after 10 Sep. No
                        ' kind 11 event is written for this assumed date, but it still drives the
                        ' calf movements below. Otherwise dried keeps the field value, which is
                        ' not later than noDate.
                        If sameCow OrElse tDOB.AddMonths(6) < Today Then
                            dried = tDOB.AddMonths(6)
                        End If

                    End If

                    ' Update the movements
                    For no = 1 To CInt({3, .Fields("No of Calves").Value}.Min)

                        ' The loop bound caps No of Calves at 3, so only the Tag, Size and Vigour
                        ' fields of calves 1 to 3 are read.
                        sb = Trim(.Fields("Calf " & no & " Tag").Value)
                        If sb <> "" Then

                            iGuid = getAnimalGuid(sb)
                            If iGuid <> Guid.Empty Then

                                ' A calf's birth is matched as its Kind 2 movement dated exactly
                                ' on the calving date. A calf without such a movement gets no
                                ' Birth and no vigour remark, but it can still get the dried
                                ' movement.
                                tMvt = (From mv In cSyncdb.Movements
                                        Where mv.AnimalId = iGuid AndAlso mv.Kind = 2 AndAlso mv.MovDate = tDOB).FirstOrDefault

                                If Not tMvt Is Nothing Then

                                    tBorn = (From br In cSyncdb.Births
                                             Where br.MovementId = tMvt.Id).FirstOrDefault
                                    ' Don't create the Birth record if one already exists
                                    ' for this birth movement
                                    If tBorn Is Nothing Then

                                        ' FromTransplantation is always 0 here, and the size code
                                        ' maps to remark category 5.
                                        tBorn = New Birth With {.MovementId = tMvt.Id,
                                                                .FromTransplantation = 0}

                                        ' Do Size code
                                        remcode = .Fields("Calf " & no & " Size").Value
                                        If remcode > 0 Then
                                            rGuid = getRemarkGuid(5, CStr(remcode))
                                            If rGuid <> Guid.Empty Then
                                                tBorn.RemarkId = rGuid
                                            End If
                                        End If

                                        cSyncdb.Births.InsertOnSubmit(tBorn)
                                        cSyncdb.SubmitChanges()

                                        ' Do Vigour code
                                        remcode = .Fields("Calf " & no & " Vigour").Value
                                        ' Vigour uses remark category 4 and is stored on the
                                        ' movement, not on the Birth. It is set only when a new
                                        ' Birth was just created, so a rerun leaves an existing
                                        ' vigour remark alone.
                                        If remcode > 0 Then
                                            rGuid = getRemarkGuid(4, CStr(remcode))
                                            If rGuid <> Guid.Empty Then
                                                tMvt.RemarkId = rGuid
                                                cSyncdb.SubmitChanges()
                                            End If
                                        End If

                                    End If

                                End If

                                ' dried becomes a movement "Death or put down"
                                If dried > noDate Then

                                    ' An existing Kind 3 movement of the calf has its date moved
                                    ' to dried; otherwise a new one is inserted. A rerun therefore
                                    ' updates the movement instead of adding a second one.
                                    tMvt = (From mv In cSyncdb.Movements
                                                                     Where mv.AnimalId = iGuid _
                                                                     AndAlso mv.Kind = 3
                                                                     ).FirstOrDefault

                                    If Not tMvt Is Nothing Then
                                        tMvt.MovDate = dried
                                    Else
                                        Dim newMvt = New Movement With {.Id = Guid.NewGuid, .AnimalId = iGuid,
                                                    .BreedingSpeciesId = defBrSpecGUID, .MovDate = dried,
                                                    .Kind = 3, .OrderNum = 1}
                                        cSyncdb.Movements.InsertOnSubmit(newMvt)
                                    End If

                                    cSyncdb.SubmitChanges()
                                End If

                            End If

                        End If

                    Next

                    ' Last submit for the row; the submits above have already written most of its
                    ' changes.
                    cSyncdb.SubmitChanges()

                End If
                ' The cursor advances on every row, including rows skipped because the dam was not
                ' found.
                .MoveNext()
            End While
            Finally
                ' Codes is module-level and stays open if an error occurs between its Open and
                ' Close. Testing the open flag avoids closing a recordset that is already closed.
                If (Codes.State And ADODB.ObjectStateEnum.adStateOpen) <> 0 Then Codes.Close()
                .Close()
            End Try
        End With

    End Sub

End Module
