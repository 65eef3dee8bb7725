' Copies the full contents of many tables from a dbmlCattleSyncDataContext into matching
' collections on a dumpDetail, one private procedure per table. Each procedure enumerates an
' unfiltered query over one table and appends every row it yields to the same-named collection on
' hDump. The procedures share no state beyond the context they read and the dumpDetail they fill,
' and none calls another, so they can be run in any order. None of them clears its target
' collection before adding.
Imports OpenNETCF.WindowsCE
Imports System.Windows.Forms
Imports Dairydata
Imports System.Data.SqlServerCe

Partial Module basTPOImpExp

    ''' <summary>
    ''' The query is unfiltered and unordered, so rows arrive in whatever order the context yields
    ''' them. An empty table leaves the loop body unrun and hDump.Medicines unchanged. A Nothing
    ''' hDump or a Nothing collection on it fails at the Add call.
    ''' </summary>
    Private Sub dump_Medicines(ByVal dbro As dbmlCattleSyncDataContext, ByRef hDump As dumpDetail)
        ' The query only runs once the For Each starts to enumerate it. Each yielded row object is
        ' handed to Add as it comes, so the whole table passes through this loop one row at a
        ' time.
        For Each tr In (From t In dbro.Medicines Select t)
            hDump.Medicines.Add(tr)
        Next
    End Sub

    ''' <summary>
    ''' hDump is passed ByRef but never reassigned here, only its MilkControls collection is added
    ''' to, so the caller's reference stays the same object after the call.
    ''' </summary>
    Private Sub dump_MilkControls(ByVal dbro As dbmlCattleSyncDataContext, ByRef hDump As dumpDetail)
        For Each tr In (From t In dbro.MilkControls Select t)
            hDump.MilkControls.Add(tr)
        Next
    End Sub

    Private Sub dump_Movements(ByVal dbro As dbmlCattleSyncDataContext, ByRef hDump As dumpDetail)
        For Each tr In (From t In dbro.Movements Select t)
            hDump.Movements.Add(tr)
        Next
    End Sub

    ''' <summary>
    ''' Because nothing empties hDump.Names first, rows added by an earlier call stay in place.
    ''' Whether a second call produces duplicates depends on the collection type's Add.
    ''' </summary>
    Private Sub dump_Names(ByVal dbro As dbmlCattleSyncDataContext, ByRef hDump As dumpDetail)
        For Each tr In (From t In dbro.Names Select t)
            hDump.Names.Add(tr)
        Next
    End Sub

    Private Sub dump_NameSettings(ByVal dbro As dbmlCattleSyncDataContext, ByRef hDump As dumpDetail)
        For Each tr In (From t In dbro.NameSettings Select t)
            hDump.NameSettings.Add(tr)
        Next
    End Sub

    Private Sub dump_NationalNumberSettings(ByVal dbro As dbmlCattleSyncDataContext, ByRef hDump As dumpDetail)
        For Each tr In (From t In dbro.NationalNumberSettings Select t)
            hDump.NationalNumberSettings.Add(tr)
        Next
    End Sub

    Private Sub dump_Notes(ByVal dbro As dbmlCattleSyncDataContext, ByRef hDump As dumpDetail)
        For Each tr In (From t In dbro.Notes Select t)
            hDump.Notes.Add(tr)
        Next
    End Sub

    Private Sub dump_Oestruses(ByVal dbro As dbmlCattleSyncDataContext, ByRef hDump As dumpDetail)
        For Each tr In (From t In dbro.Oestruses Select t)
            hDump.Oestruses.Add(tr)
        Next
    End Sub

    ''' <summary>
    ''' Ordinances and OrdinancePackagingLots are copied by separate procedures. Neither checks that
    ''' the other has run, so a dump that includes only one of them holds lots or ordinances without
    ''' their related rows.
    ''' </summary>
    Private Sub dump_Ordinances(ByVal dbro As dbmlCattleSyncDataContext, ByRef hDump As dumpDetail)
        For Each tr In (From t In dbro.Ordinances Select t)
            hDump.Ordinances.Add(tr)
        Next
    End Sub

    Private Sub dump_OrdinancePackagingLots(ByVal dbro As dbmlCattleSyncDataContext, ByRef hDump As dumpDetail)
        For Each tr In (From t In dbro.OrdinancePackagingLots Select t)
            hDump.OrdinancePackagingLots.Add(tr)
        Next
    End Sub

    Private Sub dump_Packagings(ByVal dbro As dbmlCattleSyncDataContext, ByRef hDump As dumpDetail)
        For Each tr In (From t In dbro.Packagings Select t)
            hDump.Packagings.Add(tr)
        Next
    End Sub

    Private Sub dump_PackagingLots(ByVal dbro As dbmlCattleSyncDataContext, ByRef hDump As dumpDetail)
        For Each tr In (From t In dbro.PackagingLots Select t)
            hDump.PackagingLots.Add(tr)
        Next
    End Sub

    Private Sub dump_Parturitions(ByVal dbro As dbmlCattleSyncDataContext, ByRef hDump As dumpDetail)
        For Each tr In (From t In dbro.Parturitions Select t)
            hDump.Parturitions.Add(tr)
        Next
    End Sub

    ''' <summary>
    ''' Both the source table and the target collection are named PlacesHistories, unlike the
    ''' procedure name. Any code that reads this part of the dump must use PlacesHistories.
    ''' </summary>
    Private Sub dump_PlaceHistories(ByVal dbro As dbmlCattleSyncDataContext, ByRef hDump As dumpDetail)
        For Each tr In (From t In dbro.PlacesHistories Select t)
            hDump.PlacesHistories.Add(tr)
        Next
    End Sub

    Private Sub dump_Places(ByVal dbro As dbmlCattleSyncDataContext, ByRef hDump As dumpDetail)
        For Each tr In (From t In dbro.Places Select t)
            hDump.Places.Add(tr)
        Next
    End Sub

    Private Sub dump_PrescriptionEventKinds(ByVal dbro As dbmlCattleSyncDataContext, ByRef hDump As dumpDetail)
        For Each tr In (From t In dbro.PrescriptionEventKinds Select t)
            hDump.PrescriptionEventKinds.Add(tr)
        Next
    End Sub

    Private Sub dump_Prescriptions(ByVal dbro As dbmlCattleSyncDataContext, ByRef hDump As dumpDetail)
        For Each tr In (From t In dbro.Prescriptions Select t)
            hDump.Prescriptions.Add(tr)
        Next
    End Sub

    Private Sub dump_ProbableFathers(ByVal dbro As dbmlCattleSyncDataContext, ByRef hDump As dumpDetail)
        For Each tr In (From t In dbro.ProbableFathers Select t)
            hDump.ProbableFathers.Add(tr)
        Next
    End Sub

    ''' <summary>
    ''' This follows the same pattern as the others. The RelatedInfos rows are added unchanged, with
    ''' no filtering or projection, because the query selects t itself.
    ''' </summary>
    Private Sub dump_RelatedInfos(ByVal dbro As dbmlCattleSyncDataContext, ByRef hDump As dumpDetail)
        For Each tr In (From t In dbro.RelatedInfos Select t)
            hDump.RelatedInfos.Add(tr)
        Next
    End Sub

    Private Sub dump_Remanences(ByVal dbro As dbmlCattleSyncDataContext, ByRef hDump As dumpDetail)
        For Each tr In (From t In dbro.Remanences Select t)
            hDump.Remanences.Add(tr)
        Next
    End Sub

    Private Sub dump_RemarksFamilies(ByVal dbro As dbmlCattleSyncDataContext, ByRef hDump As dumpDetail)
        For Each tr In (From t In dbro.RemarksFamilies Select t)
            hDump.RemarksFamilies.Add(tr)
        Next
    End Sub

    Private Sub dump_RemarkKinds(ByVal dbro As dbmlCattleSyncDataContext, ByRef hDump As dumpDetail)
        For Each tr In (From t In dbro.RemarkKinds Select t)
            hDump.RemarkKinds.Add(tr)
        Next
    End Sub

    Private Sub dump_Remarks(ByVal dbro As dbmlCattleSyncDataContext, ByRef hDump As dumpDetail)
        For Each tr In (From t In dbro.Remarks Select t)
            hDump.Remarks.Add(tr)
        Next
    End Sub

    ''' <summary>
    ''' ReplacementCauses is read in full like every other table here. Nothing limits the dump to
    ''' rows in use by other tables.
    ''' </summary>
    Private Sub dump_ReplacementCauses(ByVal dbro As dbmlCattleSyncDataContext, ByRef hDump As dumpDetail)
        For Each tr In (From t In dbro.ReplacementCauses Select t)
            hDump.ReplacementCauses.Add(tr)
        Next
    End Sub

    Private Sub dump_Sales(ByVal dbro As dbmlCattleSyncDataContext, ByRef hDump As dumpDetail)
        For Each tr In (From t In dbro.Sales Select t)
            hDump.Sales.Add(tr)
        Next
    End Sub

    Private Sub dump_Settings(ByVal dbro As dbmlCattleSyncDataContext, ByRef hDump As dumpDetail)
        For Each tr In (From t In dbro.Settings Select t)
            hDump.Settings.Add(tr)
        Next
    End Sub

    ''' <summary>
    ''' Report details and reports are dumped by two independent procedures. This one runs no lookup
    ''' of its parent rows, so its cost is a single pass over SynchroReportDetails.
    ''' </summary>
    Private Sub dump_SynchroReportDetails(ByVal dbro As dbmlCattleSyncDataContext, ByRef hDump As dumpDetail)
        For Each tr In (From t In dbro.SynchroReportDetails Select t)
            hDump.SynchroReportDetails.Add(tr)
        Next
    End Sub

    Private Sub dump_SynchroReports(ByVal dbro As dbmlCattleSyncDataContext, ByRef hDump As dumpDetail)
        For Each tr In (From t In dbro.SynchroReports Select t)
            hDump.SynchroReports.Add(tr)
        Next
    End Sub

    ''' <summary>
    ''' Thirds and ThirdFunctions are copied separately. Adding a new per-table dump means pairing a
    ''' context table with a dumpDetail collection of the same row type, as each of these procedures
    ''' does.
    ''' </summary>
    Private Sub dump_Thirds(ByVal dbro As dbmlCattleSyncDataContext, ByRef hDump As dumpDetail)
        For Each tr In (From t In dbro.Thirds Select t)
            hDump.Thirds.Add(tr)
        Next
    End Sub

    Private Sub dump_ThirdFunctions(ByVal dbro As dbmlCattleSyncDataContext, ByRef hDump As dumpDetail)
        For Each tr In (From t In dbro.ThirdFunctions Select t)
            hDump.ThirdFunctions.Add(tr)
        Next
    End Sub

    Private Sub dump_Treatments(ByVal dbro As dbmlCattleSyncDataContext, ByRef hDump As dumpDetail)
        For Each tr In (From t In dbro.Treatments Select t)
            hDump.Treatments.Add(tr)
        Next
    End Sub

    Private Sub dump_UnitKinds(ByVal dbro As dbmlCattleSyncDataContext, ByRef hDump As dumpDetail)
        For Each tr In (From t In dbro.UnitKinds Select t)
            hDump.UnitKinds.Add(tr)
        Next
    End Sub

    Private Sub dump_Units(ByVal dbro As dbmlCattleSyncDataContext, ByRef hDump As dumpDetail)
        For Each tr In (From t In dbro.Units Select t)
            hDump.Units.Add(tr)
        Next
    End Sub

    Private Sub dump_UserRights(ByVal dbro As dbmlCattleSyncDataContext, ByRef hDump As dumpDetail)
        For Each tr In (From t In dbro.UserRights Select t)
            hDump.UserRights.Add(tr)
        Next
    End Sub

    ''' <summary>
    ''' A large table such as Weighings is held entirely in hDump after this loop, because every row
    ''' is kept in the collection rather than streamed out.
    ''' </summary>
    Private Sub dump_Weighings(ByVal dbro As dbmlCattleSyncDataContext, ByRef hDump As dumpDetail)
        For Each tr In (From t In dbro.Weighings Select t)
            hDump.Weighings.Add(tr)
        Next
    End Sub

    Private Sub dump_WorkFunctions(ByVal dbro As dbmlCattleSyncDataContext, ByRef hDump As dumpDetail)
        For Each tr In (From t In dbro.WorkFunctions Select t)
            hDump.WorkFunctions.Add(tr)
        Next
    End Sub

    ''' <summary>
    ''' The source is spelled WorkShops and the target Workshops. Visual Basic identifiers are
    ''' case-insensitive, so both name the same members regardless of casing.
    ''' </summary>
    Private Sub dump_Workshops(ByVal dbro As dbmlCattleSyncDataContext, ByRef hDump As dumpDetail)
        For Each tr In (From t In dbro.WorkShops Select t)
            hDump.Workshops.Add(tr)
        Next
    End Sub

End Module
