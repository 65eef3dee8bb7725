' Imports calving and abortion events from the sync database into the herd store. process_Calvings
' walks the imported parturition or abortion rows and resolves each cow from its GUID. When needed
' it promotes an animal still held as a calf through transferHeifer, then writes a calving record
' with up to three calves, resets the cow's running fields and adds to the sire's offspring
' totals. Both functions work through the shared Animals recordset, which each load opens and
' which must be updated or closed before the next load. Rows that cannot be resolved or are out of
' sequence are counted and logged per section.
Imports CRUD = BrisaTra.basCRUD
Imports TRNS = BrisaTra.basTransponders
Imports GEN = BrisaTra.basGeneral
Imports SCRN = BrisaTra.basScreen
Imports Newtonsoft.Json
Imports System.Data.Linq
Imports System.Data.Linq.SqlClient
Imports System.Data.Linq.Mapping
Imports System.Reflection
Imports Microsoft.Win32

Partial Module basTPOImpExp

#Region "Import Section"

    ''' <summary>
    ''' cTyp 1 selects calvings and any other value selects abortions; returns True only when no row
    ''' was rejected.
    ''' </summary>
    Private Function process_Calvings(cSyncdb As dbmlCattleSyncDataContext, cTyp As Integer) As Boolean

        Dim noError As Boolean = True
        Dim inCount As Integer
        Dim outCount As Integer
        Dim resTyp As Integer
        Dim i As Integer
        Dim rewrite As Boolean
        Dim anNo As Integer
        Dim calfCount As Integer
        Dim calvingDate As Date
        ' Calf counts per Gender value. Slots 4, 5 and 6 are later reused for male, female and
        ' mixed twin pairs, and slot 7 for stillborns, so a Gender above 7 would fall outside the
        ' array.
        Dim bangs(7) As Integer
        Dim sex As Integer
        Dim stillBorn As Boolean
        Dim bcnt As Integer
        Dim lb As Integer
        Dim ub As Integer
        Dim fld As String = ""
        Dim fldTyp As String = ""
        Dim ifNull As String = ""
        Dim recType As String
        Dim section As String
        Dim recArray() As String
        Dim birthQuery As Object = Nothing
        Dim abortion As Boolean = Not (cTyp = 1)

        inCount = 0
        outCount = 0

        If Not abortion Then
            section = "Calvings"
            birthQuery = From pr In cSyncdb.impParturitions Select pr
        Else
            section = "Abortions"
            birthQuery = From pr In cSyncdb.ImpAbortions Select pr
        End If

        For Each calvingRec In birthQuery

            inCount += 1

            Dim anGuid As Guid = calvingRec.AffectedAnimalId
            ' The lookup also sets resTyp; a value of 3 sends the animal through transferHeifer so
            ' it exists as a cow before the cow load below.
            anNo = getAnimalNofromGUID(anGuid, resTyp)
            If anNo > 0 Then
                calvingDate = calvingRec.EventDate
                If resTyp = 3 Then rewrite = transferHeifer(anNo, anGuid)
                ' This load's result overrides any transferHeifer result and alone decides whether
                ' the row proceeds; on success Animals holds the cow for the edits below.
                rewrite = loadAnimalfromRef(anNo, 2)
                ' For abortions the rank is forced to the next lactation, so the sequence check
                ' always passes and the lactation number is still advanced later.
                If abortion AndAlso rewrite Then
                    calvingRec.Rank = Animals.Fields("Lactation Number").Value + 1
                End If
                ' Only the next event in sequence is applied: a cow in lactation 2 accepts rank 3,
                ' while a repeated or skipped rank is rejected.
                If rewrite AndAlso Animals.Fields("Lactation Number").Value = calvingRec.Rank - 1 Then
                    recArray = emptyCalvingRec()
                    With calvingRec
                        recArray(cp("Animal Number")) = anNo
                        recArray(cp("Date")) = dbDateFormat(.EventDate)
                        recArray(cp("Sequence")) = .Rank
                        recArray(cp("Bull Used")) = getAnimalNofromGUID(.RelatedAnimalId, resTyp)
                        recArray(cp("Comment")) = .Comment
                        If Not IsNothing(.RemarkId) Then recArray(cp("Score Code")) = extAcode(.RemarkId)
                        If Not IsNothing(.Remark2Id) Then recArray(cp("Cow Docility")) = extAcode(.Remark2Id)
                    End With

                    ' Pairs every imported animal whose mother is this cow with its own birth row;
                    ' the pairing does not look at this event's date.
                    Dim cntQuery = From ar In cSyncdb.impAnimals
                                   From br In cSyncdb.impBirths
                                   Where ar.MotherId = anGuid AndAlso br.AnimalId = ar.Id
                                   Select ar, br
                    recArray(cp("No of Calves")) = cntQuery.Count

                    calfCount = 0
                    For i = 0 To 7
                        bangs(i) = 0
                    Next

                    For Each book In cntQuery

                        sex = book.ar.Gender
                        bangs(sex) += 1
                        calfCount += 1

                        ' Only the first three calves fill detail fields, but every calf still
                        ' feeds the counts.
                        If calfCount < 4 Then
                            With book
                                stillBorn = Trim(.ar.Name) = "STILLBORN"
                                ' Status 1 marks a normal calf; a stillborn becomes 5 on a calving
                                ' or 6 on an abortion and is also counted in slot 7.
                                recType = "1"
                                If stillBorn Then
                                    If abortion Then
                                        recType = "6"
                                    Else
                                        recType = "5"
                                    End If
                                    bangs(7) += 1
                                End If
                                fld = "Calf " & calfCount & " "
                                recArray(cp(fld & "ID")) = .ar.WorkNumber
                                recArray(cp(fld & "Tag")) = .ar.NationalNumber
                                recArray(cp(fld & "Sex")) = sex
                                If Not IsNothing(.br.RemarkId) Then recArray(cp(fld & "Vigour")) = extAcode(.br.RemarkId)
                                If Not IsNothing(.br.BirthRemarkId) Then recArray(cp(fld & "Size")) = extAcode(.br.BirthRemarkId)
                                recArray(cp(fld & "Status")) = recType
                            End With
                        End If
                    Next

                    recArray(cp("No of Calves")) = calfCount

                    ' A same-sex pair moves into slot i+3. For example, three calves of Gender 1
                    ' give bangs(4)=1 and leave bangs(1)=1.
                    For i = 1 To 2
                        If bangs(i) > 1 Then
                            bcnt = i + 3
                            bangs(bcnt) += 1
                            bangs(i) -= 2
                        End If
                    Next i

                    ' Leftover singles of each sex make one mixed pair: one calf of Gender 1 and
                    ' one of Gender 2 give bangs(6)=1 and zero both counts.
                    If bangs(1) + bangs(2) >= 2 Then
                        bangs(6) += 1
                        bangs(1) -= 1
                        bangs(2) -= 1
                    End If

                    'clear displayed totals and last service 
                    lb = ap("Status")
                    ' Every cow field from Status to the end of the layout is reset by type,
                    ' except the three named fields: dates to noDate, strings to blanks and other
                    ' types to 0.
                    ub = UBound(cowRecDef)
                    For i = lb To ub
                        fld = cowRecDef(i, 0)
                        Select Case fld
                            Case "First Calved", "Condition Score", "Claimed"
                                'do not inspect or change 
                            Case Else
                                fldTyp = cowRecDef(i, 1)
                                Select Case fldTyp
                                    Case "D"
                                        Animals.Fields(fld).Value = noDate
                                    Case "S"
                                        ifNull = ""
                                        ' A nonzero width in column 2 pads the blank string to
                                        ' that fixed length.
                                        If cowRecDef(i, 2) <> "0" Then ifNull = LSet(ifNull, cowRecDef(i, 2))
                                        Animals.Fields(fld).Value = ifNull
                                    Case Else
                                        Animals.Fields(fld).Value = 0
                                End Select
                        End Select
                    Next i

                    ' Setting the lactation to the rank here is what makes the next rank
                    ' acceptable on the next import.
                    Animals.Fields("Lactation Number").Value = calvingRec.Rank
                    If calvingRec.Rank = 1 Then Animals.Fields("First Calved").Value = calvingDate
                    Animals.Fields("Last Calved").Value = calvingDate
                    create_CalvingRec(recArray)
                    ' The calving record is created while the cow is still open; Update then Close
                    ' releases Animals for the sire load.
                    Animals.Update()
                    Animals.Close()

                    anNo = getAnimalNofromGUID(calvingRec.RelatedAnimalId, resTyp)
                    ' Sire totals are only applied when the bull resolves with resTyp 1; Positives
                    ' counts one event regardless of the number of calves.
                    If anNo > 0 AndAlso resTyp = 1 Then
                        rewrite = loadAnimalfromRef(anNo, 1)
                        If rewrite Then
                            fld = "Total "
                            Animals.Fields(fld & "Positives").Value += 1
                            Animals.Fields(fld & "Males").Value += bangs(1)
                            Animals.Fields(fld & "Females").Value += bangs(2)
                            Animals.Fields(fld & "Male Twins").Value += bangs(4)
                            Animals.Fields(fld & "Female Twins").Value += bangs(5)
                            Animals.Fields(fld & "Other Twins").Value += bangs(6)
                            Animals.Fields(fld & "Stillborns").Value += bangs(7)
                            Animals.Update()
                            Animals.Close()
                        End If
                    End If
                Else
                    ' The cow may already be open from the load, so it is closed before the row is
                    ' counted as rejected.
                    If rewrite Then Animals.Close()
                    outCount += 1
                End If
            Else
                outCount += 1
            End If
        Next calvingRec

        log_Section(section, inCount, outCount)
        ' A single rejected row makes the whole section report failure, though the accepted rows
        ' stay written.
        noError = outCount = 0

        Return noError

    End Function

    Private Function transferHeifer(anRef As Integer, anGuid As Guid) As Boolean

        Dim fName As String
        Dim cFld As Integer
        Dim newCowRec() As String
        Dim rewrite As Boolean
        Dim i As Integer

        ' Mode 3 opens the calf record in Animals; if it cannot be loaded nothing is changed and
        ' False is returned.
        rewrite = loadAnimalfromRef(anRef, 3)

        If rewrite Then
            newCowRec = emptyCowRec()
            For i = 0 To UBound(calfRecDef)
                fName = calfRecDef(i, 0)
                cFld = ap(fName)
                ' Calf fields with no matching cow field (ap below 0) are dropped; matching fields
                ' of any type other than N, S or D keep emptyCowRec's value.
                If cFld >= 0 Then
                    Select Case cowRecDef(cFld, 1)
                        Case "N"
                            newCowRec(cFld) = Animals.Fields(fName).Value
                        Case "S"
                            newCowRec(cFld) = Animals.Fields(fName).Value
                        Case "D"
                            newCowRec(cFld) = dbDateFormat(Animals.Fields(fName).Value)
                    End Select
                End If
            Next
            create_CowRec(newCowRec)
            ' The cross-reference is repointed before the calf row is deleted, so later lookups
            ' for this GUID find the new cow record.
            update_AnNoXref(anRef, anGuid, 2)
            Animals.Delete(ADODB.AffectEnum.adAffectCurrent)
            Animals.Close()
        End If

        Return rewrite

    End Function


#End Region


End Module
