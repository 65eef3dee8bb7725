' Loads a herd's JSON export into a SQL sync database, then turns the staged rows into native
' records in the ADODB database reached through cn. load_SyncDB must run before
' process_ImportSyncDB, which reads the staging tables section by section. A native record is a
' string array laid out by a definition table whose rows hold a field name, a type code and a
' length. The empty*Rec helpers build an array of defaults, the short position helpers find a
' field's index by name, and the create_*Rec wrappers send a filled array as a parameterized
' INSERT. jsonImportFile, cn, the Codes recordset and the vfile1 log are shared state used across
' these routines.
Imports ADODB
Imports CDBNETCF
Imports CDBINTF
Imports BrisaTra.MySharedFunctions
Imports BrisaTra.MyLocalFunctions
Imports System.IO
Imports System.ServiceProcess
Imports MailKit.Net.Smtp
Imports MimeKit
Imports Newtonsoft.Json
Imports Microsoft.SqlServer.Management.Smo
Imports System.Reflection
Imports System.Data.SqlServerCe
Partial Module basTPOImpExp
    ''' <summary>
    ''' Queues every row of every collection in the file on the context, then commits them all with
    ''' one SubmitChanges. It returns the number of rows queued, or 0 when the herd check fails.
    ''' </summary>
    Private Function load_SyncDB(ByVal cSyncdb As dbmlCattleSyncDataContext) As Integer
        Dim vCount As Integer = 0
        Dim importFile As StreamReader = My.Computer.FileSystem.OpenTextFileReader(jsonImportFile, System.Text.Encoding.UTF8)
        Dim iObj As importDetail = Nothing
        ' Closing in Finally releases the file even when deserialization throws, and the exception
        ' still reaches the caller.
        Try
            iObj = JsonConvert.DeserializeObject(Of importDetail)(importFile.ReadToEnd)
        Finally
            importFile.Close()
            importFile.Dispose()
        End Try

        Dim impBreed As Guid
        impBreed = iObj.BreedingId
        ' The import only goes ahead when the file's BreedingId equals defBrSpecGUID. Otherwise
        ' nothing is inserted and the mismatch is logged.
        If impBreed = defBrSpecGUID Then
            'insert all the various levels of records into  the SQL sync database
            For Each r In iObj.Abortion
                cSyncdb.ImpAbortions.InsertOnSubmit(r)
                vCount += 1
            Next
            For Each r In iObj.Animal
                cSyncdb.impAnimals.InsertOnSubmit(r)
                vCount += 1
            Next
            For Each r In iObj.Birth
                cSyncdb.impBirths.InsertOnSubmit(r)
                vCount += 1
            Next
            For Each r In iObj.Diagnosis
                cSyncdb.impDiagnoses.InsertOnSubmit(r)
                vCount += 1
            Next
            For Each r In iObj.EarringLoss
                cSyncdb.impEarringLosses.InsertOnSubmit(r)
                vCount += 1
            Next
            For Each r In iObj.Insemination
                cSyncdb.impInseminations.InsertOnSubmit(r)
                vCount += 1
            Next
            For Each r In iObj.Invoice
                cSyncdb.impInvoices.InsertOnSubmit(r)
                vCount += 1
            Next
            For Each r In iObj.Loss
                cSyncdb.impLosses.InsertOnSubmit(r)
                vCount += 1
            Next
            For Each r In iObj.Medicines
                cSyncdb.impMedicines.InsertOnSubmit(r)
                vCount += 1
            Next
            For Each r In iObj.NaturalService
                cSyncdb.impNaturalServices.InsertOnSubmit(r)
                vCount += 1
            Next
            For Each r In iObj.Observation
                cSyncdb.impObservations.InsertOnSubmit(r)
                vCount += 1
            Next
            For Each r In iObj.Oestrus
                cSyncdb.impOestruses.InsertOnSubmit(r)
                vCount += 1
            Next
            For Each r In iObj.Parturition
                cSyncdb.impParturitions.InsertOnSubmit(r)
                vCount += 1
            Next
            For Each r In iObj.PlacesHistory
                cSyncdb.impPlacesHistories.InsertOnSubmit(r)
                vCount += 1
            Next
            For Each r In iObj.Prophylaxis
                cSyncdb.impProphylaxis.InsertOnSubmit(r)
                vCount += 1
            Next
            For Each r In iObj.Sale
                cSyncdb.impSales.InsertOnSubmit(r)
                vCount += 1
            Next
            For Each r In iObj.Treatment
                cSyncdb.impTreatments.InsertOnSubmit(r)
                vCount += 1
            Next
            For Each r In iObj.Weighing
                cSyncdb.impWeighings.InsertOnSubmit(r)
                vCount += 1
            Next
            For Each r In iObj.AnimalToReform
                cSyncdb.impAnimalsToReforms.InsertOnSubmit(r)
                vCount += 1
            Next
            ' All queued inserts are sent here together. If this throws, no count is returned.
            cSyncdb.SubmitChanges()
        Else
            vfile1.WriteLine("Presented Import File is NOT for the herd selected!")
            vCount = 0
        End If
        Return vCount
    End Function
    ''' <summary>
    ''' Returns the trimmed text before the first dash, so " HF - Holstein" gives "HF". Text with no
    ''' dash gives an empty string, not the input.
    ''' </summary>
    Private Function extAcode(ByVal cTxt As String) As String
        Dim dTxt As String = ""
        Dim i1 As Integer
        cTxt = Trim(cTxt)
        i1 = InStr(cTxt, "-")  'needs to be instr because some codes can have a dash in them???
        If i1 > 0 Then
            dTxt = Trim(Left(cTxt, i1 - 1))
        End If
        Return dTxt
    End Function
    ''' <summary>
    ''' Looks up the animal's number from its GUID and fills eTag and oTag for it. It returns True
    ''' only when getAnimalTagsfromRef reports complete tags. Both tags start empty, so callers get
    ''' blanks when the GUID is unknown.
    ''' </summary>
    Private Function getPtags(ByVal anGuid As Guid, ByRef eTag As String, ByRef oTag As String) As Boolean
        Dim isComplete As Boolean
        Dim anMaxRef As Integer
        Dim animalNo As Integer

        eTag = ""
        oTag = eTag
        isComplete = False
        animalNo = 0
        anMaxRef = getAnimalNofromGUID(anGuid, animalNo)
        If anMaxRef > 0 Then
            isComplete = getAnimalTagsfromRef(anMaxRef, animalNo, eTag, oTag)
            If Not isComplete Then
                ' When the lookup under 3 is incomplete, it is retried once under 2.
                ' process_Births records new calves under 3 through update_AnNoXref.
                If animalNo = 3 Then
                    isComplete = getAnimalTagsfromRef(anMaxRef, 2, eTag, oTag)
                End If
            End If
        End If
        Return isComplete
    End Function

    Private Function emptyCowRec() As String()
        Return emptyRecfromArr(cowRecDef)
    End Function
    Private Function emptyCalfRec() As String()
        Return emptyRecfromArr(calfRecDef)
    End Function
    Private Function emptyCalvingRec() As String()
        Return emptyRecfromArr(calvingRecDef)
    End Function
    Private Function emptyServiceRec() As String()
        Return emptyRecfromArr(serviceRecDef)
    End Function
    Private Function emptyPDrec() As String()
        Return emptyRecfromArr(pdRecDef)
    End Function
    Private Function emptyAlertRec() As String()
        Return emptyRecfromArr(alertRecDef)
    End Function
    Private Function emptyMovementRec() As String()
        Return emptyRecfromArr(movementRecDef)
    End Function
    Private Function emptyWeighingRec() As String()
        Return emptyRecfromArr(weighingRecDef)
    End Function
    Private Function emptyReTagRec() As String()
        Return emptyRecfromArr(retagRecDef)
    End Function
    Private Function emptyDrugRec() As String()
        Return emptyRecfromArr(drugRecDef)
    End Function
    Private Function emptyPharmacyRec() As String()
        Return emptyRecfromArr(pharmacyRecDef)
    End Function
    Private Function emptyHealthRec() As String()
        Return emptyRecfromArr(healthRecDef)
    End Function
    Private Function emptyUnitRec() As String()
        Return emptyRecfromArr(uRecDef)
    End Function
    ''' <summary>
    ''' Builds a record with one slot per definition row. Type "N" starts as "0", "D" as
    ''' "#01/01/1980#" and every other type as an empty string. UBound reads the first dimension, so
    ''' a table with rows 0..4 gives a 5-element array.
    ''' </summary>
    Friend Function emptyRecfromArr(ByVal defArr(,) As String) As String()
        Dim rsize As Integer
        Dim cTxt As String
        Dim cRec() As String
        rsize = UBound(defArr)
        ReDim cRec(rsize)
        For c1 = 0 To rsize
            Select Case defArr(c1, 1)
                Case "N"
                    cTxt = "0"
                Case "D"
                    ' This is the same #MM/dd/yyyy# shape that dbDateFormat writes and parseDbDate
                    ' reads back.
                    cTxt = "#01/01/1980#"
                Case Else
                    cTxt = ""
            End Select
            cRec(c1) = cTxt
        Next
        Return cRec
    End Function
    ''' <summary>
    ''' Each of these one-line helpers maps a field name to its index in one record layout. The name
    ''' must exist in that layout, because a -1 result used as an index throws.
    ''' </summary>
    Private Function ap(ByVal etxt As String) As Integer
        Return getStrpos(etxt, cowRecDef)
    End Function
    Private Function ep(ByVal etxt As String) As Integer
        Return getStrpos(etxt, calfRecDef)
    End Function
    Private Function cp(ByVal etxt As String) As Integer
        Return getStrpos(etxt, calvingRecDef)
    End Function
    Private Function sp(ByVal etxt As String) As Integer
        Return getStrpos(etxt, serviceRecDef)
    End Function
    Private Function pp(ByVal etxt As String) As Integer
        Return getStrpos(etxt, pdRecDef)
    End Function
    Private Function np(ByVal etxt As String) As Integer
        Return getStrpos(etxt, alertRecDef)
    End Function
    Private Function mp(ByVal etxt As String) As Integer
        Return getStrpos(etxt, movementRecDef)
    End Function
    Private Function wp(ByVal etxt) As Integer
        Return getStrpos(etxt, weighingRecDef)
    End Function
    Private Function rtp(ByVal etxt As String) As Integer
        Return getStrpos(etxt, retagRecDef)
    End Function
    Private Function dp(ByVal etxt As String) As Integer
        Return getStrpos(etxt, drugRecDef)
    End Function
    Private Function php(ByVal etxt As String) As Integer
        Return getStrpos(etxt, pharmacyRecDef)
    End Function
    Private Function hp(ByVal etxt As String) As Integer
        Return getStrpos(etxt, healthRecDef)
    End Function
    Private Function up(ByVal etxt As String) As Integer
        Return getStrpos(etxt, uRecDef)
    End Function
    ''' <summary>
    ''' Scans column 0 of the definition table in order and returns the first row whose name equals
    ''' etxt exactly. For rows "A","B","C" and etxt "B", the loop stops at 1.
    ''' </summary>
    Friend Function getStrpos(ByVal etxt As String, ByVal defArr(,) As String) As Integer

        Dim tlast As Integer
        Dim tFlag As Boolean
        tlast = -1
        tFlag = True
        Do While tFlag = True AndAlso tlast < UBound(defArr)
            tlast += 1
            tFlag = etxt <> defArr(tlast, 0)
        Loop
        ' When the scan ends without a match, tFlag is still True and the result becomes -1. An
        ' empty table also gives -1.
        If tFlag Then tlast = -1
        Return tlast
    End Function
    ''' <summary>
    ''' Wraps the date in # marks, for example 3 Feb 2020 becomes "#02/03/2020#". Format applies the
    ''' current culture's date separator, which is why parseDbDate tries the current culture first.
    ''' </summary>
    Private Function dbDateFormat(ByVal dt As Date) As String
        Dim prt As String = Format(dt, "MM/dd/yyyy")
        prt = "#" & prt & "#"
        Return prt
    End Function

    ''' <summary>
    ''' Each wrapper pairs a record layout with the table it inserts into. The array must be built
    ''' from that same layout.
    ''' </summary>
    Private Sub create_CowRec(ByVal cRec() As String)
        create_RecfromArr(cRec, "Cow Records", cowRecDef)
    End Sub
    Private Sub create_CalfRec(ByVal cRec() As String)
        create_RecfromArr(cRec, "Calf Records", calfRecDef)
    End Sub
    Private Sub create_CalvingRec(ByVal crec() As String)
        create_RecfromArr(crec, "Calvings", calvingRecDef)
    End Sub
    Private Sub create_ServiceRec(ByVal cRec() As String)
        create_RecfromArr(cRec, "services", serviceRecDef)
    End Sub
    Private Sub create_PDrec(ByVal cRec() As String)
        create_RecfromArr(cRec, "PDs", pdRecDef)
    End Sub
    Private Sub create_AlertRec(ByVal cRec() As String)
        create_RecfromArr(cRec, "Notifications", alertRecDef)
    End Sub
    Private Sub create_MovementRec(ByVal crec() As String)
        create_RecfromArr(crec, "Movements", movementRecDef)
    End Sub
    Private Sub create_WeighingRec(ByVal crec() As String)
        create_RecfromArr(crec, "Weighings", weighingRecDef)
    End Sub
    Private Sub create_ReTagRec(ByVal crec() As String)
        create_RecfromArr(crec, "ReTaggings", retagRecDef)
    End Sub
    Private Sub create_DrugRec(ByVal crec() As String)
        create_RecfromArr(crec, "Drug Codes", drugRecDef)
    End Sub
    Private Sub create_PharmacyRec(ByVal crec() As String)
        create_RecfromArr(crec, "Pharmacy", pharmacyRecDef)
    End Sub
    Private Sub create_HealthRec(ByVal crec() As String)
        create_RecfromArr(crec, "Health", healthRecDef)
    End Sub
    Private Sub create_UnitRec(ByVal crec() As String)
        create_RecfromArr(crec, "Unit Codes", uRecDef)
    End Sub

    ''' <summary>
    ''' Builds "INSERT INTO [table] ([f1],[f2],…) VALUES (?,?,…)" with one positional parameter per
    ''' definition row. crec index c1 therefore has to line up with definition row c1. The command
    ''' runs on the shared cn connection.
    ''' </summary>
    Friend Sub create_RecfromArr(ByVal crec() As String, ByRef tblName As String, ByVal defArr(,) As String)
        Dim rlimit As Integer
        Dim cFld As String
        Dim tField As String
        Dim tString As String
        Dim numChar As Integer
        Dim cmd As New ADODB.Command
        rlimit = UBound(defArr)
        cmd.ActiveConnection = cn
        tField = "INSERT INTO [" & tblName & "] ("
        tString = ") VALUES ("
        For c1 = 0 To rlimit
            tField = tField & "[" & defArr(c1, 0) & "]"
            cFld = crec(c1)
            Select Case defArr(c1, 1)
                Case "S"
                    ' Column 2 holds the length for string fields. When it is positive, LSet pads
                    ' with spaces or truncates to exactly that many characters, so "AB" with
                    ' length 4 becomes "AB  ".
                    numChar = defArr(c1, 2)
                    If numChar > 0 Then
                        cFld = LSet(cFld, numChar)
                    End If
                    ' Apostrophes are turned into spaces and Nothing into an empty string. The
                    ' declared parameter size is never below 1.
                    cFld = Replace(If(cFld, ""), "'", " ")
                    cmd.Parameters.Append(cmd.CreateParameter("", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, Math.Max(Len(cFld), 1), cFld))
                Case "N"
                    ' Val reads the leading number and ignores the rest: "12.5kg" gives 12.5, and
                    ' an empty or Nothing value gives 0.
                    cmd.Parameters.Append(cmd.CreateParameter("", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, Val(If(cFld, ""))))
                Case "D"
                    cmd.Parameters.Append(cmd.CreateParameter("", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, 0, parseDbDate(cFld)))
                Case Else
                    cFld = If(cFld, "")
                    cmd.Parameters.Append(cmd.CreateParameter("", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, Math.Max(Len(cFld), 1), cFld))
            End Select
            tString = tString & "?"
            If c1 < rlimit Then
                tField = tField & ","
                tString = tString & ","
            End If
        Next
        cmd.CommandText = tField & tString & ")"
        cmd.Execute()
    End Sub
    ''' <summary>
    ''' Strips # marks and spaces, then parses the MM/dd/yyyy form. The current culture is tried
    ''' first, then the invariant culture, and ParseExact throws when neither accepts the text.
    ''' "#01/01/1980#" gives 1 Jan 1980.
    ''' </summary>
    Private Function parseDbDate(ByVal dTxt As String) As Date
        Dim dt As Date
        dTxt = Trim(Replace(If(dTxt, ""), "#", ""))
        If Not Date.TryParseExact(dTxt, "MM/dd/yyyy", System.Globalization.CultureInfo.CurrentCulture, System.Globalization.DateTimeStyles.None, dt) Then
            dt = Date.ParseExact(dTxt, "MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture)
        End If
        Return dt
    End Function
    ''' <summary>
    ''' Runs the import sections in a fixed order, starting with births so new calves get numbers
    ''' and cross-reference entries first. Calvings and services run twice, with passes 1 and 2.
    ''' Each call overwrites bool, so the returned value is the result of process_Losses.
    ''' </summary>
    Private Function process_ImportSyncDB() As Boolean
        Dim bool As Boolean
        Dim cSyncdb As New dbmlCattleSyncDataContext(cSyncDBConnection)
        ' With tracking off, the context serves only reads. All writes in these sections go
        ' through ADODB.
        cSyncdb.ObjectTrackingEnabled = False

        bool = process_Births(cSyncdb)
        For lp = 1 To 2
            bool = process_Calvings(cSyncdb, lp)
        Next
        For lp = 1 To 2
            bool = process_Services(cSyncdb, lp)
        Next
        bool = process_PDresults(cSyncdb)
        bool = process_Observations(cSyncdb)
        bool = process_Weighings(cSyncdb)
        bool = process_PlaceHistories(cSyncdb)
        bool = process_AnimalsToReform(cSyncdb)
        bool = process_EarringLoss(cSyncdb)
        bool = process_Medicines()
        bool = process_Health(cSyncdb)
        bool = process_Sales(cSyncdb)
        bool = process_Losses(cSyncdb)
        cSyncdb.Connection.Close()
        Return bool
    End Function
    ''' <summary>
    ''' Writes a timestamped summary line only when the section had source records. An empty section
    ''' leaves no trace in the log.
    ''' </summary>
    Private Sub log_Section(ByVal sName As String, ByVal src As Integer, ByVal sec As Integer)
        If src > 0 Then
            vfile1.WriteLine(Now & ": " & sName & " Complete. " & src & " record(s), " & sec & " error(s)")
        End If

    End Sub
    ''' <summary>
    ''' Creates a calf record for each staged birth whose animal has no number yet and is not
    ''' stillborn. Each new calf gets a number and a cross-reference entry. The [Herd Numbers]
    ''' descriptions are advanced to the highest official tag seen for each herd prefix. It returns
    ''' True only when no live birth was skipped.
    ''' </summary>
    Private Function process_Births(ByVal cSyncdb As dbmlCattleSyncDataContext) As Boolean
        Dim success As Boolean = True
        Dim animalNo As Integer
        Dim i1 As Boolean
        Dim cIndex As Integer = 0
        Dim eNumber As Integer = 0
        Dim eCount As Integer
        Dim hCount As Integer
        Dim bnano As Integer
        Dim sTxt As String = ""
        Dim pTxt As String = sTxt
        Dim dTxt As String = sTxt
        Dim nTxt As String = sTxt
        Dim hTxt As String
        Dim hno As Integer
        Dim ndate As String
        Dim ntag As String
        Dim mset As Integer = 0
        Dim smax As Integer
        Dim defNo(,) As String = {{"", "", ""}}
        Dim cRecord As String()
        ' The join pairs each staged birth with its staged animal by AnimalId, so births without a
        ' matching animal row are not processed. Rows come in WorkNumber order.
        Dim birthRows = _
            From br In cSyncdb.impBirths, ar In cSyncdb.impAnimals _
            Where ar.Id = br.AnimalId _
            Order By ar.WorkNumber _
            Select ar, br

        eCount = birthRows.Count
        If eCount > 0 Then
            ' First pass over [Herd Numbers], in descending code order, so the first row gives the
            ' highest code. defNo is sized to that code, which lets each code be used directly as
            ' an index. Column 0 of defNo takes the first 8 characters of the description.
            Codes.Open("SELECT * FROM [Herd Numbers] ORDER BY [Code] DESC", cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)
            hCount = 0
            Do While Not Codes.EOF
                smax = Codes.Fields("Code").Value
                If hCount = 0 Then
                    mset = smax
                    ReDim defNo(mset, 2)
                End If
                hCount += 1
                hTxt = Trim(Left(Codes.Fields("Desc").Value, 8))
                ' Only descriptions with a full 8-character prefix are registered. Codes with
                ' shorter ones keep an empty column 0 and are not matched in the normal case.
                If Len(hTxt) = 8 Then
                    defNo(smax, 0) = hTxt
                End If
                Codes.MoveNext()
            Loop
            Codes.Close()

            ' ReDim leaves the slots as Nothing. Column 1, which holds the best tag found, is
            ' reset to an empty string so that a string comparison against it works later.
            For jp = 0 To mset
                defNo(jp, 1) = ""
            Next
        End If
        For Each r In birthRows
            ' Stillborn animals are skipped silently and do not count as errors.
            Dim stillBorn As Boolean = Trim(r.ar.Name) = "STILLBORN"
            bnano = getAnimalNofromGUID(r.ar.Id, cIndex)
            ' A non-zero bnano means the animal already has a number, so a live birth of that kind
            ' is counted as an error instead of being created again.
            If bnano = 0 AndAlso Not stillBorn Then
                If IsNothing(r.ar.FatherId) Then
                    sTxt = ""
                    pTxt = sTxt
                Else
                    ' A birth with no father gets blank sire fields. The dam is always looked up.
                    i1 = getPtags(r.ar.FatherId, sTxt, pTxt)
                End If
                i1 = getPtags(r.ar.MotherId, dTxt, nTxt)
                cRecord = emptyCalfRec()
                With r.ar
                    ndate = dbDateFormat(.BirthDate)
                    hTxt = extAcode(.CollarNumber)
                    cRecord(ep("Ear Number")) = .WorkNumber
                    cRecord(ep("Live Flag")) = "L"
                    cRecord(ep("Date of Birth")) = ndate
                    cRecord(ep("Genetic Sire")) = sTxt
                    cRecord(ep("Genetic Sire Tag")) = pTxt
                    cRecord(ep("Genetic Dam")) = dTxt
                    cRecord(ep("Genetic Dam Tag")) = nTxt
                    cRecord(ep("Breed")) = extAcode(.BreedCode)
                    cRecord(ep("Official Tag")) = .NationalNumber
                    If Not IsNothing(.Name) Then
                        cRecord(ep("Name")) = .Name
                    End If
                    cRecord(ep("Sex")) = .Gender
                    ' A new animal number is drawn for each created calf. The same number goes
                    ' into the record and into the cross-reference under 3.
                    animalNo = Get_NextItemNumber(cn, "Animal", True)
                    cRecord(ep("Animal Number")) = animalNo
                    cRecord(ep("Date Bought")) = ndate
                    ' ntag drops the ninth character of the official number. For "ABCDEFGH
                    ' 012345", hTxt is "ABCDEFGH" and ntag is "ABCDEFGH012345".
                    hTxt = Left(.NationalNumber, 8)
                    ntag = Trim(hTxt & Mid(.NationalNumber, 10))
                End With
                ' Only an index above 0 counts as a match, so herd code 0 and unmatched prefixes
                ' (-1) are never tracked. The comparison is between strings, not numbers.
                hno = getStrpos(hTxt, defNo)
                If hno > 0 Then
                    If ntag > defNo(hno, 1) Then
                        defNo(hno, 1) = ntag
                        defNo(hno, 2) = r.ar.NationalNumber
                    End If
                End If
                create_CalfRec(cRecord)
                update_AnNoXref(animalNo, r.ar.Id, 3)
            Else
                If Not stillBorn Then
                    eNumber = eNumber + 1
                End If
            End If
        Next
        If eCount > 0 Then
            ' Second pass, in ascending order. For each tracked herd, the stored description is
            ' normalized the same way, by dropping its ninth character. It is replaced only when
            ' the highest new tag sorts above it.
            Codes.Open("SELECT * FROM [Herd Numbers] ORDER BY [Code] ASC", cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)
            Do While Not Codes.EOF
                smax = Codes.Fields("Code").Value
                If defNo(smax, 1) <> "" Then
                    sTxt = Trim(Codes.Fields("Desc").Value)
                    sTxt = Left(sTxt, 8) & Mid(sTxt, 10)
                    If defNo(smax, 1) > sTxt Then
                        ' The full official number is written back, padded or cut to 20 characters
                        ' by LSet.
                        Codes.Fields("Desc").Value = LSet(defNo(smax, 2), 20)
                        Codes.Update()
                    End If
                End If
                Codes.MoveNext()
            Loop
            Codes.Close()

        End If

        log_Section("Births", eCount, eNumber)
        ' A single skipped live birth makes the section report failure. The calves already created
        ' stay in the database.
        success = (eNumber = 0)
        Return success
    End Function
End Module
