Imports VB = Microsoft.VisualBasic
Imports System.Runtime.InteropServices
Imports System.Net
Imports MSXML2
Imports System.Security.Cryptography.X509Certificates
Imports System.Windows.Forms
Imports System.ServiceModel.Description
Imports System.ServiceModel
Imports System.ServiceModel.Security
Imports BrisaTra.ScotEID


Module basScotEIDSubmission
    Const XPATH_REQUEST = "/soapenv:Envelope/soapenv:Body/"
    Const MAX_SIZE = 5 * 1024 * 1024

    Dim Document As New DOMDocument30
    Dim Notifications As New ADODB.Recordset
    Dim Params As New ADODB.Recordset
    Dim Reasons As New ADODB.Recordset
    Dim Reason_List As String
    Dim Weighings As New ADODB.Recordset

    ''' <summary>
    ''' SMP is inserted into the address, so the default "" targets the main api host and ".smp"
    ''' targets the api.smp host. Credentials are re-read from the first row of ScotEID Parameters
    ''' each time a client is built.
    ''' </summary>
    Function BuildApiClient(Optional SMP As String = "") As apiClient

        Dim bind As New BasicHttpBinding
        ' The address comes from the setting ScotEIDApiUrl, SMP in place of its {0}.
        Dim Api_Address As New EndpointAddress(String.Format(My.Settings.ScotEIDApiUrl, SMP))
        ' Transport mode sends the Basic credentials over HTTPS; a plain http address (a service on
        ' this machine) sends them as they are.
        bind.Security.Mode = If(Api_Address.Uri.Scheme = "http", BasicHttpSecurityMode.TransportCredentialOnly, BasicHttpSecurityMode.Transport)
        bind.Security.Transport.ClientCredentialType = HttpClientCredentialType.Basic
        ' MAX_SIZE is 5 * 1024 * 1024 = 5,242,880 bytes. In buffered transfer mode WCF requires
        ' MaxBufferSize and MaxReceivedMessageSize to be equal, so both are set from it.
        bind.MaxBufferSize = MAX_SIZE
        bind.MaxReceivedMessageSize = CInt(MAX_SIZE)
        Dim sc_api_Client = New BrisaTra.ScotEID.apiClient(bind, Api_Address)

        'Add the header removal behaviour to the endpoint
        sc_api_Client.Endpoint.Behaviors.Add(New classHeaderRemovalBehaviour())

        ' Params is a module-level recordset. It must be closed after reading, because ADO will
        ' not open an object that is already open.
        Params.Open("SELECT * FROM [ScotEID Parameters]", cn, ADODB.CursorTypeEnum.adOpenForwardOnly,
                    ADODB.LockTypeEnum.adLockOptimistic)

        'Set the ClientCredentials on the apiClient with the Username and Password from the DB.    
        sc_api_Client.ClientCredentials.UserName.UserName = VB.Strings.Trim(CStr(Params.Fields("ScotEID Username").Value))
        ' Trim removes padding that may be stored with the fixed-width username and password
        ' fields.
        sc_api_Client.ClientCredentials.UserName.Password = VB.Strings.Trim(CStr(Params.Fields("ScotEID Password").Value))
        Params.Close()

        BuildApiClient = sc_api_Client

    End Function

    Sub CreateBESCalving(FileName As String)

        Dim CalfNumber As Short

        'Load the Document
        If LoadXML(FileName) Then

            'Extract Nodes via Xpath
            Dim BESCalvingSubmissions As IXMLDOMNodeList = Document.selectNodes(XPATH_REQUEST & "api:CreateBESCalvingRequest/BESCalving")

            'Loop through each of the Submission Children
            For Each BESCalvingSubmission In BESCalvingSubmissions

                'Create a single object for each result.
                Dim BESCalving As New BESCalving_Structure
                Dim BESCalvingDam As BESCalvingDam_Structure

                'Read Dam Information
                Dim BESCalvingDamSubmissions As IXMLDOMNodeList = BESCalvingSubmission.selectNodes("BESCalvingDam")
                For Each BESCalvingDamSubmission In BESCalvingDamSubmissions

                    BESCalvingDam = New BESCalvingDam_Structure
                    ' The element is read as "DamAgression", so the request file must use that
                    ' spelling.
                    BESCalvingDam.DamAggression = CInt(BESCalvingDamSubmission.selectSingleNode("DamAgression").text)
                    BESCalvingDam.DamCaesarean = BESCalvingDamSubmission.selectSingleNode("DamCaesarean").text
                    BESCalvingDam.DamCalvingDate = BESCalvingDamSubmission.selectSingleNode("DamCalvingDate").text
                    BESCalvingDam.DamCalvingDifficulty = CInt(BESCalvingDamSubmission.selectSingleNode("DamCalvingDifficulty").text)
                    BESCalvingDam.DamID = BESCalvingDamSubmission.selectSinglenode("DamID").text
                    BESCalvingDam.DamMalpresentation = BESCalvingDamSubmission.selectSingleNode("DamMalpresentation").text
                    BESCalvingDam.DamSelfCalved = BESCalvingDamSubmission.selectSingleNode("DamSelfCalved").text
                    BESCalvingDam.DamVetAssisted = BESCalvingDamSubmission.selectSingleNode("DamVetAssisted").text
                    BESCalving.BESCalvingDam = BESCalvingDam
                    ' The calving's RecordID is taken from the dam node, and each dam node found
                    ' replaces the BESCalvingDam and RecordID set by the one before.
                    BESCalving.RecordID = BESCalvingDamSubmission.selectSingleNode("RecordID").text

                Next

                'Read Calf Information.
                'A Calving can have from 0 to a specified number of Calves.
                'The Calves are children of the root BESCalving object
                Dim BESCalvingCalfSubmissions As IXMLDOMNodeList = BESCalvingSubmission.selectNodes("BESCalvingCalf")

                ' With no calf nodes the upper bound is -1, which gives an empty array, so a
                ' calving with no calves is still sent.
                Dim BESCalvingCalf(BESCalvingCalfSubmissions.length - 1) As BESCalvingCalf_Structure

                CalfNumber = 0
                For Each BESCalvingCalfSubmission In BESCalvingCalfSubmissions
                    Dim calf As New BESCalvingCalf_Structure
                    calf.CalfID = BESCalvingCalfSubmission.selectSingleNode("CalfID").text
                    calf.CalfSireID = BESCalvingCalfSubmission.selectSingleNode("CalfSireID").text()
                    calf.CalfSize = CInt(BESCalvingCalfSubmission.selectSingleNode("CalfSize").text())
                    calf.CalfVigour = CInt(BESCalvingCalfSubmission.selectSingleNode("CalfVigour").text())

                    BESCalvingCalf(CalfNumber) = calf
                    CalfNumber += 1
                Next
                BESCalving.BESCalvingCalf = BESCalvingCalf

                ' Create the apiClient object
                Dim api_client = BuildApiClient()

                'Create the CreateBESCalvingRequest Object
                Dim req_Create_BESCalving As New CreateBESCalvingRequest_Structure
                'Apply the abstract from the SetBasicRequestDetails to the request
                SetBasicRequestDetails(DirectCast(req_Create_BESCalving, AbstractRequest_Structure))

                ''Apply the BESCalving to the request
                req_Create_BESCalving.BESCalving = BESCalving
                ' Notifications are only updated once the call returns. If it throws, the rows
                ' keep their previous status and the loop moves on to the next submission. A
                ' MessageSecurityException also writes its inner message (else its own) to REPLY.XML.
                Try
                    'Call the CreateBESCalving Function in ScotEID
                    Dim reply As CreateBESCalvingResponse_Structure = api_client.CreateBESCalving(req_Create_BESCalving)

                    ' Dams are marked as type 1 with the sequence from the file, and calves as
                    ' type 0 with sequence 1. All of them get the RecordID returned for this
                    ' calving.
                    For Each BESCalvingDamSubmission In BESCalvingDamSubmissions
                        Update_Notifications(CInt(BESCalvingDamSubmission.selectSingleNode("DamAnimalNo").text), 1, CShort(BESCalvingDamSubmission.selectSingleNode("DamSequence").text), Today, CInt(reply.RecordID))
                    Next
                    For Each BESCalvingCalfSubmission In BESCalvingCalfSubmissions
                        Update_Notifications(CInt(BESCalvingCalfSubmission.selectSingleNode("CalfAnimalNo").text), 0, 1, Today, CInt(reply.RecordID))
                    Next

                Catch ex As MessageSecurityException
                    Update_ServiceModelException(If(ex.InnerException, ex).Message)
                Catch ex As Exception
                End Try
            Next
        End If
    End Sub

    Sub CreateBESDisposal(FileName As String)

        'Load the Document
        If LoadXML(FileName) Then

            'Load the Reason List variable
            Load_ReasonList()

            'Extract Nodes via Xpath
            Dim BESDisposalSubmissions As IXMLDOMNodeList = Document.selectNodes(XPATH_REQUEST & "api:CreateBESDisposalRequest/BESDisposal")

            'Loop through each of the Submission Children
            For Each BESDisposalSubmission In BESDisposalSubmissions

                'Create a single object for each result.
                Dim BESDisposal As New BESDisposal_Structure

                BESDisposal.AnimalID = BESDisposalSubmission.selectSingleNode("AnimalID").text
                ' Reason_List holds one two-character slot per disposal reason, so InStr's 1-based
                ' position minus one, halved, is the slot index used as the BESDisposalCode_Type
                ' value. For example, a code found at position 5 gives (5 - 1) / 2 = 2. This only
                ' lines up if the enum order matches the BES Ref No order used in Load_ReasonList.
                BESDisposal.DisposalCode = {CType(Int((InStr(1, Reason_List, CStr(BESDisposalSubmission.selectSingleNode("DisposalCode").text)) - 1) / 2), BESDisposalCode_Type)}
                BESDisposal.DisposalDate = CDate(BESDisposalSubmission.selectSingleNode("DisposalDate").text)
                BESDisposal.RecordID = BESDisposalSubmission.selectSingleNode("RecordID").text

                'Create the apiClient object
                Dim api_client = BuildApiClient()

                'Create the CreateBESDisposalRequest Object
                Dim req_Create_BESDisposal As New CreateBESDisposalRequest_Structure
                'Apply the abstract from the SetBasicRequestDetails to the request
                SetBasicRequestDetails(DirectCast(req_Create_BESDisposal, AbstractRequest_Structure))

                ''Apply the BESDisposal to the request
                req_Create_BESDisposal.BESDisposal = BESDisposal
                ' A failed call leaves the notification untouched and processing continues with
                ' the next disposal.
                Try
                    'Call the CreateBESDisposal Function in ScotEID
                    Dim reply As CreateBESDisposalResponse_Structure = api_client.CreateBESDisposal(req_Create_BESDisposal)

                    ' AnimalNo text is converted to Integer implicitly. Disposals are recorded as
                    ' type 2 with sequence 1.
                    Update_Notifications(BESDisposalSubmission.selectSingleNode("AnimalNo").text, 2, 1, Today, CInt(reply.RecordID))

                Catch ex As MessageSecurityException
                    Update_ServiceModelException(If(ex.InnerException, ex).Message)
                Catch ex As Exception
                End Try

            Next
        End If
    End Sub

    Sub CreateBESWeighing(FileName As String)

        'Load the Document
        If LoadXML(FileName) Then

            'Extract Nodes via Xpath
            Dim BESWeighingSubmissions As IXMLDOMNodeList = Document.selectNodes(XPATH_REQUEST & "api:CreateBESWeighingRequest/BESWeight")

            'Loop through each of the Submission Children
            For Each BESWeighingSubmission In BESWeighingSubmissions

                'Create a single object for each result.
                Dim BESWeighing As New BESWeight_Structure

                BESWeighing.AnimalID = BESWeighingSubmission.selectSingleNode("AnimalID").text
                BESWeighing.CreepFed = BESWeighingSubmission.selectSingleNode("CreepFed").text
                BESWeighing.RecordID = BESWeighingSubmission.selectSingleNode("RecordID").text
                BESWeighing.WeighDate = BESWeighingSubmission.selectSingleNode("WeightDate").text
                BESWeighing.Weight = BESWeighingSubmission.selectSingleNode("Weight").text
                BESWeighing.WeightType = BESWeighingSubmission.selectSingleNode("WeightType").text


                'Create the apiClient object
                Dim api_client = BuildApiClient()

                'Create the CreateBESWeightRequest Object
                Dim req_Create_BESWeighing As New CreateBESWeightRequest_Structure
                'Apply the abstract from the SetBasicRequestDetails to the request
                SetBasicRequestDetails(DirectCast(req_Create_BESWeighing, AbstractRequest_Structure))

                ''Apply the BESWeighing to the request
                req_Create_BESWeighing.BESWeight = BESWeighing
                ' A failed call leaves the notification untouched and processing continues with
                ' the next weighing.
                Try
                    'Call the CreateBESWeight Function in ScotEID
                    Dim reply As CreateBESWeightResponse_Structure = api_client.CreateBESWeight(req_Create_BESWeighing)

                    ' Weighings are recorded as type 3 using the Sequence from the file, so
                    ' several weighings of one animal stay as separate rows.
                    Update_Notifications(CInt(BESWeighingSubmission.selectSingleNode("AnimalNo").text), 3,
                                         CShort(BESWeighingSubmission.selectSingleNode("Sequence").text), Today, CInt(reply.RecordID))

                Catch ex As MessageSecurityException
                    Update_ServiceModelException(If(ex.InnerException, ex).Message)
                Catch ex As Exception
                End Try
            Next

        End If
    End Sub

    Sub CreateSMCattleAllocations(FileName As String)

        Dim x As Short

        'Load the Document
        If LoadXML(FileName) Then

            'Extract Nodes via Xpath
            Dim CattleAllocationSubmissions As IXMLDOMNodeList = Document.selectNodes(XPATH_REQUEST & "api:SMAllocateCattleRequest/Allocations")

            'Loop through each of the Submission Children
            For Each CattleAllocationSubmission In CattleAllocationSubmissions

                'Get the CattleAllocation Submission Nodes
                Dim CattleAllocations As IXMLDOMNodeList = CattleAllocationSubmission.selectNodes("Allocation")

                'Loop through each of the Events
                Dim Allocation(CattleAllocations.length - 1) As SMAllocation_Structure
                Dim UserReference(CattleAllocations.length - 1) As String
                x = 0

                For Each CattleAllocation In CattleAllocations
                    Dim Alloc As New SMAllocation_Structure

                    Alloc.Row = CattleAllocation.getAttribute("Row").ToString
                    Alloc.AnimalID = CattleAllocation.getAttribute("AnimalID").ToString
                    Alloc.InitialCPH = CattleAllocation.getAttribute("InitialCPH").ToString
                    UserReference(CInt(x)) = CattleAllocation.getAttribute("UserReference").ToString
                    Allocation(CInt(x)) = Alloc
                    x += 1
                Next

                ' Create the apiClient object
                Dim api_client = BuildApiClient()

                'Create the SMAllocateCattleRequest Object
                Dim req_SM_Allocate_Cattle_Request As New SMAllocateCattleRequest_Structure
                'Apply the abstract from the SetBasicRequestDetails to the request
                SetBasicRequestDetails(DirectCast(req_SM_Allocate_Cattle_Request, AbstractRequest_Structure))

                ''Apply the Allocations to the request
                req_SM_Allocate_Cattle_Request.Allocations = Allocation
                Try
                    'Call the SMAllocateCattle Function in ScotEID
                    Dim reply As SMAllocateCattleResponse_Structure = api_client.SMAllocateCattle(req_SM_Allocate_Cattle_Request)

                    'Update the Notification Table
                    For x = 0 To UBound(UserReference)
                        If reply.Results(x).Status.ToString = "success" Then
                            ' UserReference carries the animal number in its first 10 characters
                            ' and the sequence in characters 11 to 20. Val skips padding spaces,
                            ' so "       123         2" gives animal 123 and sequence 2.
                            ' Results(x) is paired with UserReference(x) by index, so this relies
                            ' on the reply listing results in submission order.
                            Update_Notifications(CInt(VB.Val(VB.Left(UserReference(x), 10))), 5, CShort(VB.Val(Mid(UserReference(x), 11, 10))), Today, reply.Results(x).Row)
                        End If
                    Next

                Catch ex As ServiceModel.Security.MessageSecurityException
                    Update_ServiceModelException(If(ex.InnerException, ex).Message)
                Catch ex As Exception
                End Try

            Next

        End If

    End Sub

    Sub CreateSMCattleMovements(FileName As String)

        Dim x As Short

        'Load the Document
        If LoadXML(FileName) Then

            'Extract Nodes via Xpath
            Dim CattleMovementSubmissions As IXMLDOMNodeList = Document.selectNodes(XPATH_REQUEST & "api:SMCreateCattleMovementsRequest/Movements")

            'Loop through each of the Submission Children
            For Each CattleMovementSubmission In CattleMovementSubmissions

                'Get the CattleMovement Submission Nodes
                Dim CattleMovements As IXMLDOMNodeList = CattleMovementSubmission.selectNodes("Movement")

                'Loop through each of the Events
                Dim CattleMovement(CattleMovements.length - 1) As CattleMovement_Structure
                Dim UserReference(CattleMovements.length - 1) As String
                x = 0

                For Each CattleMovementNode In CattleMovements
                    Dim Movement As New CattleMovement_Structure

                    Movement.Row = CattleMovementNode.getAttribute("Row").ToString
                    Movement.AnimalID = CattleMovementNode.getAttribute("AnimalID").ToString
                    Movement.DepartureLocation = CattleMovementNode.getAttribute("DepartureLocation").ToString
                    Movement.DestinationLocation = CattleMovementNode.getAttribute("DestinationLocation").ToString
                    Movement.MoveDate = CDate(CattleMovementNode.getAttribute("MoveDate").ToString)
                    UserReference(CInt(x)) = CattleMovementNode.getAttribute("UserReference").ToString
                    CattleMovement(CInt(x)) = Movement
                    x += 1
                Next

                ' Create the apiClient object
                Dim api_client = BuildApiClient()

                'Create the SMCreateCattleMovementsRequest Object
                Dim req_SM_Movement As New SMCreateCattleMovementsRequest_Structure
                'Apply the abstract from the SetBasicRequestDetails to the request
                SetBasicRequestDetails(DirectCast(req_SM_Movement, AbstractRequest_Structure))

                ''Apply the CattleMovement to the request
                req_SM_Movement.Movements = CattleMovement
                Try
                    'Call the SMCreateCattleMovements Function in ScotEID
                    Dim reply As SMCreateCattleMovementsResponse_Structure = api_client.SMCreateCattleMovements(req_SM_Movement)

                    'Update the Notification Table
                    For x = 0 To UBound(UserReference)
                        If reply.Results(x).Status.ToString = "success" Then
                            ' This uses the same UserReference layout and event type 5 as
                            ' allocations. MovementReference must be entirely numeric, because it
                            ' is stored as the integer Ref No.
                            Update_Notifications(CInt(VB.Val(VB.Left(UserReference(x), 10))), 5, CShort(VB.Val(Mid(UserReference(x), 11, 10))), Today, CInt(reply.Results(x).MovementReference))
                        End If
                    Next

                Catch ex As ServiceModel.Security.MessageSecurityException
                    Update_ServiceModelException(If(ex.InnerException, ex).Message)
                Catch ex As Exception
                End Try

            Next

        End If

    End Sub

    Sub CreateSMECattleDeaths(FileName As String)

        Dim x As Short

        'Load the Document
        If LoadXML(FileName) Then

            'Extract Nodes via Xpath
            Dim SMECattleDeathsSubmissions As IXMLDOMNodeList = Document.selectNodes(XPATH_REQUEST & "api:SMECreateCattleDeathsRequest/CattleDeaths")

            'Loop through each of the Submission Children
            For Each SMECattleDeathsSubmission In SMECattleDeathsSubmissions

                'Get the SMECattleDeaths Submission Nodes
                Dim SMECattleDeaths As IXMLDOMNodeList = SMECattleDeathsSubmission.selectNodes("CattleDeath")

                'Loop through each of the Events
                Dim CattleDeath(SMECattleDeaths.length - 1) As CattleDeath_Structure
                Dim UserReference(SMECattleDeaths.length - 1) As String
                x = 0

                For Each SMECattleDeath In SMECattleDeaths
                    Dim C_Death As New CattleDeath_Structure

                    C_Death.Row = SMECattleDeath.getAttribute("Row").ToString
                    C_Death.AnimalID = SMECattleDeath.getAttribute("AnimalID").ToString
                    C_Death.MainCPH = SMECattleDeath.getAttribute("MainCPH").ToString
                    C_Death.DateOfDeath = CDate(SMECattleDeath.getAttribute("DateOfDeath").ToString)
                    UserReference(CInt(x)) = SMECattleDeath.getAttribute("UserReference").ToString
                    CattleDeath(CInt(x)) = C_Death
                    x += 1
                Next

                ' Create the apiClient object
                Dim api_client = BuildApiClient(".smp")

                'Create the SMECreateCattleDeathsRequest_Structure Object
                Dim req_SME_Movement As New SMECreateCattleDeathsRequest_Structure
                'Apply the abstract from the SetBasicRequestDetails to the request
                SetBasicRequestDetails(DirectCast(req_SME_Movement, AbstractRequest_Structure))

                ''Apply the CattleDeaths to the request
                req_SME_Movement.CattleDeaths = CattleDeath
                Try
                    'Call the SMECreateCattleDeaths Function in ScotEID
                    Dim reply As SMECreateCattleDeathsResponse_Structure = api_client.SMECreateCattleDeaths(req_SME_Movement)

                    'Update the Notification Table
                    For x = 0 To UBound(UserReference)
                        If reply.Results(x).Status.ToString = "success" Then
                            ' Deaths are recorded as type 7 with a fixed sequence of 1, so only
                            ' the animal-number part of UserReference is read. Only the last five
                            ' characters of MovementReference are kept, and they must be numeric
                            ' for CInt.
                            Update_Notifications(CInt(VB.Val(VB.Left(UserReference(x), 10))), 7, 1, Today, CInt(VB.Right(reply.Results(x).MovementReference, 5)))
                        End If
                    Next

                Catch ex As MessageSecurityException
                    Update_ServiceModelException(If(ex.InnerException, ex).Message)
                Catch ex As Exception
                End Try

            Next

        End If

    End Sub

    Sub CreateSMECattleMovements(FileName As String)

        Dim x As Short

        'Load the Document
        If LoadXML(FileName) Then

            'Extract Nodes via Xpath
            Dim SMECattleMovementSubmissions As IXMLDOMNodeList = Document.selectNodes(XPATH_REQUEST & "api:SMECreateCattleMovementsRequest/Movements")

            'Loop through each of the Submission Children
            For Each SMECattleMovementSubmission In SMECattleMovementSubmissions

                'Get the SMECattleMovement Submission Nodes
                Dim SMECattleMovements As IXMLDOMNodeList = SMECattleMovementSubmission.selectNodes("CattleMovement")

                'Loop through each of the Events
                Dim SMECattleMovement(SMECattleMovements.length - 1) As SMECattleMovement_Structure
                Dim UserReference(SMECattleMovements.length - 1) As String
                x = 0

                For Each SMECattleMovementNode In SMECattleMovements
                    Dim SME_Movement As New SMECattleMovement_Structure

                    SME_Movement.Row = SMECattleMovementNode.getAttribute("Row").ToString
                    SME_Movement.AnimalID = SMECattleMovementNode.getAttribute("AnimalID").ToString
                    SME_Movement.DepartureMainCPH = SMECattleMovementNode.getAttribute("DepartureMainCPH").ToString
                    SME_Movement.DepartureLocation = SMECattleMovementNode.getAttribute("DepartureLocation").ToString
                    SME_Movement.DestinationMainCPH = SMECattleMovementNode.getAttribute("DestinationMainCPH").ToString
                    SME_Movement.DestinationLocation = SMECattleMovementNode.getAttribute("DestinationLocation").ToString
                    SME_Movement.MoveDate = CDate(SMECattleMovementNode.getAttribute("MoveDate").ToString)
                    UserReference(CInt(x)) = SMECattleMovementNode.getAttribute("UserReference").ToString
                    SMECattleMovement(CInt(x)) = SME_Movement
                    x += 1
                Next

                ' Create the apiClient object
                Dim api_client = BuildApiClient(".smp")

                'Create the SMECreateCattleMovementsRequest Object
                Dim req_SME_Movement As New SMECreateCattleMovementsRequest_Structure
                'Apply the abstract from the SetBasicRequestDetails to the request
                SetBasicRequestDetails(DirectCast(req_SME_Movement, AbstractRequest_Structure))

                ''Apply the CattleMovement to the request
                req_SME_Movement.CattleMovements = SMECattleMovement
                Try
                    'Call the SMECreateCattleMovements Function in ScotEID
                    Dim reply As SMECreateCattleMovementsResponse_Structure = api_client.SMECreateCattleMovements(req_SME_Movement)

                    'Update the Notification Table
                    For x = 0 To UBound(UserReference)
                        If reply.Results(x).Status.ToString = "success" Then
                            ' Mid from position 4 drops the first three characters of
                            ' MovementReference, and the rest must be numeric for CInt.
                            Update_Notifications(CInt(VB.Val(VB.Left(UserReference(x), 10))), 5, CShort(VB.Val(Mid(UserReference(x), 11, 10))), Today, CInt(Mid(reply.Results(x).MovementReference, 4)))
                        End If
                    Next

                Catch ex As MessageSecurityException
                    Update_ServiceModelException(If(ex.InnerException, ex).Message)
                Catch ex As Exception
                End Try

            Next

        End If

    End Sub

    Sub CreateSMECattleRegistrations(FileName As String)

        Dim x As Short

        'Load the Document
        If LoadXML(FileName) Then

            'Extract Nodes via Xpath
            Dim SMECattleRegistrationSubmissions As IXMLDOMNodeList = Document.selectNodes(XPATH_REQUEST & "api:SMECreateCattleBirthRegistrationsRequest/CattleBirthRegistrations")

            'Loop through each of the Submission Children
            For Each SMECattleRegistrationSubmission In SMECattleRegistrationSubmissions

                'Get the SMECattleRegistration Submission Nodes
                Dim SMECattleRegistrations As IXMLDOMNodeList = SMECattleRegistrationSubmission.selectNodes("CattleBirthRegistration")

                'Loop through each of the Events
                Dim SMECattleRegistration(SMECattleRegistrations.length - 1) As CattleBirthRegistration_Structure
                Dim UserReference(SMECattleRegistrations.length - 1) As String
                x = 0

                For Each SMECattleRegistrationNode In SMECattleRegistrations
                    Dim SME_Registration As New CattleBirthRegistration_Structure

                    SME_Registration.Row = SMECattleRegistrationNode.getAttribute("Row").ToString
                    SME_Registration.AnimalID = SMECattleRegistrationNode.getAttribute("AnimalID").ToString
                    SME_Registration.MainCPH = SMECattleRegistrationNode.getAttribute("MainCPH").ToString
                    ' The first letter of Sex is looked up in "MF", so "M" becomes 0 and "F"
                    ' becomes 1 in Sex_Type.
                    SME_Registration.Sex = CType(InStr(1, "MF", Left(SMECattleRegistrationNode.getAttribute("Sex").ToString, 1)) - 1, Sex_Type)
                    SME_Registration.DOB = CDate(SMECattleRegistrationNode.getAttribute("DOB").ToString)
                    SME_Registration.AnimalAlias = SMECattleRegistrationNode.getAttribute("AnimalAlias").ToString
                    SME_Registration.BirthCPH = SMECattleRegistrationNode.getAttribute("BirthCPH").ToString
                    SME_Registration.BreedCode = SMECattleRegistrationNode.getAttribute("BreedCode").ToString
                    SME_Registration.DamID = SMECattleRegistrationNode.getAttribute("DamID").ToString
                    SME_Registration.GeneticDamID = SMECattleRegistrationNode.getAttribute("GeneticDamID").ToString
                    SME_Registration.SireID = SMECattleRegistrationNode.getAttribute("SireID").ToString
                    UserReference(x) = SMECattleRegistrationNode.getAttribute("UserReference").ToString
                    SMECattleRegistration(x) = SME_Registration
                    x += 1
                Next

                ' Create the apiClient object
                Dim api_client = BuildApiClient(".smp")

                'Create the SMECreateCattleBirthRegistrationsRequest Object
                Dim req_SME_Movement As New SMECreateCattleBirthRegistrationsRequest_Structure
                'Apply the abstract from the SetBasicRequestDetails to the request
                SetBasicRequestDetails(DirectCast(req_SME_Movement, AbstractRequest_Structure))

                'Apply the CattleBirthRegistrations to the request
                req_SME_Movement.CattleBirthRegistrations = SMECattleRegistration
                Try
                    'Call the SMECreateCattleBirthRegistrations Function in ScotEID
                    Dim reply As SMECreateCattleBirthRegistrationsResponse_Structure = api_client.SMECreateCattleBirthRegistrations(req_SME_Movement)

                    'Update the Notification Table
                    For x = 0 To UBound(UserReference)
                        If reply.Results(x).Status.ToString = "success" Then
                            ' Birth registrations are recorded as type 6 with a fixed sequence of
                            ' 1. The last five characters of MovementReference become the Ref No.
                            Update_Notifications(CInt(VB.Val(VB.Left(UserReference(x), 10))), 6, 1, Today, CInt(VB.Right(reply.Results(x).MovementReference, 5)))
                        End If
                    Next

                Catch ex As MessageSecurityException
                    Update_ServiceModelException(If(ex.InnerException, ex).Message)
                Catch ex As Exception
                End Try

            Next

        End If

    End Sub

    Private Sub Load_ReasonList()
        ' The ORDER BY sets each code's position in Reason_List, and that position becomes the
        ' disposal code sent, so the order must not change.
        Reasons.Open("SELECT * FROM [Disposal Reasons] ORDER BY [BES Ref No]", cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)
        Do While Not Reasons.EOF
            ' LSet pads or cuts every code to exactly two characters, so each reason takes a fixed
            ' slot and the slot number equals the row's place in the query result.
            Reason_List = Reason_List & Strings.LSet(Reasons.Fields("Code").Value, 2)
            Reasons.MoveNext()
        Loop
        ' Reasons is a module-level recordset, so it has to be closed here before it can be opened
        ' again on the next call.
        Reasons.Close()
    End Sub

    Private Function LoadXML(FileName As String) As Boolean
        ' Document is shared by every submission routine, and each load replaces its content. Node
        ' lists taken from it belong to the file most recently loaded.
        LoadXML = True
        Try
            ' No schema or DTD validation is done, so the file only has to be well-formed.
            ' Whitespace nodes are kept, which means element text is read exactly as written.
            Document.validateOnParse = False
            Document.preserveWhiteSpace = True
            ' load answers False, not an exception, for a missing or malformed file.
            If Not Document.load(FileName) Then Throw New IO.InvalidDataException(FileName)

        Catch ex As Exception
            MessageBox.Show("There was a error loading this Submission.", "ScotEID Submissions", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            LoadXML = False
        End Try
    End Function

    ''' <summary>
    ''' This returns NoOfTabs tab characters for indenting REPLY.XML, so 3 gives three tabs.
    ''' </summary>
    Private Function Set_Tabs(ByVal NoOfTabs As Short) As String
        Return New String(ControlChars.Tab, NoOfTabs)
    End Function


    'Name: SetBasicRequestDetails
    'Function Takes value for each of the root Elements Accross all functions and ensures the 
    'variables are set in one place
    Sub SetBasicRequestDetails(ByRef request As AbstractRequest_Structure)
        ' Every request type is passed in through a cast to AbstractRequest_Structure. The values
        ' reach the caller's request because the cast refers to the same object, not because of
        ' ByRef.
        request.ApplicationName = APP_NAME
        request.ApplicationVersion = Get_AppNumber()
        request.ApplicationKey = "YOUR_SCOTEID_APPLICATION_KEY"
        request.SchemaVersion = "1.7.6"
        ' The timestamp is taken as each request is built, just before its call is made.
        request.Timestamp = DateTime.Now
    End Sub

    ''' <summary>
    ''' This inserts or updates the row keyed on Animal Number, Type and Sequence, then sets Status
    ''' to 1 to mark it submitted. The type codes used in this module are: 0 calf, 1 dam, 2
    ''' disposal, 3 weighing, 5 allocation or movement, 6 birth registration, 7 death.
    ''' </summary>
    Friend Sub Update_Notifications(Animal_Number As Integer, Event_Type As Short, Sequence As Short, Date_Submitted As Date, Ref_No As Integer)

        Dim SQL_String As String

        SQL_String = "SELECT * FROM [Notifications] WHERE [Animal Number] = " & Animal_Number
        SQL_String = SQL_String & " AND [Type] = " & Event_Type & " AND [Sequence] = " & Sequence

        Notifications.Open(SQL_String, cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)
        If Notifications.EOF Then
            Notifications.AddNew()
            Notifications.Fields("Animal Number").Value = Animal_Number
            Notifications.Fields("Type").Value = Event_Type
            Notifications.Fields("Sequence").Value = Sequence
            ' Only new rows get a blank 30-character Comment, so comments on existing rows are
            ' kept.
            Notifications.Fields("Comment").Value = Space(30)
        End If

        Notifications.Fields("Status").Value = 1
        Notifications.Fields("Date Submitted").Value = Date_Submitted
        Notifications.Fields("Ref No").Value = Ref_No
        Notifications.Update()
        ' Notifications is module-level and must be closed so that the next call can open it
        ' again.
        Notifications.Close()

    End Sub

    ''' <summary>
    ''' This writes a SOAP fault envelope with faultcode Client around the given message, so the
    ''' fault can be read like a service reply.
    ''' </summary>
    Private Sub Update_ServiceModelException(FaultString As String)

        Dim FileNo As Short = FreeFile()

        ' Output mode replaces any existing REPLY.XML, so only the most recent fault is kept.
        FileOpen(FileNo, TEMP_PATH & "REPLY.XML", OpenMode.Output)
        PrintLine(FileNo, "<SOAP-ENV:Envelope xmlns:SOAP-ENV=""http://schemas.xmlsoap.org/soap/envelope/"" xmlns:ns1=""http://api.scoteid.com/api/"">")
        PrintLine(FileNo, Set_Tabs(1) & "<s:Header xmlns:s=""http://schemas.xmlsoap.org/soap/envelope/"" />")
        PrintLine(FileNo, Set_Tabs(1) & "<SOAP-ENV:Body>")
        PrintLine(FileNo, Set_Tabs(2) & "<SOAP-ENV:Fault>")
        PrintLine(FileNo, Set_Tabs(3) & "<faultcode>SOAP-ENV:Client</faultcode>")
        PrintLine(FileNo, Set_Tabs(3) & "<faultstring>" & FaultString & "</faultstring>")
        PrintLine(FileNo, Set_Tabs(2) & "</SOAP-ENV:Fault>")
        PrintLine(FileNo, Set_Tabs(1) & "</SOAP-ENV:Body>")
        PrintLine(FileNo, "</SOAP-ENV:Envelope>")
        FileClose(FileNo)

    End Sub

End Module
