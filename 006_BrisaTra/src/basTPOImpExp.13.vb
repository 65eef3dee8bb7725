' Updates herd-recording counters after a service-related event, and copies whole tables from a
' CattleSync LINQ-to-SQL context into a dump container. Update_Services reads the latest service
' for an animal on a given date through the shared ADODB connection cn. It then increments the
' matching counters on the bull and inseminator rows, and for the PD types it writes the result
' back onto that service row. Which counters move depends on the module flags bullPerf and
' insemPerf and on ServiceYearStart. Each dump_ routine enumerates one context table and appends
' every entity to the same-named collection on the dumpDetail it is given, so a full dump is built
' by calling them in turn with one hDump.
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Data.SqlClient
Imports System.Data.Linq
Imports System.Data.Linq.SqlClient
Imports ADODB

Partial Module basTPOImpExp

    ''' <summary>
    ''' Finds the service at (anRef, lastsvDate) and bumps its performance counters. pdRes and
    ''' pdDate are written only for types 5 and 6; if pdDate is omitted it defaults to Nothing,
    ''' which is the minimum Date value. A pdRes of 3 or more stops the inseminator update.
    ''' </summary>
    Private Sub Update_Services(anRef As Integer, lastsvDate As Date, updType As Integer, Optional pdRes As Integer = 0, Optional pdDate As Date = Nothing)
        '----------------------------------------------------------------------------------------------------------------------
        '   updType:    1 - Services
        '               2 - Positives
        '               3 - Negatives
        '               4 - Wastes
        '               5 - PD Positives
        '               6 - PD Negatives
        '----------------------------------------------------------------------------------------------------------------------
        Dim fldName() = {"", "Services", "Positives", "Negatives", "Wastes", "PD Positives", "PD Negatives", "inc"}
        ' Column names are built from the type, e.g. updType 3 gives "Total Negatives" and
        ' "Current Negatives". tsrv is applied to both bull and inseminator rows, csrv only to
        ' bull rows, so those columns must exist there.
        Dim tsrv$ = "Total " & fldName(updType)
        Dim csrv$ = "Current " & fldName(updType)
        ' Types 5 and 6 skip the bull counters and instead write PD Date and PD Result onto the
        ' service row.
        Dim upRes As Boolean = updType > 4

        Dim Bulls As New ADODB.Recordset
        Dim Inseminators As New ADODB.Recordset
        Dim Services As New ADODB.Recordset

        '   Select the last service
        Dim SQL$ = "SELECT * FROM [Services] WHERE [Animal Number] = " & anRef & " AND [Date] = " & dbDateFormat(lastsvDate) & " ORDER BY [Sequence] DESC"
        Services.Open(SQL, cn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockOptimistic)

        ' If no service matches the animal and date, nothing is updated and the recordset is
        ' simply closed.
        If Not Services.EOF Then

            If bullPerf AndAlso Not upRes Then
                'update bull record
                SQL = "SELECT * FROM [Bull Records] WHERE [Animal Number] = " & Services.Fields("Bull Used").Value
                ' Looked up by the service's Bull Used value; when no bull row matches, the bull
                ' update is skipped without error.
                Bulls.Open(SQL, cn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockOptimistic)
                If Not Bulls.EOF Then
                    Bulls.Fields(tsrv$).Value += 1
                    ' The total always rises, but the current counter rises only for services on
                    ' or after ServiceYearStart; a service dated before that start raises only the
                    ' total.
                    If lastsvDate >= ServiceYearStart Then Bulls.Fields(csrv$).Value += 1
                    Bulls.Update()
                End If
                Bulls.Close()
            End If

            ' Runs for every type, including 5 and 6, as long as pdRes is below 3. With the
            ' default pdRes of 0, types 1 to 4 always qualify when insemPerf is set.
            If insemPerf AndAlso pdRes < 3 Then
                'update inseminator record
                SQL = "SELECT * FROM [Inseminator Records] WHERE [Code] = '" & Replace(CStr(Services.Fields("Inseminator Used").Value & ""), "'", "''") & "'"
                Inseminators.Open(SQL, cn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockOptimistic)
                If Not Inseminators.EOF Then
                    ' Services dated before the inseminator's Start Date are not counted, and the
                    ' row is left unchanged.
                    If lastsvDate >= Inseminators.Fields("Start Date").Value Then
                        Inseminators.Fields(tsrv$).Value += 1
                        Inseminators.Update()
                    End If
                End If
                Inseminators.Close()
            End If

            ' Only the PD types alter the service row. The fields are set from the arguments
            ' exactly as given, so callers must pass pdDate for these types.
            If upRes Then
                Services.Fields("PD Date").Value = pdDate
                Services.Fields("PD Result").Value = pdRes
                Services.Update()
            End If

        End If
        Services.Close()

    End Sub
    ''' <summary>
    ''' Enumerating the query runs one SELECT of the whole table, and every entity is added,
    ''' unfiltered, to the matching collection on hDump.
    ''' </summary>
    Private Sub dump_AdministrationWays(dbro As dbmlCattleSyncDataContext, ByRef hDump As dumpDetail)
        Dim trs = From tr In dbro.AdministrationWays
        For Each tr In trs
            hDump.AdministrationWays.Add(tr)
        Next
    End Sub

    Private Sub dump_AnimalManualGroups(dbro As dbmlCattleSyncDataContext, ByRef hDump As dumpDetail)
        Dim trs = From tr In dbro.AnimalManualGroups
        For Each tr In trs
            hDump.AnimalManualGroups.Add(tr)
        Next
    End Sub

    Private Sub dump_AnimalMilkControls(dbro As dbmlCattleSyncDataContext, ByRef hDump As dumpDetail)
        Dim trs = From tr In dbro.AnimalMilkControls
        For Each tr In trs
            hDump.AnimalMilkControls.Add(tr)
        Next
    End Sub

    ''' <summary>
    ''' Copies all animals regardless of breeding species; only the event dump below looks at
    ''' species.
    ''' </summary>
    Private Sub dump_Animals(dbro As dbmlCattleSyncDataContext, ByRef hDump As dumpDetail)
        Dim trs = From tr In dbro.Animals
        For Each tr In trs
            hDump.Animals.Add(tr)
        Next
    End Sub

    ''' <summary>
    ''' Copies every event. For each one it also counts the animals whose Id equals the event's
    ''' affected animal and whose breeding species is defBrSpecGUID.
    ''' </summary>
    Private Sub dump_BasicEvents(dbro As dbmlCattleSyncDataContext, ByRef hDump As dumpDetail)
        Dim trs = From tr In dbro.Events
        For Each tr In trs
            Dim dr = tr.AffectedAnimalId
            ' The query is deferred, so Count sends one extra database query per event. The result
            ' does not change whether the event is added.
            Dim refs = From ar In dbro.Animals
                       Where (ar.Id = dr) AndAlso (ar.BreedingSpeciesId = CType(defBrSpecGUID, Guid?))
            If refs.Count <> 1 Then
                dr = dr
            End If

            ' Added whether or not the species check found exactly one animal.
            hDump.Events.Add(tr)
        Next
    End Sub

    Private Sub dump_Births(dbro As dbmlCattleSyncDataContext, ByRef hDump As dumpDetail)
        Dim trs = From tr In dbro.Births
        For Each tr In trs
            hDump.Births.Add(tr)
        Next
    End Sub

    Private Sub dump_BoundaryValues(dbro As dbmlCattleSyncDataContext, ByRef hDump As dumpDetail)
        Dim trs = From tr In dbro.BoundaryValues
        For Each tr In trs
            hDump.BoundaryValues.Add(tr)
        Next
    End Sub

    Private Sub dump_Breeds(dbro As dbmlCattleSyncDataContext, ByRef hDump As dumpDetail)
        Dim trs = From tr In dbro.Breeds
        For Each tr In trs
            hDump.Breeds.Add(tr)
        Next
    End Sub

    Private Sub dump_Coats(dbro As dbmlCattleSyncDataContext, ByRef hDump As dumpDetail)
        Dim trs = From tr In dbro.Coats
        For Each tr In trs
            hDump.Coats.Add(tr)
        Next
    End Sub

    Private Sub dump_Concepts(dbro As dbmlCattleSyncDataContext, ByRef hDump As dumpDetail)
        Dim trs = From tr In dbro.Concepts
        For Each tr In trs
            hDump.Concepts.Add(tr)
        Next
    End Sub

    Private Sub dump_ControlBoundaries(dbro As dbmlCattleSyncDataContext, ByRef hDump As dumpDetail)
        Dim trs = From tr In dbro.ControlBoundaries
        For Each tr In trs
            hDump.ControlBoundaries.Add(tr)
        Next
    End Sub

    Private Sub dump_CustomCategories(dbro As dbmlCattleSyncDataContext, ByRef hDump As dumpDetail)
        Dim trs = From tr In dbro.CustomCategories
        For Each tr In trs
            hDump.CustomCategories.Add(tr)
        Next
    End Sub

    Private Sub dump_DataKinds(dbro As dbmlCattleSyncDataContext, ByRef hDump As dumpDetail)
        Dim trs = From tr In dbro.DataKinds
        For Each tr In trs
            hDump.DataKinds.Add(tr)
        Next
    End Sub

    Private Sub dump_DataTypes(dbro As dbmlCattleSyncDataContext, ByRef hDump As dumpDetail)
        ' The context table is named tpoDataTypes, but its rows go into the DataTypes collection.
        Dim trs = From tr In dbro.tpoDataTypes
        For Each tr In trs
            hDump.DataTypes.Add(tr)
        Next
    End Sub

    Private Sub dump_DataUnits(dbro As dbmlCattleSyncDataContext, ByRef hDump As dumpDetail)
        Dim trs = From tr In dbro.DataUnits
        For Each tr In trs
            hDump.DataUnits.Add(tr)
        Next
    End Sub

    Private Sub dump_Diagnoses(dbro As dbmlCattleSyncDataContext, ByRef hDump As dumpDetail)
        Dim trs = From tr In dbro.Diagnoses
        For Each tr In trs
            hDump.Diagnoses.Add(tr)
        Next
    End Sub

    Private Sub dump_DiagnosisKinds(dbro As dbmlCattleSyncDataContext, ByRef hDump As dumpDetail)
        Dim trs = From tr In dbro.DiagnosisKinds
        For Each tr In trs
            hDump.DiagnosisKinds.Add(tr)
        Next
    End Sub

    Private Sub dump_EarringKinds(dbro As dbmlCattleSyncDataContext, ByRef hDump As dumpDetail)
        Dim trs = From tr In dbro.EarringKinds
        For Each tr In trs
            hDump.EarringKinds.Add(tr)
        Next
    End Sub

    Private Sub dump_EarringLosses(dbro As dbmlCattleSyncDataContext, ByRef hDump As dumpDetail)
        Dim trs = From tr In dbro.EarringLosses
        For Each tr In trs
            hDump.EarringLosses.Add(tr)
        Next
    End Sub

    Private Sub dump_EarringSides(dbro As dbmlCattleSyncDataContext, ByRef hDump As dumpDetail)
        Dim trs = From tr In dbro.EarringSides
        For Each tr In trs
            hDump.EarringSides.Add(tr)
        Next
    End Sub

    Private Sub dump_EarringStocks(dbro As dbmlCattleSyncDataContext, ByRef hDump As dumpDetail)
        Dim trs = From tr In dbro.EarringStocks
        For Each tr In trs
            hDump.EarringStocks.Add(tr)
        Next
    End Sub

    Private Sub dump_EventKinds(dbro As dbmlCattleSyncDataContext, ByRef hDump As dumpDetail)
        Dim trs = From tr In dbro.EventKinds
        For Each tr In trs
            hDump.EventKinds.Add(tr)
        Next
    End Sub

    Private Sub dump_HealthEvents(dbro As dbmlCattleSyncDataContext, ByRef hDump As dumpDetail)
        Dim trs = From tr In dbro.HealthEvents
        For Each tr In trs
            hDump.HealthEvents.Add(tr)
        Next
    End Sub

    Private Sub dump_HealthFamilies(dbro As dbmlCattleSyncDataContext, ByRef hDump As dumpDetail)
        Dim trs = From tr In dbro.HealthFamilies
        For Each tr In trs
            hDump.HealthFamilies.Add(tr)
        Next
    End Sub

    Private Sub dump_HealthPrescriptions(dbro As dbmlCattleSyncDataContext, ByRef hDump As dumpDetail)
        Dim trs = From tr In dbro.HealthPrescriptions
        For Each tr In trs
            hDump.HealthPrescriptions.Add(tr)
        Next
    End Sub

    Private Sub dump_Healths(dbro As dbmlCattleSyncDataContext, ByRef hDump As dumpDetail)
        Dim trs = From tr In dbro.Healths
        For Each tr In trs
            hDump.Healths.Add(tr)
        Next
    End Sub

    Private Sub dump_InBreedings(dbro As dbmlCattleSyncDataContext, ByRef hDump As dumpDetail)
        Dim trs = From tr In dbro.InBreedings
        For Each tr In trs
            hDump.InBreedings.Add(tr)
        Next
    End Sub

    Private Sub dump_Inseminations(dbro As dbmlCattleSyncDataContext, ByRef hDump As dumpDetail)
        Dim trs = From tr In dbro.Inseminations
        For Each tr In trs
            hDump.Inseminations.Add(tr)
        Next
    End Sub

    Private Sub dump_Invoices(dbro As dbmlCattleSyncDataContext, ByRef hDump As dumpDetail)
        Dim trs = From tr In dbro.Invoices
        For Each tr In trs
            hDump.Invoices.Add(tr)
        Next
    End Sub

    Private Sub dump_Losses(dbro As dbmlCattleSyncDataContext, ByRef hDump As dumpDetail)
        Dim trs = From tr In dbro.Losses
        For Each tr In trs
            hDump.Losses.Add(tr)
        Next
    End Sub

    Private Sub dump_ManualGroups(dbro As dbmlCattleSyncDataContext, ByRef hDump As dumpDetail)
        Dim trs = From tr In dbro.ManualGroups
        For Each tr In trs
            hDump.ManualGroups.Add(tr)
        Next
    End Sub

    Private Sub dump_MatingSchemes(dbro As dbmlCattleSyncDataContext, ByRef hDump As dumpDetail)
        Dim trs = From tr In dbro.MatingSchemes
        For Each tr In trs
            hDump.MatingSchemes.Add(tr)
        Next
    End Sub

    ''' <summary>
    ''' Schemes and their animals are dumped by separate routines, so calling only one of them gives
    ''' schemes without their animal rows, or the reverse.
    ''' </summary>
    Private Sub dump_MatingSchemeAnimals(dbro As dbmlCattleSyncDataContext, ByRef hDump As dumpDetail)
        Dim trs = From tr In dbro.MatingSchemeAnimals
        For Each tr In trs
            hDump.MatingSchemeAnimals.Add(tr)
        Next
    End Sub

    ''' <summary>
    ''' Follows the same pattern as the others: the full MedicineCategories table, unfiltered, is
    ''' appended to hDump.
    ''' </summary>
    Private Sub dump_MedicineCategories(dbro As dbmlCattleSyncDataContext, ByRef hDump As dumpDetail)
        Dim trs = From tr In dbro.MedicineCategories
        For Each tr In trs
            hDump.MedicineCategories.Add(tr)
        Next
    End Sub

End Module
