' Seeds a cattle-sync database through the LINQ to SQL context passed in as cSyncdb. Most routines
' insert fixed lookup rows from inline two-dimensional arrays. The others read legacy code tables
' through the shared ADODB recordset Codes on connection cn and map each row to new entities.
' Because every reader opens and closes that one shared Codes recordset, these routines must run
' one at a time. Places and third parties carry the module-level defBrSpecGUID and refer to
' WorkFunction ids that import_WorkFunctions defines.
Imports System.IO.File
Imports System.Windows.Forms
Imports Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports Microsoft.SqlServer.Management.Smo
Imports BrisaTra.Animal

Partial Module basTPOImpExp
    
    ''' <summary>
    ''' Inserts the data-type lookup rows and submits them in one batch.
    ''' </summary>
    Private Sub import_DataTypes(ByVal cSyncdb As dbmlCattleSyncDataContext)
        ' The array is declared As String, so the integer literals in the first column are
        ' converted to strings, and CShort below converts them back. UBound with no dimension
        ' argument returns the upper bound of the first dimension, which here is the last row
        ' index (7 for these 8 rows).
        Dim DTs(,) As String = {{0, "string"}, {1, "bool"}, {"2", "date"}, _
                                {"3", "int"}, {"4", "decimal"}, {"5", "double"}, {"6", "Guid"}, {"7", "Short"}}
        Dim Upb As Integer = UBound(DTs)
        For I As Integer = 0 To Upb
            Dim myDataType As New tpoDataType
            myDataType.Id = CShort(DTs(I, 0))
            myDataType.Label = DTs(I, 1)
            cSyncdb.tpoDataTypes.InsertOnSubmit(myDataType)
        Next
        cSyncdb.SubmitChanges()
    End Sub

    ''' <summary>
    ''' Inserts the diagnosis kinds with ids 1 to 4; each Id is set from the string column by
    ''' implicit conversion.
    ''' </summary>
    Private Sub import_DiagnosisKinds(ByVal cSyncdb As dbmlCattleSyncDataContext)
        Dim DKs(,) As String = {{1, "Ultrasound"}, {2, "Blood Test"}, {3, "Search"}, {4, "Milk Analysis"}}

        Dim Upb As Integer = UBound(DKs)
        For I As Integer = 0 To Upb
            Dim myDiagnosisKind As New DiagnosisKind
            myDiagnosisKind.Id = DKs(I, 0)
            myDiagnosisKind.Label = DKs(I, 1)
            cSyncdb.DiagnosisKinds.InsertOnSubmit(myDiagnosisKind)
        Next
        cSyncdb.SubmitChanges()
    End Sub

    Private Sub import_EarringKinds(ByVal cSyncdb As dbmlCattleSyncDataContext)
        ' Row 0 deliberately carries an empty label, so id 0 exists alongside Primary, Secondary
        ' and Both.
        Dim EKs(,) As String = {{0, ""}, {1, "Primary"}, {2, "Secondary"}, {3, "Both"}}
        Dim Upb As Integer = UBound(EKs)
        For I As Integer = 0 To Upb
            Dim myEarringKind As New EarringKind With {.Id = EKs(I, 0), .Label = EKs(I, 1)}
            cSyncdb.EarringKinds.InsertOnSubmit(myEarringKind)
        Next

        cSyncdb.SubmitChanges()
    End Sub

    Private Sub import_EarringSides(ByVal cSyncdb As dbmlCattleSyncDataContext)
        Dim ECs(,) As String = {{1, "Left"}, {2, "Right"}}
        Dim Upb As Integer = UBound(ECs)
        For I As Integer = 0 To Upb
            Dim myEarringSide As New EarringSide
            myEarringSide.Id = CShort(ECs(I, 0))
            myEarringSide.Label = ECs(I, 1)
            cSyncdb.EarringSides.InsertOnSubmit(myEarringSide)
        Next

        cSyncdb.SubmitChanges()
    End Sub

    ''' <summary>
    ''' Creates EarringStock rows for unused national numbers that follow each 14-character herd
    ''' number in the legacy Herd Numbers table.
    ''' </summary>
    Private Sub import_EarringStock(ByVal cSyncdb As dbmlCattleSyncDataContext)
        ' A second context on cSyncDBConnection is used only to query existing Animals; object
        ' tracking is off because nothing is saved through it.
        Dim myDBC As New dbmlCattleSyncDataContext(cSyncDBConnection) With {.ObjectTrackingEnabled = False}
        Try

        Codes.Open("SELECT * FROM [Herd Numbers] ORDER BY [Code] ASC", cn, ADODB.CursorTypeEnum.adOpenForwardOnly, _
                    ADODB.LockTypeEnum.adLockOptimistic)

        While Not Codes.EOF
            Dim NN As String = Trim(Codes.Fields("Desc").Value)
            ' Only 14-character values whose characters from position 3 onward are all numeric are
            ' used; the first two characters, the radical, are not checked. Fourteen is also the
            ' length that import_NationalNumberSettings gives the GB row with radical "UK".
            If Len(NN) = 14 AndAlso IsNumeric(Mid(NN, 3)) Then
                Dim RadicalNN As String = Left(NN, 2)
                ' The layout is a 2-character radical, a 6-character country part, one check digit
                ' at position 9 (skipped here) and a 5-digit serial at positions 10 to 14, which
                ' becomes the starting point.
                Dim CountryNN As String = Mid(NN, 3, 6)
                Dim EarringNumber As Integer = CInt(Mid(NN, 10))
                Dim eNumberToTry As String
                Dim eNNDecimal, eCK As Decimal, iCK As Integer
                Dim myTry As Integer = 0
                ' myTry only grows when a free number is found, so the loop ends after 20 free
                ' numbers or when the serial reaches 99999, however many candidates are already
                ' taken.
                Do Until myTry = 20 OrElse EarringNumber = 99999
                    EarringNumber += 1
                    eNumberToTry = Format(EarringNumber, "00000")
                    eNNDecimal = CDec(CountryNN & eNumberToTry)
                    ' The check digit is the 11-digit country-plus-serial value mod 7, plus 1, so
                    ' it falls between 1 and 7. For example, 12345600041 = 7 × 1763657148 + 5
                    ' gives check 6 and the number RR + "123456" + "6" + "00041".
                    eCK = eNNDecimal - (Int(eNNDecimal / 7) * 7) + 1
                    iCK = CInt(eCK)
                    Dim eNatNumber As String = RadicalNN & CountryNN & CStr(iCK) & eNumberToTry
                    ' Each candidate is checked only against Animals already saved in the
                    ' database, with one query per attempt.
                    Dim myQuery = From ar In myDBC.Animals Where ar.NationalNumber = eNatNumber Select ar.Id
                    If myQuery.Count = 0 Then
                        myTry += 1
                        Dim myEarringStock As New EarringStock With {.Id = Guid.NewGuid, .BreedingSpeciesId = defBrSpecGUID, .Number = eNatNumber}
                        cSyncdb.EarringStocks.InsertOnSubmit(myEarringStock)
                    End If
                Loop
            End If
            Codes.MoveNext()
        End While
        Codes.Close()
        ' All stock rows collected across every herd number are submitted together after the
        ' reader finishes.
        cSyncdb.SubmitChanges()

        Finally
            ' The helper context's connection is closed and the context disposed even if the
            ' reading or the submit throws.
            myDBC.Connection.Close()
            myDBC.Dispose()
        End Try
    End Sub

    Private Sub import_EventKinds(ByVal cSyncdb As dbmlCattleSyncDataContext)

        Dim TEs(,) As String = {{1, "OestrusSynchroEnd"}, {2, "OestrusSynchroStart"}, {3, "Oestrus/Heat"}, {4, "Insemination"}, {5, "Natural Service"}, _
                                {6, "Embryo Transplant"}, {7, "Embryo Collection"}, {8, "Put to Breeding"}, {9, "Withdawal of Bull"},
                                {10, "Pregnancy Diagnosis"}, {11, "Drying Off"}, {12, "Calving"}, {13, "Abortion without lactation"}, {14, "Abortion with Lactation"},
                                {15, "Adoption"}, {16, "Suckling"}, {17, "Castration"}, {18, "Health Treatment"}, {19, "Illness"}, {20, "Intervention"}, {21, "Observation"}}

        Dim Upb As Integer = UBound(TEs)
        For I As Integer = 0 To Upb
            Dim myEventKind As New EventKind
            myEventKind.Id = TEs(I, 0)
            myEventKind.Label = TEs(I, 1)
            cSyncdb.EventKinds.InsertOnSubmit(myEventKind)
        Next
        cSyncdb.SubmitChanges()
    End Sub

    Private Sub import_HealthFamilies(ByVal cSyncdb As dbmlCattleSyncDataContext)
        ' Each row is id, label and Kind; the third column fills HealthFamily.Kind.
        Dim HFs(,) As String = {{100, "Other", 1},
                                {200, "Other diseases", 2}}
        Dim Upb As Integer = UBound(HFs)
        For I As Integer = 0 To Upb
            Dim Hf As New HealthFamily()
            Hf.Id = CInt(HFs(I, 0))
            Hf.Label = HFs(I, 1)
            Hf.Kind = CInt(HFs(I, 2))
            cSyncdb.HealthFamilies.InsertOnSubmit(Hf)
        Next
        cSyncdb.SubmitChanges()
    End Sub

    ''' <summary>
    ''' Turns legacy group codes into ManualGroups numbered 1, 2, 3… in code order, so the ids come
    ''' from row position rather than from the legacy code.
    ''' </summary>
    Private Sub import_ManualGroups(ByVal cSyncdb As dbmlCattleSyncDataContext)
        Dim Cnt As Integer = 0

        ' LSet pads "0000" with spaces to six characters, so only the stored all-zero group code
        ' padded that way is excluded.
        Codes.Open("SELECT * FROM [Group Codes] WHERE [Code] <> '" & LSet("0000", 6) & "' ORDER BY [Code] ASC", cn, _
                   ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)

        While Not Codes.EOF
            Cnt += 1
            Dim myGroups As New ManualGroup
            myGroups.Id = CShort(Cnt)
            myGroups.BreedingSpeciesId = defBrSpecGUID
            myGroups.Label = Trim(Codes.Fields("Code").Value) & " - " & Codes.Fields("Desc").Value
            myGroups.Comment = Codes.Fields("Desc").Value
            cSyncdb.ManualGroups.InsertOnSubmit(myGroups)
            ' Each group is submitted on its own, so a failure leaves the earlier groups saved.
            cSyncdb.SubmitChanges()
            Codes.MoveNext()
        End While

        Codes.Close()
    End Sub

    Private Sub import_MedicineCategoriess(ByVal cSyncdb As dbmlCattleSyncDataContext)
        Dim MCs(,) As String = {{1, "Antibiotic"}, {2, "Anti-inflamatory"}, {3, "Anti-parasite"},
                                {4, "Homeopathy"}, {5, "Vitamin"}, {6, "Hormone"},
                                {7, "Vaccines"}, {8, "Other"}}
        Dim Upb As Integer = UBound(MCs)
        For I As Integer = 0 To Upb
            Dim myMedicineCategory As New MedicineCategory
            myMedicineCategory.Id = MCs(I, 0)
            myMedicineCategory.Label = MCs(I, 1)
            cSyncdb.MedicineCategories.InsertOnSubmit(myMedicineCategory)
        Next
        cSyncdb.SubmitChanges()
    End Sub

    Private Sub import_NationalNumberSettings(ByVal cSyncdb As dbmlCattleSyncDataContext)
        ' An Object array lets the ISO numeric codes stay as strings with their leading zeros,
        ' such as "020", while the lengths are integers.
        Dim NumberSetting(,) As Object = {{"AD", "020", 16, ""},
                                          {"AE", "784", 16, ""},
                                          {"FR", "250", 12, ""},
                                          {"GA", "266", 16, ""},
                                          {"GB", "826", 14, "UK"},
                                          {"IE", "372", 14, ""}}

        Dim Upb As Integer = UBound(NumberSetting)
        For I As Integer = 0 To Upb
            Dim mySetting As New NationalNumberSetting
            mySetting.CountryId = CStr(NumberSetting(I, 0))
            mySetting.SpeciesId = 1 'Force Cattle Species
            mySetting.IsoNumeric = CStr(NumberSetting(I, 1))
            mySetting.NationalNumberLength = CShort(NumberSetting(I, 2))
            mySetting.Radical = CStr(NumberSetting(I, 3))
            cSyncdb.NationalNumberSettings.InsertOnSubmit(mySetting)
        Next
        cSyncdb.SubmitChanges()
    End Sub

    ''' <summary>
    ''' Maps legacy location codes to Places. Locations of type 1 become Kind 3 and also produce a
    ''' third party; every other type becomes Kind 1.
    ''' </summary>
    Private Sub import_Places(ByVal cSyncdb As dbmlCattleSyncDataContext)
        Codes.Open("SELECT * FROM [Location Codes] ORDER BY [Code] ASC", cn, ADODB.CursorTypeEnum.adOpenForwardOnly, _
                    ADODB.LockTypeEnum.adLockOptimistic)
        While Not Codes.EOF
            Dim tPlace As Integer = Codes.Fields("Location Type").Value
            Dim PlaceKind As Integer
            If tPlace = 1 Then PlaceKind = 3 Else PlaceKind = 1
            Dim myPlace As New Place
            myPlace.Id = System.Guid.NewGuid
            myPlace.BreedingSpeciesId = defBrSpecGUID
            myPlace.Kind = CShort(PlaceKind)
            myPlace.Label = Trim(Codes.Fields("Code").Value) & " - " & Codes.Fields("Desc").Value
            ' Visible is True only when the legacy Omit from Occurrences flag is 0.
            myPlace.Visible = Codes.Fields("Omit from Occurrences").Value = 0
            cSyncdb.Places.InsertOnSubmit(myPlace)
            If tPlace = 1 Then
                ' The Third gets the same "Code - Desc" name and visibility as its Place.
                Dim myThird As New Third
                myThird.Id = System.Guid.NewGuid
                myThird.BreedingSpeciesId = defBrSpecGUID
                myThird.ThirdKind = 1
                myThird.Name = Trim(Codes.Fields("Code").Value) & " - " & Codes.Fields("Desc").Value
                myThird.Visible = Codes.Fields("Omit from Occurrences").Value = 0
                cSyncdb.Thirds.InsertOnSubmit(myThird)

                ' These are the work-function ids that import_WorkFunctions defines as Supplier,
                ' Customer and Slaughterer.
                Dim WFs() As Integer = {3, 4, 9}
                For Each Wf As Integer In WFs
                    Dim myThirdFunction As New ThirdFunction
                    myThirdFunction.Id = System.Guid.NewGuid
                    myThirdFunction.BreedingSpeciesId = defBrSpecGUID
                    ' The Guid is set on the client before submitting, so the functions can point
                    ' at the pending Third within the same SubmitChanges.
                    myThirdFunction.ThirdId = myThird.Id
                    myThirdFunction.WorkfunctionId = CShort(Wf)
                    cSyncdb.ThirdFunctions.InsertOnSubmit(myThirdFunction)
                Next
                
            End If

            ' Each location is submitted with its third party and functions before the reader
            ' moves on.
            cSyncdb.SubmitChanges()
            Codes.MoveNext()
        End While

        Codes.Close()
    End Sub


    Private Sub import_RemarkFamilies(ByVal cSyncdb As dbmlCattleSyncDataContext)
        ' The ids are kept as listed and are not consecutive (3, 12, 13 and others are absent), so
        ' they are set explicitly rather than by position.
        Dim RKs(,) As String = {{1, "Loss Codes"}, {2, "Sales Codes"}, {4, "Birth Conditions"}, {5, "Birth Remarks"}, {6, "Sale Remarks"}, {7, "Projected Reform Reasons"},
                               {8, "Adoptions"}, {9, "Artificial Suckling"},
                               {10, "Weaning Remarks"}, {11, "Oestrus"},
                               {14, "Insemination"}, {15, "Natural Service"}, {18, "Pregnancy diagnoses"}, {21, "Abortion"},
                               {22, "Calving"}, {23, "Drying Off"}, {24, "Comments"}, {25, "Illness"}, {26, "Prophylaxis"}, {29, "Intervention"}, {30, "Castration"}}


        Dim Upb As Integer = UBound(RKs)

        For I As Integer = 0 To Upb
            Dim myRemarkFamilly As New RemarksFamily
            myRemarkFamilly.Id = CInt(RKs(I, 0))
            myRemarkFamilly.Label = RKs(I, 1)
            cSyncdb.RemarksFamilies.InsertOnSubmit(myRemarkFamilly)
        Next

        cSyncdb.SubmitChanges()
    End Sub

    Private Sub import_ReplacementCauses(ByVal cSyncdb As dbmlCattleSyncDataContext)
        Dim RCs(,) As String = {{1, "Lost"}, {2, "Illegible"}, {3, "Broken"}, {4, "Lost Electronic Tag"},
                                {5, "Electronisation"}, {6, "Anomaly of Position"}, {7, "Manufacture Flaw"}, {8, "Control Anomaly"}}
        Dim Upb As Integer = UBound(RCs)
        For I As Integer = 0 To Upb
            Dim myReplacementCause As New ReplacementCause
            myReplacementCause.Id = CInt(RCs(I, 0))
            myReplacementCause.Label = RCs(I, 1)
            cSyncdb.ReplacementCauses.InsertOnSubmit(myReplacementCause)
        Next

        cSyncdb.SubmitChanges()
    End Sub

    ''' <summary>
    ''' Imports two legacy tables as third parties, first hauliers and then inseminators, reusing
    ''' the shared Codes recordset one table after the other.
    ''' </summary>
    Private Sub import_Thirds(ByVal cSyncdb As dbmlCattleSyncDataContext)
        Dim Cnt As Integer = 0, myThird As Third
        Codes.Open("SELECT * FROM [Haulier Codes] ORDER BY [Code] ASC", cn, ADODB.CursorTypeEnum.adOpenForwardOnly, _
            ADODB.LockTypeEnum.adLockOptimistic)
        While Not Codes.EOF
            myThird = New Third
            myThird.Id = System.Guid.NewGuid
            myThird.BreedingSpeciesId = defBrSpecGUID
            myThird.ThirdKind = 1
            ' Desc and Vehicle Number are joined with no separator between them.
            myThird.Name = Trim(Codes.Fields("Code").Value) & " - " & Codes.Fields("Desc").Value & Codes.Fields("Vehicle Number").Value
            myThird.Visible = 1
            cSyncdb.Thirds.InsertOnSubmit(myThird)


            Dim myThirdFunction As New ThirdFunction With {.Id = System.Guid.NewGuid, _
                                                           .BreedingSpeciesId = defBrSpecGUID, .ThirdId = myThird.Id, _
                                                           .WorkfunctionId = 11}
            cSyncdb.ThirdFunctions.InsertOnSubmit(myThirdFunction)

            cSyncdb.SubmitChanges()
            Cnt += 1
            Codes.MoveNext()
        End While

        ' The recordset must be closed before it can be reopened on the inseminator table.
        Codes.Close()
        Codes.Open("SELECT * FROM [Inseminator Records] ORDER BY [Code] ASC", cn, ADODB.CursorTypeEnum.adOpenForwardOnly, _
                   ADODB.LockTypeEnum.adLockOptimistic)
        While Not Codes.EOF
            myThird = New Third
            myThird.Id = System.Guid.NewGuid
            myThird.BreedingSpeciesId = defBrSpecGUID
            ' Inseminators get ThirdKind 3, while hauliers and type-1 locations get 1.
            myThird.ThirdKind = 3
            myThird.Name = Trim(Codes.Fields("Code").Value) & " - " & Codes.Fields("Desc").Value
            myThird.Visible = 1
            cSyncdb.Thirds.InsertOnSubmit(myThird)


            Dim myThirdFunction As New ThirdFunction With {.Id = System.Guid.NewGuid, _
                                                           .BreedingSpeciesId = defBrSpecGUID, .ThirdId = myThird.Id, _
                                                           .WorkfunctionId = 7}
            cSyncdb.ThirdFunctions.InsertOnSubmit(myThirdFunction)

            cSyncdb.SubmitChanges()

            Codes.MoveNext()
        End While

        Codes.Close()
    End Sub


    Private Sub import_UnitKinds(ByVal cSyncdb As dbmlCattleSyncDataContext)
        ' Inserts the nine unit-kind categories; each string id is converted with CInt.
        Dim UKs(,) As String = {{1, "Length"}, {2, "Surface"}, {3, "Volume"}, _
                                {4, "Mass"}, {5, "Rate of Mass"}, {6, "Unit"}, {7, "Temperature"}, {8, "Number per Volume"}, {9, "Molar Concentration"}}
        Dim Upb As Integer = UBound(UKs)
        For I As Integer = 0 To Upb
            Dim myUnitKind As New UnitKind With {.Id = CInt(UKs(I, 0)), .Label = UKs(I, 1)}
            cSyncdb.UnitKinds.InsertOnSubmit(myUnitKind)
        Next
        cSyncdb.SubmitChanges()
    End Sub

    ''' <summary>
    ''' Defines ids 1 to 14; import_Places uses 3, 4 and 9, and import_Thirds uses 7 and 11.
    ''' </summary>
    Private Sub import_WorkFunctions(ByVal cSyncdb As dbmlCattleSyncDataContext)
        Dim WFs(,) As String = {{1, "Breeding"}, {2, "Breeding Organisation"}, {3, "Supplier"}, {4, "Customer"},
                                {5, "Milk Controller"}, {6, "Meat Controller"}, {7, "Inseminator"}, {8, "Vet"},
                                {9, "Slaughterer"}, {10, "Milk Company"}, {11, "Haulier"}, {12, "Delegate"}, {13, "Pharmaceutical Company"},
                                {14, "Transhumance Manager"}}
        Dim Upb As Integer = UBound(WFs)
        For I As Integer = 0 To Upb
            Dim myWorkFunction As New WorkFunction
            myWorkFunction.Id = CShort(WFs(I, 0))
            myWorkFunction.Label = WFs(I, 1)
            cSyncdb.WorkFunctions.InsertOnSubmit(myWorkFunction)
        Next
        cSyncdb.SubmitChanges()
    End Sub

End Module
