' Builds the field layouts for calf and cow records and converts legacy herd data into the
' synchronised cattle database. Breed codes are read from the legacy [Breed Codes] table and
' queued as Breed rows whose names begin with the legacy code and " - ". The breed, place and
' third-party lookups search for that same prefix with Like. The other helpers each open their own
' data context or recordset, run one lookup and close the connection, returning Guid.Empty or 0
' when nothing matches. Animal numbers and Guids are mapped both ways through tpoAnXrefs, filtered
' to the herd in defBrSpecGUID.
Imports BrisaTra.basTPOImpExp
Imports BrisaTra.modHerdBookExport
Imports System.Data.Linq

Partial Module basTPOImpExp


    ''' <summary>
    ''' Fills calfRecDef and cowRecDef so that each row holds a field name, a type letter (S, D or
    ''' N) and a length, with 0 where no length applies. Both layouts start with the shared calf
    ''' fields. Calf records then get the two calf2 rows, and cow records get the 23 cow rows.
    ''' </summary>
    Friend Sub prepareDefinitions()

        Dim calfDef(,) As String = {{"Ear Number", "S", 10}, {"Live Flag", "S", 1}, {"Date of Birth", "D", 0}, _
                        {"Genetic Sire", "S", 10}, {"Genetic Sire Tag", "S", 20}, {"Genetic Dam", "S", 10}, _
                        {"Genetic Dam Tag", "S", 20}, {"Surrogate Dam", "S", 10}, {"Surrogate Dam Tag", "S", 20}, _
                        {"Breed", "S", 6}, {"Colour", "S", 6}, {"Animal Number", "N", 0}, {"Official Tag", "S", 20}, _
                        {"Electronic Tag", "S", 20}, {"Name", "S", 30}, {"Comment", "S", 30}, {"Current Location", "S", 6}, _
                        {"Date Moved", "D", 0}, {"Current Group", "S", 6}, {"Date Grouped", "D", 0}, {"Last Claimed", "D", 0}, _
                        {"Last Health", "D", 0}, {"Last PD", "D", 0}, {"Last ReTagged", "D", 0}, {"Last Weighed", "D", 0}, _
                        {"Date Bought", "D", 0}, {"Bought From", "S", 6}, {"Purchase Price", "N", 0}, _
                        {"Purchase Invoice Number", "S", 10}, {"Passport Type", "N", 0}, {"Method Used", "N", 0}, _
                        {"Premium Status", "N", 0}, {"CCD Number", "S", 25}, {"Date Registered", "D", 0}, _
                        {"First Premium Date", "D", 0}, {"First Premium Value", "N", 0}, {"Second Premium Date", "D", 0}, _
                        {"Second Premium Value", "N", 0}, {"Herd Book No", "S", 20}, {"Horn", "N", 0}, {"Date Sold", "D", 0}, _
                        {"Sale Type", "S", 1}, {"Cull Code", "S", 6}, {"Sold To", "S", 6}, {"Dead Weight", "N", 0}, _
                        {"Sale Price", "N", 0}, {"Sales Invoice Number", "S", 10}, {"Grade", "S", 10}, _
                        {"Replaced By", "S", 20}, {"Date Replaced", "D", 0}, {"Slaughter Premium Claimed", "N", 0}, _
                        {"Slaughter Premium Date", "D", 0}, {"Slaughter Premium Value", "N", 0}, {"Status", "N", 0}, _
                        {"Sub Status", "N", 0}, {"Dried Off", "D", 0}, {"Times Served", "N", 0}, {"First Oestrus", "D", 0}, _
                        {"Last Oestrus", "D", 0}, {"First Served", "D", 0}, {"Last Served", "D", 0}, {"Bull Used", "N", 0}, _
                        {"Inseminator Used", "S", 6}, {"Calving Due", "D", 0}, {"Claimed", "N", 0}}

        Dim calf2Def(,) As String = {{"Sex", "N", 0}, {"Date Castrated", "D", 0}}
        Dim cowDef(,) As String = {{"Lactation Number", "N", 0}, {"Lactation Week", "N", 0}, {"First Calved", "D", 0}, _
                       {"Last Calved", "D", 0}, {"Condition Score", "N", 0}, {"Current Recording", "N", 0}, _
                       {"Previous Recording", "N", 0}, {"Current Concentrates", "N", 0}, {"Previous Concentrates", "N", 0}, _
                       {"Milk Input", "N", 0}, {"Peak Yield", "N", 0}, {"Total Yield", "N", 0}, {"305 Day Yield", "N", 0}, _
                       {"Butterfat", "N", 0}, {"Protein", "N", 0}, {"Lactose", "N", 0}, {"Cell Count", "N", 0}, _
                       {"Current MOPF", "N", 0}, {"Previous MOPF", "N", 0}, {"4 Weeks MOPF", "N", 0}, _
                       {"Current Kg / Litre", "N", 0}, {"Previous Kg / Litre", "N", 0}, {"Weeks < Par", "N", 0}}
        ' UBound gives the last row index, so each value is the row count minus one.
        Dim calfUBound As Integer = UBound(calfDef, 1)
        Dim calf2UBound As Integer = UBound(calf2Def, 1)
        Dim cowUBound As Integer = UBound(cowDef, 1)
        ' An upper bound of calfUBound + calf2UBound + 1 gives exactly the rows of both arrays
        ' combined, so the calf layout has its calf rows plus 2.
        ReDim calfRecDef(calfUBound + calf2UBound + 1, 2)
        ReDim cowRecDef(calfUBound + cowUBound + 1, 2)
        ' Array.Copy treats a two-dimensional array as one row-major sequence, so counts and
        ' offsets are in elements, three per row. For example, calf2Def with upper bound 1 becomes
        ' 3 * 2 = 6 elements. These reassignments must come after the ReDim lines, which need the
        ' row bounds.
        calfUBound = 3 * (calfUBound + 1)
        calf2UBound = 3 * (calf2UBound + 1)
        cowUBound = 3 * (cowUBound + 1)
        Array.Copy(calfDef, calfRecDef, calfUBound)
        ' Starting at element offset 3 * calf rows places calf2Def straight after the last calf
        ' row, as the next rows of calfRecDef.
        Array.Copy(calf2Def, 0, calfRecDef, calfUBound, calf2UBound)
        Array.Copy(calfDef, cowRecDef, calfUBound)
        Array.Copy(cowDef, 0, cowRecDef, calfUBound, cowUBound)

    End Sub

    ''' <summary>
    ''' Queues one Breed per legacy row on the given context. Nothing is submitted here, so the rows
    ''' are written only when SubmitChanges is called on that context.
    ''' </summary>
    Private Sub import_Breeds(cSyncdb As dbmlCattleSyncDataContext)

        Dim bCode As String
        ' The counter is incremented before use, so the first breed gets code 10, the next 11, and
        ' so on in legacy code order.
        Dim newCd As Integer = 9
        Codes.Open("SELECT * FROM [Breed Codes] ORDER BY [Code] ASC", basHeader.cn,
                   ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)
        Do While Not Codes.EOF
            bCode = Trim(Codes.Fields("Code").Value)
            newCd += 1
            Dim myId = Guid.NewGuid
            ' The name joins the code and description with " - " so that getBreedRec can find it
            ' by prefix. For Visible, the comparison gives True (-1) when the omit flag is 0, and
            ' negating CInt turns that into 1. Any other flag value gives 0.
            Dim myBreed = New Breed With {.Id = myId,
                                          .BreedingSpeciesId = defBrSpecGUID,
                                          .Code = newCd,
                                          .Name = bCode & " - " & Codes.Fields("Desc").Value,
                                          .LengthOfGestation = 280,
                                          .Visible = -CInt(Codes.Fields("Omit from Occurrences").Value = 0)}

            Call cSyncdb.Breeds.InsertOnSubmit(myBreed)
            Codes.MoveNext()
        Loop
        Codes.Close()

    End Sub

    ''' <summary>
    ''' Matches a breed by using its trimmed legacy code as the name prefix. When nothing matches,
    ''' it falls back to the breed with the lowest Code, so a Guid comes back whenever any breed
    ''' exists. Count followed by First runs the query twice.
    ''' </summary>
    Private Function getBreedRec(bCode As String) As Guid

        Dim cSyncdb As New dbmlCattleSyncDataContext(cSyncDBConnection)
        cSyncdb.ObjectTrackingEnabled = False
        getBreedRec = Nothing
        bCode = Trim(bCode)
        Dim qryId = From br In cSyncdb.Breeds Where br.Name Like bCode & " -*" Select br.Id
        If qryId.Count > 0 Then getBreedRec = qryId.First Else _
                getBreedRec = (From br In cSyncdb.Breeds Order By br.Code Select br.Id).First
        cSyncdb.Connection.Close()

    End Function

    ''' <summary>
    ''' Uses the same prefix lookup on place labels, but with no fallback, so an unmatched location
    ''' returns Guid.Empty.
    ''' </summary>
    Private Function getPlaceGuid(locn As String) As Guid

        Dim cSyncdb As New dbmlCattleSyncDataContext(cSyncDBConnection)
        cSyncdb.ObjectTrackingEnabled = False
        locn = Trim(locn)
        getPlaceGuid = Nothing
        Dim qryPlID = From pl In cSyncdb.Places Where pl.Label Like locn & " -*" Select pl
        If qryPlID.Count > 0 Then getPlaceGuid = qryPlID.First.Id
        cSyncdb.Connection.Close()

    End Function

    ''' <summary>
    ''' Uses the same pattern on third-party names and returns Guid.Empty when no name starts with
    ''' the code followed by " -".
    ''' </summary>
    Private Function getThirduid(tpCode As String) As Guid

        Dim cSyncdb As New dbmlCattleSyncDataContext(cSyncDBConnection)
        cSyncdb.ObjectTrackingEnabled = False
        tpCode = Trim(tpCode)
        getThirduid = Nothing
        Dim qryTpID = From tp In cSyncdb.Thirds Where tp.Name Like tpCode & " -*" Select tp
        If qryTpID.Count > 0 Then getThirduid = qryTpID.First.Id
        cSyncdb.Connection.Close()

    End Function

    Private Function getAnimalGuid(anTag As String) As Guid
        ' from an animal tag, get the animal Guid

        Dim cSyncdb As New dbmlCattleSyncDataContext(cSyncDBConnection)
        cSyncdb.ObjectTrackingEnabled = False
        getAnimalGuid = Nothing
        ' Requires an exact match on NationalNumber with the tag untrimmed, unlike the prefix
        ' lookups above.
        Dim qryTpID = From anRec In cSyncdb.Animals Where anRec.NationalNumber = anTag Select anRec.Id
        If qryTpID.Count > 0 Then getAnimalGuid = qryTpID.First
        cSyncdb.Connection.Close()

    End Function

    ''' <summary>
    ''' Finds the cross-reference row for an animal number in the current herd. Object tracking
    ''' stays on here because the row may be changed. When anType is above 0 and differs from the
    ''' stored group, axCurAnGrp is updated and submitted; with the default 0 the lookup only reads.
    ''' </summary>
    Private Function getAnimalGuidfromAnNo(AnNo As Integer, Optional ByVal anType As Integer = 0) As Guid
        ' from an animal number, get the animal Guid
        Dim datDB As New dbmlCattleDATDataContext(DatDBConnection)
        getAnimalGuidfromAnNo = Nothing
#Disable Warning BC42016
        Dim qryAx = From axRec In datDB.tpoAnXrefs Where axRec.axHerdId = defBrSpecGUID And
                axRec.axAnimalNoCD = AnNo Select axRec
#Enable Warning BC42016
        If qryAx.Count > 0 Then
            Dim axRec = qryAx.First
            getAnimalGuidfromAnNo = axRec.axAnimalId
            If anType > 0 AndAlso anType <> axRec.axCurAnGrp Then
                axRec.axCurAnGrp = anType
                datDB.SubmitChanges()
            End If
            axRec = Nothing
        End If
        datDB.Connection.Close()

    End Function

    ''' <summary>
    ''' Works in reverse of getAnimalGuidfromAnNo. anType is reset to 0 first, so an unmatched Guid
    ''' yields number 0 and type 0 rather than the caller's old value.
    ''' </summary>
    Private Function getAnimalNofromGUID(anGuid As Guid, ByRef anType As Integer) As Integer
        ' from an animal Guid, return the current animal number
        Dim datDB As New dbmlCattleDATDataContext(DatDBConnection)
        datDB.ObjectTrackingEnabled = False
        getAnimalNofromGUID = 0
        anType = 0

#Disable Warning BC42016
        Dim qryUid = From axRec In datDB.tpoAnXrefs Where axRec.axHerdId = defBrSpecGUID And
                axRec.axAnimalId = anGuid Select axRec

#Enable Warning BC42016
        If qryUid.Count > 0 Then
            ' Each First call runs the query again, so the number and the type come from separate
            ' reads.
            getAnimalNofromGUID = qryUid.First.axAnimalNoCD
            anType = qryUid.First.axCurAnGrp
        End If
        datDB.Connection.Close()

    End Function

    ''' <summary>
    ''' anType 1 reads Bull Records, 2 reads Cow Records, and any other value reads Calf Records.
    ''' Returns 0 when no row has that Official Tag.
    ''' </summary>
    Private Function getAnimalNoCD(anTag As String, anType As Integer) As Integer
        ' from animal tag and type (bull, cow, calf), get animal Number
        Dim anRs As ADODB.Recordset
        getAnimalNoCD = 0
        Dim anName As String
        Select Case anType
            Case 1 : anName = "Bull" ' Note :: Bulls
            Case 2 : anName = "Cow" ' Note :: Cows
            Case Else : anName = "Calf"
        End Select
        anRs = New ADODB.Recordset
        ' Doubling single quotes keeps a tag such as O'Neil inside the SQL string literal, where
        ' it becomes 'O''Neil'.
        anRs.Open("SELECT * FROM [" & anName & " Records] where [Official Tag] = '" & Replace(anTag, "'", "''") & "'",
                     cn,
                     ADODB.CursorTypeEnum.adOpenForwardOnly,
                     ADODB.LockTypeEnum.adLockReadOnly)

        If Not anRs.EOF Then getAnimalNoCD = anRs.Fields("Animal Number").Value
        anRs.Close()

    End Function

End Module
