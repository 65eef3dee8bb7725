' Imports staged herd events into the herd database: natural and AI services, pregnancy diagnoses,
' observations, sales, losses and weighings. Each routine reads one staging table from the
' LINQ-to-SQL context in date order and maps the row's animal GUID to an animal number with
' getAnimalNofromGUID. Most routines then open that animal in the module-level Animals recordset
' with loadAnimalfromRef, insert a child record built from an empty record array, and update the
' animal's summary fields before closing the recordset. Animals is reused for other animals, such
' as the bull after a service, so each animal must be closed before the next load. Rows whose
' animal cannot be found or loaded count as failures and are reported through log_Section.
Imports System
Imports System.Linq
Imports System.Data.SqlClient
Imports ADODB
Imports Newtonsoft.Json

Partial Module basTPOImpExp

    ''' <summary>
    ''' An svType of 1 reads natural services and any other value reads inseminations. The function
    ''' always returns True, so failed rows show up only in the logged section counts.
    ''' </summary>
    Private Function process_Services(cSyncdb As dbmlCattleSyncDataContext, svType As Integer) As Boolean
        process_Services = True
        Dim aniNo As Integer
        Dim bullNo As Integer
        Dim ACode As String = ""
        Dim eventDate As Date
        Dim animalRead As Boolean
        ' animalKey is passed to the GUID lookup and then to loadAnimalfromRef. A key of 2 is the
        ' only case where Last Calved is read, and 1 is the key used to load a bull.
        Dim animalKey As Integer = 0

        Dim impFailed As Integer = 0
        Dim recCount As Integer = 0
        Dim secMsg As String
        ' Typed as Object so it can hold either query, which makes the loop late-bound. Both row
        ' types must therefore expose AffectedAnimalId, RelatedAnimalId, EventDate and Comment,
        ' and inseminations must also expose ThirdId.
        Dim [imports] As Object = Nothing
        If svType = 1 Then
            secMsg = "Regular Services"
            [imports] = (From sv In cSyncdb.impNaturalServices
                       Order By sv.EventDate
                       Select sv)
        Else
            secMsg = "AI Services"
            [imports] = (From sv In cSyncdb.impInseminations
                       Order By sv.EventDate
                       Select sv)
        End If
        For Each tpoSV In [imports]
            recCount += 1
            'Locate Animal records
            If IsNothing(tpoSV.RelatedAnimalId) Then
                ' With no related animal the bull number is 0, which is stored in Bull Used and
                ' skips the bull performance update.
                bullNo = 0
            Else
                bullNo = getAnimalNofromGUID(tpoSV.RelatedAnimalId, animalKey)
            End If
            aniNo = getAnimalNofromGUID(tpoSV.AffectedAnimalId, animalKey)
            If aniNo > 0 Then
                animalRead = loadAnimalfromRef(aniNo, animalKey)
                If animalRead Then
                    eventDate = tpoSV.EventDate
                    Dim lastCalvDate As Date
                    ' Only animals loaded with key 2 have a Last Calved value read here; every
                    ' other key is compared against noDate instead.
                    If animalKey = 2 Then
                        lastCalvDate = Animals.Fields("Last Calved").Value
                    Else
                        lastCalvDate = noDate
                    End If
                    Dim lastServeDate As Date = Animals.Fields("Last Served").Value
                    ' A service dated before the recorded last service is treated as out of order.
                    ' For example, with Last Served on 10 March, an import dated 2 March gives
                    ' True. It still creates a service row and counts toward Times Served, but it
                    ' does not replace the last-service fields and it counts as a negative for the
                    ' bull and the inseminator.
                    Dim isNegative As Boolean = (eventDate < lastServeDate)

                    'Create new Service record 
                    Dim rec As String() = emptyServiceRec()
                    rec(sp("Animal Number")) = aniNo
                    rec(sp("Date")) = dbDateFormat(eventDate)
                    ' The next sequence for this animal in Services keeps several services on one
                    ' animal distinct.
                    rec(sp("Sequence")) = Get_NextSequence(cn, "Services", aniNo)
                    rec(sp("Service Type")) = "1"
                    rec(sp("Bull Used")) = bullNo
                    rec(sp("Comment")) = tpoSV.Comment
                    If svType = 2 Then
                        ' ACode is padded to 6 characters. For natural services it stays empty for
                        ' the whole call, so an empty code is written to Inseminator Used at the
                        ' animal level.
                        ACode = LSet(extAcode(tpoSV.ThirdId), 6)
                        rec(sp("Inseminator Used")) = ACode
                    End If
                    'Update Animals record if service is later than the last calving held for this animal.
                    If eventDate > lastCalvDate Then
                        Animals.Fields("Times Served").Value += 1
                        ' First Served is set when it is still noDate or when this service is
                        ' earlier than the stored one.
                        If Animals.Fields("First Served").Value = noDate OrElse eventDate < Animals.Fields("First Served").Value Then
                            Animals.Fields("First Served").Value = eventDate
                        End If
                        If Not isNegative Then
                            Animals.Fields("Last Served").Value = eventDate
                            Animals.Fields("Bull Used").Value = bullNo
                            Animals.Fields("Inseminator Used").Value = ACode
                            Animals.Fields("Status").Value = 1
                            'Cancel any current PD record now that an animal has been served again.
                            If lastServeDate <> noDate Then
                                ' Status code 3 is applied to the service dated at the previous
                                ' Last Served, and only when such a service exists.
                                Update_Services(aniNo, lastServeDate, 3, 0, Date.MinValue)
                            End If
                        End If
                        Animals.Update()
                    End If
                    ' The animal is closed before the service row is written and before Animals is
                    ' reused to load the bull.
                    Animals.Close()

                    create_ServiceRec(rec)

                    'Update performance records for the bull
                    If bullPerf AndAlso bullNo > 0 Then
                        ' The bull is always loaded with key 1, whatever key the service's own
                        ' animal had.
                        animalRead = loadAnimalfromRef(bullNo, 1)
                        If animalRead Then
                            Animals.Fields("Total Services").Value += 1
                            ' Every service counted here decrements Current Stock by one,
                            ' including out-of-order services.
                            Animals.Fields("Current Stock").Value -= 1
                            If isNegative Then
                                Animals.Fields("Total Negatives").Value += 1
                            End If
                            ' Services dated from ServiceYearStart onward also count toward the
                            ' current-season totals, alongside the lifetime totals.
                            If eventDate >= ServiceYearStart Then
                                Animals.Fields("Current Services").Value += 1
                                If isNegative Then
                                    Animals.Fields("Current Negatives").Value += 1
                                End If
                            End If
                            '- Update the animal record
                            Animals.Update()
                        End If
                        Animals.Close()
                    End If

                    ' The inseminator update runs only for AI services when inseminator
                    ' performance is on and the padded code is not blank.
                    If svType = 2 AndAlso insemPerf AndAlso Trim(ACode) <> "" Then
                        Dim sql As String = "SELECT * FROM [Inseminator Records] WHERE [Code] = ?"
                        Dim cmd As New ADODB.Command
                        cmd.ActiveConnection = cn
                        cmd.CommandText = sql
                        ' The parameter length is Len of the padded code, which is 6 after LSet,
                        ' so the match uses the same 6-character form that was stored on the
                        ' animal.
                        cmd.Parameters.Append(cmd.CreateParameter("Code", DataTypeEnum.adVarWChar, ParameterDirectionEnum.adParamInput, Len(ACode), ACode))
                        ' An optimistic lock allows the matched Inseminator Records row to be
                        ' updated in place. If no row matches, nothing is counted.
                        Codes.Open(cmd, , CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockOptimistic)

                        If Not Codes.EOF Then
                            Codes.Fields("Total Services").Value += 1
                            If isNegative Then
                                Codes.Fields("Total Negatives").Value += 1
                            End If
                            Codes.Update()
                        End If
                        Codes.Close()
                    End If
                Else
                    impFailed += 1
                End If
            Else
                impFailed += 1
            End If

        Next
        ' recCount includes failed rows, so the logged total is every staged row read.
        log_Section(secMsg, recCount, impFailed)
        Return process_Services
    End Function
    ''' <summary>
    ''' Each diagnosis becomes a PD record. A diagnosis that follows the animal's last service and
    ''' last calving also moves the animal's status and updates that service. The function always
    ''' returns True.
    ''' </summary>
    Private Function process_PDresults(cSyncdb As dbmlCattleSyncDataContext) As Boolean
        process_PDresults = True
        Dim aniNo As Integer
        Dim pdResult As Integer
        Dim ACode As String = ""
        Dim eventDate As Date
        Dim animalRead As Boolean
        Dim animalKey As Integer = 0
        Dim impFailed As Integer = 0
        Dim pdAge As Integer
        Dim lastCalvDate, lastServeDate, calvingDue As Date
        Dim currentStatus, newStatus As Integer

        Dim resCount As Integer
        Dim ThisResult = (From ev In cSyncdb.impDiagnoses
                          Order By ev.EventDate
                          Select ev)
        ' Count runs as its own query before the loop enumerates the rows.
        resCount = ThisResult.Count

        For Each tpoPD In ThisResult
            'Locate Animal records
            aniNo = getAnimalNofromGUID(tpoPD.AffectedAnimalId, animalKey)
            If aniNo > 0 Then
                animalRead = loadAnimalfromRef(aniNo, animalKey)
                If animalRead Then
                    eventDate = tpoPD.EventDate
                    'Get record details
                    If animalKey = 2 Then
                        lastCalvDate = Animals.Fields("Last Calved").Value
                    Else
                        lastCalvDate = noDate
                    End If
                    lastServeDate = Animals.Fields("Last Served").Value

                    'Create new PD record 
                    Dim rec As String() = emptyPDrec()

                    rec(pp("Animal Number")) = aniNo
                    rec(pp("Date")) = dbDateFormat(eventDate)
                    rec(pp("Sequence")) = Get_NextSequence(cn, "PDs", aniNo)
                    If Not IsNothing(tpoPD.Number) Then rec(pp("Foetal Count")) = tpoPD.Number
                    If IsNothing(tpoPD.Age) Then
                        pdAge = 0
                    Else
                        pdAge = tpoPD.Age
                    End If
                    rec(pp("Age of Foetus")) = pdAge
                    ' Gestation is fixed at 283 days, and the calving-due arithmetic below uses
                    ' the same figure.
                    rec(pp("Gestation")) = 283
                    rec(pp("Comment")) = tpoPD.Comment
                    pdResult = tpoPD.Result
                    If pdResult = 1 Then
                        ' With a foetal age and count, the due date counts forward from the PD.
                        ' For example, a PD on 1 June with a 60-day foetus gives 283 - 60 = 223
                        ' days, which is 10 January. Otherwise the due date is 283 days after the
                        ' last service.
                        If pdAge > 0 AndAlso tpoPD.Number > 0 Then
                            calvingDue = eventDate.AddDays(283 - pdAge)
                        Else
                            calvingDue = lastServeDate.AddDays(283)
                        End If
                        rec(pp("Calving Due")) = dbDateFormat(calvingDue)
                    End If
                    If pdResult <> 3 Then
                        ' A Kind of 4 shifts results 1 and 2 to 4 and 5, and result 3 is never
                        ' shifted. For example, Result 1 with Kind 4 is stored as 4, and the
                        ' calving due date is still set because it was worked out from the
                        ' original result.
                        If tpoPD.Kind = 4 Then pdResult = pdResult + 3
                    End If
                    rec(pp("PD Result")) = pdResult

                    'Update Animals record if PD is later than the last calving held for this animal.
                    If eventDate > lastCalvDate Then
                        ' Only a PD dated after the last service changes the status or the service
                        ' record; earlier ones are just stored.
                        If eventDate > lastServeDate Then
                            currentStatus = Animals.Fields("Status").Value
                            ' Animals already at status 8 or above collapse to 8 if the shifted
                            ' result is 1 or 4, and to 9 for any other result. Below 8, each
                            ' shifted result from 1 to 5 maps to its own status.
                            If currentStatus < 8 Then
                                Select Case pdResult 'Update Animal Status and current Service record 
                                    Case 1
                                        newStatus = 3 ' Pregnant / Calving Due
                                    Case 2
                                        newStatus = 6 ' Pregnancy Terminated
                                    Case 3
                                        newStatus = 7 ' Repeat Breeder
                                    Case 4
                                        newStatus = 2 'Veterinary Action - can show service flag
                                    Case 5
                                        newStatus = 5 ' Previous Status Retained - can show service flag
                                End Select
                            Else
                                If pdResult = 1 OrElse pdResult = 4 Then
                                    newStatus = 8 ' Aborted / Calving Due
                                Else
                                    newStatus = 9 ' Nothing Further Recorded
                                End If
                            End If

                            Animals.Fields("Status").Value = CStr(newStatus)
                            If pdResult = 1 OrElse pdResult = 4 Then
                                Animals.Fields("Calving Due").Value = calvingDue
                            End If
                            ' The service update code is 4 plus the unshifted result, so Result 2
                            ' gives code 6. It also receives the shifted result and the PD date,
                            ' and it applies to the service dated at Last Served.
                            Update_Services(aniNo, lastServeDate, 4 + tpoPD.Result, pdResult, eventDate)
                        End If

                        ' The update is saved for any PD after the last calving, even when the
                        ' status branch above was skipped.
                        Animals.Update()
                    End If
                    Animals.Close()

                    create_PDrec(rec)

                Else
                    impFailed += 1
                End If
            Else
                impFailed += 1
            End If
        Next
        log_Section("PDs", resCount, impFailed)
        Return process_PDresults
    End Function
    ''' <summary>
    ''' Observations need only the animal number, not the animal record, so no recordset is opened.
    ''' Each accepted row becomes a notification of type 11 whose Status holds the code taken from
    ''' RemarkId.
    ''' </summary>
    Private Function process_Observations(cSyncdb As dbmlCattleSyncDataContext) As Boolean
        process_Observations = True
        Dim aniNo As Integer

        Dim eventDate As Date

        Dim animalKey As Integer = 0
        Dim impFailed As Integer = 0
        Dim resCount As Integer
        Dim ThisResult = (From ev In cSyncdb.impObservations
                          Order By ev.EventDate
                          Select ev)
        resCount = ThisResult.Count

        For Each tpoAlert In ThisResult
            'Locate Animal records
            aniNo = getAnimalNofromGUID(tpoAlert.AffectedAnimalId, animalKey)
            ' A row with no RemarkId counts as a failure even when its animal is found.
            If aniNo > 0 AndAlso Not IsNothing(tpoAlert.RemarkId) Then
                eventDate = tpoAlert.EventDate
                Dim rec As String() = emptyAlertRec()
                rec(np("Animal Number")) = aniNo
                rec(np("Type")) = "11"
                rec(np("Sequence")) = Get_NextSequence(cn, "Notifications", aniNo)
                rec(np("Status")) = extAcode(tpoAlert.RemarkId)
                rec(np("Comment")) = tpoAlert.Comment
                rec(np("Date Submitted")) = dbDateFormat(eventDate)
                create_AlertRec(rec)
            Else
                impFailed += 1
            End If

        Next
        log_Section("Alerts", resCount, impFailed)
        Return process_Observations
    End Function
    ''' <summary>
    ''' Each sale writes a movement record, marks the animal dead and sold, and closes its breeding
    ''' cycle. Unlike the routines above, it returns True only when no row failed.
    ''' </summary>
    Private Function process_Sales(cSyncdb As dbmlCattleSyncDataContext) As Boolean
        process_Sales = True
        Dim aniNo As Integer
        Dim eventDate As Date
        Dim animalRead As Boolean
        Dim animalKey As Integer = 0
        Dim impFailed As Integer = 0
        Dim destCode As String

        Dim salesCount As Integer
        Dim thisResult = (From ev In cSyncdb.impSales
                          Order By ev.MovDate
                          Select ev)
        salesCount = thisResult.Count
        For Each tpoSale In thisResult
            'Locate Animal records
            aniNo = getAnimalNofromGUID(tpoSale.AnimalId, animalKey)
            If aniNo > 0 Then
                animalRead = loadAnimalfromRef(aniNo, animalKey)
                If animalRead Then
                    eventDate = tpoSale.MovDate
                    destCode = extAcode(tpoSale.ThirdId)

                    'Create new Movement record
                    Dim rec As String() = emptyMovementRec()

                    rec(mp("Animal Number")) = aniNo
                    rec(mp("Date")) = dbDateFormat(eventDate)
                    rec(mp("Sequence")) = Get_NextSequence(cn, "Movements", aniNo)
                    ' Moved From is read before Current Location is overwritten with the
                    ' destination further down.
                    rec(mp("Moved From")) = Animals.Fields("Current Location").Value
                    rec(mp("Moved To")) = destCode
                    rec(mp("Haulier")) = extAcode(tpoSale.ClientId)
                    rec(mp("Comment")) = tpoSale.Comment
                    create_MovementRec(rec)

                    'Update the Animals record for this animal:
                    ' Live flag -> Dead
                    ' Current Location and Leaving Farm Date -> sale date
                    ' Cull Code
                    ' Sale record
                    Animals.Fields("Live Flag").Value = "D"
                    Animals.Fields("Current Location").Value = LSet(destCode, 6)
                    Animals.Fields("Date Moved").Value = eventDate
                    Animals.Fields("Date Sold").Value = eventDate
                    Animals.Fields("Sale Type").Value = "S"
                    Animals.Fields("Cull Code").Value = LSet(extAcode(tpoSale.SaleCauseId), 6)
                    ' Sold To copies Current Location after it has already been set to the padded
                    ' destination code.
                    Animals.Fields("Sold To").Value = Animals.Fields("Current Location").Value
                    Animals.Fields("Sale Price").Value = tpoSale.UnitPrice
                    Dim invoiceNo As String = ""
                    If Not IsNothing(tpoSale.InvoiceId) Then
                        ' The invoice number is looked up in the staged invoices by Id. A missing
                        ' or unmatched invoice leaves it blank, padded to 10 characters.
                        Dim results = From inv In cSyncdb.impInvoices
                                      Where (inv.Id = tpoSale.InvoiceId)
                                      Select inv
                        If results.Count > 0 Then invoiceNo = results.First.InvoiceNumber
                    End If

                    Animals.Fields("Sales Invoice Number").Value = LSet(invoiceNo, 10)

                    'Update Services record for this animal if it has been served.
                    If animalKey <> 1 Then
                        If Animals.Fields("Times Served").Value > 0 Then
                            Update_Services(aniNo, Animals.Fields("Last Served").Value, 4, 0, Date.MinValue)
                        End If
                        Animals.Fields("Status").Value = 10
                    End If
                    ' Update_Calvings runs while the animal is still open and before its changes
                    ' are saved.
                    Update_Calvings()
                    Animals.Update()
                    Animals.Close()
                Else
                    impFailed += 1
                End If
            Else
                impFailed += 1
            End If
        Next
        log_Section("Sales", salesCount, impFailed)
        process_Sales = impFailed = 0
    End Function
    ''' <summary>
    ''' Losses follow the same steps as sales but record Sale Type C. The cull code comes from
    ''' RemarkId, and SquaringNumber is stored as both the movement comment and the invoice number.
    ''' It returns True only when no row failed.
    ''' </summary>
    Private Function process_Losses(cSyncdb As dbmlCattleSyncDataContext) As Boolean
        process_Losses = True
        Dim aniNo As Integer
        Dim eventDate As Date
        Dim animalRead As Boolean
        Dim animalKey As Integer = 0
        Dim impFailed As Integer = 0
        Dim destCode As String

        Dim salesCount As Integer
        Dim thisResult = (From ev In cSyncdb.impLosses
                          Order By ev.MovDate
                          Select ev)
        salesCount = thisResult.Count
        For Each TPO_Loss In thisResult
            'Locate Animal records
            aniNo = getAnimalNofromGUID(TPO_Loss.AnimalId, animalKey)
            If aniNo > 0 Then
                animalRead = loadAnimalfromRef(aniNo, animalKey)
                If animalRead Then
                    eventDate = TPO_Loss.MovDate
                    destCode = extAcode(TPO_Loss.ThirdId)

                    'Create new Movement record
                    Dim rec As String() = emptyMovementRec()

                    rec(mp("Animal Number")) = aniNo
                    rec(mp("Date")) = dbDateFormat(eventDate)
                    rec(mp("Sequence")) = Get_NextSequence(cn, "Movements", aniNo)
                    rec(mp("Moved From")) = Animals.Fields("Current Location").Value
                    rec(mp("Moved To")) = destCode
                    rec(mp("Comment")) = TPO_Loss.SquaringNumber
                    create_MovementRec(rec)

                    'Update the Animals record for this animal:
                    ' Live flag -> Dead
                    ' Current Location and Leaving Farm Date -> sale date
                    ' Cull Code
                    ' Sale record
                    Animals.Fields("Live Flag").Value = "D"
                    Animals.Fields("Current Location").Value = LSet(destCode, 6)
                    Animals.Fields("Date Moved").Value = eventDate
                    Animals.Fields("Date Sold").Value = eventDate
                    Animals.Fields("Sale Type").Value = "C"
                    Animals.Fields("Cull Code").Value = LSet(extAcode(TPO_Loss.RemarkId), 6)
                    Animals.Fields("Sold To").Value = Animals.Fields("Current Location").Value
                    ' SquaringNumber is padded to 10 characters to fit the invoice field, matching
                    ' how sales store their invoice number.
                    Animals.Fields("Sales Invoice Number").Value = LSet(TPO_Loss.SquaringNumber, 10)
                    'Update Services record for this animal if it has been served.
                    If animalKey <> 1 Then
                        If Animals.Fields("Times Served").Value > 0 Then
                            Update_Services(aniNo, Animals.Fields("Last Served").Value, 4, 0, Date.MinValue)
                        End If
                        Animals.Fields("Status").Value = 10
                    End If
                    Update_Calvings()
                    Animals.Update()
                    Animals.Close()
                Else
                    impFailed += 1
                End If
            Else
                impFailed += 1
            End If
        Next
        log_Section("Lossess", salesCount, impFailed)
        process_Losses = impFailed = 0
    End Function
    ''' <summary>
    ''' Every weighing for a found animal is stored as a weighing record. The animal is saved only
    ''' when the weighing is newer than its Last Weighed, and the function returns True only when no
    ''' row failed.
    ''' </summary>
    Private Function process_Weighings(cSyncdb As dbmlCattleSyncDataContext) As Boolean
        process_Weighings = True
        Dim aniNo As Integer
        Dim eventDate As Date
        Dim animalRead As Boolean
        Dim animalKey As Integer = 0
        Dim impFailed As Integer = 0

        Dim salesCount As Integer
        Dim thisResult = (From ev In cSyncdb.impWeighings
                          Order By ev.WeighingDate
                          Select ev)
        salesCount = thisResult.Count
        For Each tpoWgt In thisResult
            'Locate Animal records
            aniNo = getAnimalNofromGUID(tpoWgt.AnimalId, animalKey)
            If aniNo > 0 Then
                animalRead = loadAnimalfromRef(aniNo, animalKey)
                If animalRead Then
                    eventDate = tpoWgt.WeighingDate
                    'Create new Weighing record
                    Dim rec As String() = emptyWeighingRec()

                    rec(wp("Animal Number")) = aniNo
                    rec(wp("Date")) = dbDateFormat(eventDate)
                    rec(wp("Sequence")) = Get_NextSequence(cn, "Weighings", aniNo)
                    rec(wp("Weight")) = tpoWgt.Weight
                    create_WeighingRec(rec)

                    'Update the Animals record for this animal if the weight date is later than the previous last weighing
                    If eventDate > Animals.Fields("Last Weighed").Value Then
                        Animals.Fields("Last Weighed").Value = eventDate
                        Animals.Update()
                    End If
                    Animals.Close()
                Else
                    impFailed += 1
                End If
            Else
                impFailed += 1
            End If
        Next
        ' The count includes failed rows, matching how the other sections log their totals.
        log_Section("Weighings", salesCount, impFailed)
        process_Weighings = impFailed = 0
    End Function
End Module
