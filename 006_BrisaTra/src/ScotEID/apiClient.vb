' Gives the program a typed client for the ScotEID api service contract, with two entry points for
' every remote operation. The interface implementation hands a whole request message to the
' channel owned by System.ServiceModel.ClientBase. The public method bearing the operation's own
' name wraps a _Structure body in a new request message, calls that interface member through Me,
' and returns the body of the response message. All operations share one channel per client
' instance, which ClientBase opens on first use, with endpoint and binding fixed by the
' constructor chosen. No call order is enforced and no channel exception is caught.
Option Strict On
Option Explicit On


Namespace ScotEID
    
    ''' <summary>
    ''' Option Strict On above forces every conversion here to be explicit, which is why the
    ''' wrappers cast Me with CType. DebuggerStepThroughAttribute makes the debugger step over these
    ''' members rather than into them, so tracing a call is easier from the caller's side. The
    ''' generic argument of ClientBase ties its Channel property to the api interface, which is why
    ''' MyBase.Channel exposes exactly the operation names this class implements. The class declares
    ''' no fields, so all per-instance state lives in ClientBase.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class apiClient
        Inherits System.ServiceModel.ClientBase(Of BrisaTra.ScotEID.api)
        Implements BrisaTra.ScotEID.api
        
        ''' <summary>
        ''' Reads the client endpoint configured for the api contract from the application
        ''' configuration. ClientBase fails if it finds no such endpoint, or more than one, because
        ''' it cannot choose between them.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Selects the client endpoint element whose name matches endpointConfigurationName and
        ''' takes binding, address and behaviours from it; a name with no matching element fails at
        ''' construction, before any call is made.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' Keeps binding and behaviours from the named endpoint element but replaces its address
        ''' with remoteAddress, which must parse as an absolute URI, so one configuration entry can
        ''' be pointed at different servers.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Same as the string overload for callers that already hold an EndpointAddress, for
        ''' example one that carries an identity or address headers along with the URI.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Builds the client entirely in code without reading configuration. The binding must suit
        ''' the address scheme, for example an https address needs a binding with transport
        ''' security, or the channel cannot be created.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Explicit implementation of the contract member under a prefixed name, leaving the plain
        ''' name free for the body-level overload below. EditorBrowsable Advanced hides it from
        ''' default IntelliSense lists, yet it stays callable directly or through an api reference
        ''' when the caller needs the full message wrapper.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ScotEID_api_CreateBESCalving(ByVal request As BrisaTra.ScotEID.CreateBESCalvingRequest) As BrisaTra.ScotEID.CreateBESCalvingResponse Implements BrisaTra.ScotEID.api.CreateBESCalving
            ' ClientBase creates and opens MyBase.Channel on first access and reuses it
            ' afterwards, so serialization errors, transport failures, timeouts and service faults
            ' all surface as exceptions from this line and pass straight back to the caller.
            Return MyBase.Channel.CreateBESCalving(request)
        End Function
        
        ''' <summary>
        ''' Body-level entry point: the caller supplies only the request _Structure and receives
        ''' only the response _Structure, never handling the message types. The argument is not
        ''' checked, so Nothing is placed in the message as it is and left to the serializer and the
        ''' service.
        ''' </summary>
        Public Function CreateBESCalving(ByVal CreateBESCalvingRequest1 As BrisaTra.ScotEID.CreateBESCalvingRequest_Structure) As BrisaTra.ScotEID.CreateBESCalvingResponse_Structure
            ' A new request message is made on each call and kept in a local, so repeated calls
            ' never share wrapper objects.
            Dim inValue As BrisaTra.ScotEID.CreateBESCalvingRequest = New BrisaTra.ScotEID.CreateBESCalvingRequest()
            inValue.CreateBESCalvingRequest1 = CreateBESCalvingRequest1
            ' The cast to the api interface is what reaches ScotEID_api_CreateBESCalving: no
            ' member of this class named CreateBESCalving accepts the message type, so calling it
            ' on Me with inValue would not compile under Option Strict. Going through the
            ' interface also keeps a single path to the channel for both entry points.
            Dim retVal As BrisaTra.ScotEID.CreateBESCalvingResponse = CType(Me,BrisaTra.ScotEID.api).CreateBESCalving(inValue)
            ' Only the body is handed back; anything else the response message holds is dropped
            ' here. If the channel returned Nothing, this read would throw NullReferenceException,
            ' while a Nothing body is returned to the caller unchanged.
            Return retVal.CreateBESCalvingResponse1
        End Function
        
        ''' <summary>
        ''' Message-level DeleteBESCalving: the DeleteBESCalvingRequest goes to the shared channel
        ''' exactly as the caller built it.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ScotEID_api_DeleteBESCalving(ByVal request As BrisaTra.ScotEID.DeleteBESCalvingRequest) As BrisaTra.ScotEID.DeleteBESCalvingResponse Implements BrisaTra.ScotEID.api.DeleteBESCalving
            Return MyBase.Channel.DeleteBESCalving(request)
        End Function
        
        ''' <summary>
        ''' Body-level DeleteBESCalving uses the same channel as CreateBESCalving. Once a channel
        ''' call has faulted that channel, later calls through the same instance fail as well, so a
        ''' faulted client has to be replaced rather than reused.
        ''' </summary>
        Public Function DeleteBESCalving(ByVal DeleteBESCalvingRequest1 As BrisaTra.ScotEID.DeleteBESCalvingRequest_Structure) As BrisaTra.ScotEID.DeleteBESCalvingResponse_Structure
            Dim inValue As BrisaTra.ScotEID.DeleteBESCalvingRequest = New BrisaTra.ScotEID.DeleteBESCalvingRequest()
            inValue.DeleteBESCalvingRequest1 = DeleteBESCalvingRequest1
            Dim retVal As BrisaTra.ScotEID.DeleteBESCalvingResponse = CType(Me,BrisaTra.ScotEID.api).DeleteBESCalving(inValue)
            Return retVal.DeleteBESCalvingResponse1
        End Function
        
        ''' <summary>
        ''' Message-level GetBESCalvings. The prefixed name keeps it apart from the body-level
        ''' GetBESCalvings below, which takes a different parameter type.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ScotEID_api_GetBESCalvings(ByVal request As BrisaTra.ScotEID.GetBESCalvingsRequest) As BrisaTra.ScotEID.GetBESCalvingsResponse Implements BrisaTra.ScotEID.api.GetBESCalvings
            Return MyBase.Channel.GetBESCalvings(request)
        End Function
        
        ''' <summary>
        ''' Query wrapper for GetBESCalvings. The GetBESCalvingsResponse_Structure returned is
        ''' whatever the channel deserialized; nothing here filters, sorts or checks it.
        ''' </summary>
        Public Function GetBESCalvings(ByVal GetBESCalvingsRequest1 As BrisaTra.ScotEID.GetBESCalvingsRequest_Structure) As BrisaTra.ScotEID.GetBESCalvingsResponse_Structure
            Dim inValue As BrisaTra.ScotEID.GetBESCalvingsRequest = New BrisaTra.ScotEID.GetBESCalvingsRequest()
            inValue.GetBESCalvingsRequest1 = GetBESCalvingsRequest1
            ' Calling through CType(Me, api) rather than MyBase.Channel directly means that
            ' anything later added to ScotEID_api_GetBESCalvings also applies to this overload.
            Dim retVal As BrisaTra.ScotEID.GetBESCalvingsResponse = CType(Me,BrisaTra.ScotEID.api).GetBESCalvings(inValue)
            Return retVal.GetBESCalvingsResponse1
        End Function
        
        ''' <summary>
        ''' Sends a CreateBESWeightRequest message on the shared channel and returns the complete
        ''' response message rather than only its body.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ScotEID_api_CreateBESWeight(ByVal request As BrisaTra.ScotEID.CreateBESWeightRequest) As BrisaTra.ScotEID.CreateBESWeightResponse Implements BrisaTra.ScotEID.api.CreateBESWeight
            Return MyBase.Channel.CreateBESWeight(request)
        End Function
        
        ''' <summary>
        ''' Body-level CreateBESWeight: one new CreateBESWeightRequest per call, dispatched through
        ''' the interface member above, with CreateBESWeightResponse1 taken from the reply.
        ''' </summary>
        Public Function CreateBESWeight(ByVal CreateBESWeightRequest1 As BrisaTra.ScotEID.CreateBESWeightRequest_Structure) As BrisaTra.ScotEID.CreateBESWeightResponse_Structure
            Dim inValue As BrisaTra.ScotEID.CreateBESWeightRequest = New BrisaTra.ScotEID.CreateBESWeightRequest()
            inValue.CreateBESWeightRequest1 = CreateBESWeightRequest1
            Dim retVal As BrisaTra.ScotEID.CreateBESWeightResponse = CType(Me,BrisaTra.ScotEID.api).CreateBESWeight(inValue)
            Return retVal.CreateBESWeightResponse1
        End Function
        
        ''' <summary>
        ''' Message-level DeleteBESWeight. As with the other message-level members, no exception
        ''' from the channel is caught or translated here.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ScotEID_api_DeleteBESWeight(ByVal request As BrisaTra.ScotEID.DeleteBESWeightRequest) As BrisaTra.ScotEID.DeleteBESWeightResponse Implements BrisaTra.ScotEID.api.DeleteBESWeight
            Return MyBase.Channel.DeleteBESWeight(request)
        End Function
        
        ''' <summary>
        ''' Wraps DeleteBESWeightRequest1 in its message, sends it through the api interface and
        ''' returns DeleteBESWeightResponse1; the caller learns the outcome only from that body or
        ''' from a thrown exception.
        ''' </summary>
        Public Function DeleteBESWeight(ByVal DeleteBESWeightRequest1 As BrisaTra.ScotEID.DeleteBESWeightRequest_Structure) As BrisaTra.ScotEID.DeleteBESWeightResponse_Structure
            Dim inValue As BrisaTra.ScotEID.DeleteBESWeightRequest = New BrisaTra.ScotEID.DeleteBESWeightRequest()
            inValue.DeleteBESWeightRequest1 = DeleteBESWeightRequest1
            Dim retVal As BrisaTra.ScotEID.DeleteBESWeightResponse = CType(Me,BrisaTra.ScotEID.api).DeleteBESWeight(inValue)
            Return retVal.DeleteBESWeightResponse1
        End Function
        
        ''' <summary>
        ''' Message-level GetBESWeights, hidden from default IntelliSense by EditorBrowsable
        ''' Advanced but still reachable through the api interface.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ScotEID_api_GetBESWeights(ByVal request As BrisaTra.ScotEID.GetBESWeightsRequest) As BrisaTra.ScotEID.GetBESWeightsResponse Implements BrisaTra.ScotEID.api.GetBESWeights
            Return MyBase.Channel.GetBESWeights(request)
        End Function
        
        ''' <summary>
        ''' Body-level GetBESWeights. The class keeps no state of its own, so this call needs no
        ''' earlier call on the same instance beyond a working channel.
        ''' </summary>
        Public Function GetBESWeights(ByVal GetBESWeightsRequest1 As BrisaTra.ScotEID.GetBESWeightsRequest_Structure) As BrisaTra.ScotEID.GetBESWeightsResponse_Structure
            Dim inValue As BrisaTra.ScotEID.GetBESWeightsRequest = New BrisaTra.ScotEID.GetBESWeightsRequest()
            inValue.GetBESWeightsRequest1 = GetBESWeightsRequest1
            Dim retVal As BrisaTra.ScotEID.GetBESWeightsResponse = CType(Me,BrisaTra.ScotEID.api).GetBESWeights(inValue)
            Return retVal.GetBESWeightsResponse1
        End Function
        
        ''' <summary>
        ''' Message-level CreateBESDisposal: the request reaches MyBase.Channel exactly as the
        ''' caller built it.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ScotEID_api_CreateBESDisposal(ByVal request As BrisaTra.ScotEID.CreateBESDisposalRequest) As BrisaTra.ScotEID.CreateBESDisposalResponse Implements BrisaTra.ScotEID.api.CreateBESDisposal
            Return MyBase.Channel.CreateBESDisposal(request)
        End Function
        
        ''' <summary>
        ''' Body-level CreateBESDisposal builds the CreateBESDisposalRequest wrapper itself and
        ''' returns only CreateBESDisposalResponse1 to the caller.
        ''' </summary>
        Public Function CreateBESDisposal(ByVal CreateBESDisposalRequest1 As BrisaTra.ScotEID.CreateBESDisposalRequest_Structure) As BrisaTra.ScotEID.CreateBESDisposalResponse_Structure
            Dim inValue As BrisaTra.ScotEID.CreateBESDisposalRequest = New BrisaTra.ScotEID.CreateBESDisposalRequest()
            inValue.CreateBESDisposalRequest1 = CreateBESDisposalRequest1
            Dim retVal As BrisaTra.ScotEID.CreateBESDisposalResponse = CType(Me,BrisaTra.ScotEID.api).CreateBESDisposal(inValue)
            Return retVal.CreateBESDisposalResponse1
        End Function
        
        ''' <summary>
        ''' Explicit implementation of api.DeleteBESDisposal that forwards the message to the shared
        ''' channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ScotEID_api_DeleteBESDisposal(ByVal request As BrisaTra.ScotEID.DeleteBESDisposalRequest) As BrisaTra.ScotEID.DeleteBESDisposalResponse Implements BrisaTra.ScotEID.api.DeleteBESDisposal
            Return MyBase.Channel.DeleteBESDisposal(request)
        End Function
        
        ''' <summary>
        ''' Body-level DeleteBESDisposal: wrap the argument, call through the api interface, then
        ''' unwrap DeleteBESDisposalResponse1.
        ''' </summary>
        Public Function DeleteBESDisposal(ByVal DeleteBESDisposalRequest1 As BrisaTra.ScotEID.DeleteBESDisposalRequest_Structure) As BrisaTra.ScotEID.DeleteBESDisposalResponse_Structure
            Dim inValue As BrisaTra.ScotEID.DeleteBESDisposalRequest = New BrisaTra.ScotEID.DeleteBESDisposalRequest()
            inValue.DeleteBESDisposalRequest1 = DeleteBESDisposalRequest1
            Dim retVal As BrisaTra.ScotEID.DeleteBESDisposalResponse = CType(Me,BrisaTra.ScotEID.api).DeleteBESDisposal(inValue)
            Return retVal.DeleteBESDisposalResponse1
        End Function
        
        ''' <summary>
        ''' Sends the GetBESDisposalsRequest message through the shared channel and returns the
        ''' whole response message.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ScotEID_api_GetBESDisposals(ByVal request As BrisaTra.ScotEID.GetBESDisposalsRequest) As BrisaTra.ScotEID.GetBESDisposalsResponse Implements BrisaTra.ScotEID.api.GetBESDisposals
            Return MyBase.Channel.GetBESDisposals(request)
        End Function
        
        ''' <summary>
        ''' Body-level GetBESDisposals. A Nothing argument is not rejected here; it is placed in the
        ''' request message and sent.
        ''' </summary>
        Public Function GetBESDisposals(ByVal GetBESDisposalsRequest1 As BrisaTra.ScotEID.GetBESDisposalsRequest_Structure) As BrisaTra.ScotEID.GetBESDisposalsResponse_Structure
            Dim inValue As BrisaTra.ScotEID.GetBESDisposalsRequest = New BrisaTra.ScotEID.GetBESDisposalsRequest()
            inValue.GetBESDisposalsRequest1 = GetBESDisposalsRequest1
            Dim retVal As BrisaTra.ScotEID.GetBESDisposalsResponse = CType(Me,BrisaTra.ScotEID.api).GetBESDisposals(inValue)
            Return retVal.GetBESDisposalsResponse1
        End Function
        
        ''' <summary>
        ''' Message-level SMAllocateCattle: message in, message out, with the channel doing all of
        ''' the serialization.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ScotEID_api_SMAllocateCattle(ByVal request As BrisaTra.ScotEID.SMAllocateCattleRequest) As BrisaTra.ScotEID.SMAllocateCattleResponse Implements BrisaTra.ScotEID.api.SMAllocateCattle
            Return MyBase.Channel.SMAllocateCattle(request)
        End Function
        
        ''' <summary>
        ''' Wraps SMAllocateCattleRequest1 and sends it through the api cast, so the call passes
        ''' through ScotEID_api_SMAllocateCattle, then returns SMAllocateCattleResponse1.
        ''' </summary>
        Public Function SMAllocateCattle(ByVal SMAllocateCattleRequest1 As BrisaTra.ScotEID.SMAllocateCattleRequest_Structure) As BrisaTra.ScotEID.SMAllocateCattleResponse_Structure
            Dim inValue As BrisaTra.ScotEID.SMAllocateCattleRequest = New BrisaTra.ScotEID.SMAllocateCattleRequest()
            inValue.SMAllocateCattleRequest1 = SMAllocateCattleRequest1
            Dim retVal As BrisaTra.ScotEID.SMAllocateCattleResponse = CType(Me,BrisaTra.ScotEID.api).SMAllocateCattle(inValue)
            Return retVal.SMAllocateCattleResponse1
        End Function
        
        ''' <summary>
        ''' Message-level SMGetCattleOnHolding on the shared channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ScotEID_api_SMGetCattleOnHolding(ByVal request As BrisaTra.ScotEID.SMGetCattleOnHoldingRequest) As BrisaTra.ScotEID.SMGetCattleOnHoldingResponse Implements BrisaTra.ScotEID.api.SMGetCattleOnHolding
            Return MyBase.Channel.SMGetCattleOnHolding(request)
        End Function
        
        ''' <summary>
        ''' Body-level SMGetCattleOnHolding. It has its own request and response types, separate
        ''' from SMGetCattleOnHoldings below, so arguments of the two operations cannot be swapped.
        ''' </summary>
        Public Function SMGetCattleOnHolding(ByVal SMGetCattleOnHoldingRequest1 As BrisaTra.ScotEID.SMGetCattleOnHoldingRequest_Structure) As BrisaTra.ScotEID.SMGetCattleOnHoldingResponse_Structure
            Dim inValue As BrisaTra.ScotEID.SMGetCattleOnHoldingRequest = New BrisaTra.ScotEID.SMGetCattleOnHoldingRequest()
            inValue.SMGetCattleOnHoldingRequest1 = SMGetCattleOnHoldingRequest1
            Dim retVal As BrisaTra.ScotEID.SMGetCattleOnHoldingResponse = CType(Me,BrisaTra.ScotEID.api).SMGetCattleOnHolding(inValue)
            Return retVal.SMGetCattleOnHoldingResponse1
        End Function
        
        ''' <summary>
        ''' Message-level SMGetCattleOnHoldings, a contract member separate from the singular form
        ''' above.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ScotEID_api_SMGetCattleOnHoldings(ByVal request As BrisaTra.ScotEID.SMGetCattleOnHoldingsRequest) As BrisaTra.ScotEID.SMGetCattleOnHoldingsResponse Implements BrisaTra.ScotEID.api.SMGetCattleOnHoldings
            Return MyBase.Channel.SMGetCattleOnHoldings(request)
        End Function
        
        ''' <summary>
        ''' Wraps SMGetCattleOnHoldingsRequest1 and returns SMGetCattleOnHoldingsResponse1. Passing
        ''' the singular operation's structure here would not compile under Option Strict.
        ''' </summary>
        Public Function SMGetCattleOnHoldings(ByVal SMGetCattleOnHoldingsRequest1 As BrisaTra.ScotEID.SMGetCattleOnHoldingsRequest_Structure) As BrisaTra.ScotEID.SMGetCattleOnHoldingsResponse_Structure
            Dim inValue As BrisaTra.ScotEID.SMGetCattleOnHoldingsRequest = New BrisaTra.ScotEID.SMGetCattleOnHoldingsRequest()
            inValue.SMGetCattleOnHoldingsRequest1 = SMGetCattleOnHoldingsRequest1
            Dim retVal As BrisaTra.ScotEID.SMGetCattleOnHoldingsResponse = CType(Me,BrisaTra.ScotEID.api).SMGetCattleOnHoldings(inValue)
            Return retVal.SMGetCattleOnHoldingsResponse1
        End Function
        
        ''' <summary>
        ''' Forwards the SMGetCattleHoldingsRequest message to MyBase.Channel unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ScotEID_api_SMGetCattleHoldings(ByVal request As BrisaTra.ScotEID.SMGetCattleHoldingsRequest) As BrisaTra.ScotEID.SMGetCattleHoldingsResponse Implements BrisaTra.ScotEID.api.SMGetCattleHoldings
            Return MyBase.Channel.SMGetCattleHoldings(request)
        End Function
        
        ''' <summary>
        ''' Body-level SMGetCattleHoldings, built on the same wrap, call and unwrap steps as its
        ''' neighbours.
        ''' </summary>
        Public Function SMGetCattleHoldings(ByVal SMGetCattleHoldingsRequest1 As BrisaTra.ScotEID.SMGetCattleHoldingsRequest_Structure) As BrisaTra.ScotEID.SMGetCattleHoldingsResponse_Structure
            Dim inValue As BrisaTra.ScotEID.SMGetCattleHoldingsRequest = New BrisaTra.ScotEID.SMGetCattleHoldingsRequest()
            inValue.SMGetCattleHoldingsRequest1 = SMGetCattleHoldingsRequest1
            Dim retVal As BrisaTra.ScotEID.SMGetCattleHoldingsResponse = CType(Me,BrisaTra.ScotEID.api).SMGetCattleHoldings(inValue)
            Return retVal.SMGetCattleHoldingsResponse1
        End Function
        
        ''' <summary>
        ''' Message-level SMCancelCattleMovement. Nothing in this class ties it to an earlier
        ''' SMCreateCattleMovements call, so any pairing or ordering of the two rests with the
        ''' caller and the service.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ScotEID_api_SMCancelCattleMovement(ByVal request As BrisaTra.ScotEID.SMCancelCattleMovementRequest) As BrisaTra.ScotEID.SMCancelCattleMovementResponse Implements BrisaTra.ScotEID.api.SMCancelCattleMovement
            Return MyBase.Channel.SMCancelCattleMovement(request)
        End Function
        
        ''' <summary>
        ''' Body-level SMCancelCattleMovement that returns the SMCancelCattleMovementResponse1 body.
        ''' </summary>
        Public Function SMCancelCattleMovement(ByVal SMCancelCattleMovementRequest1 As BrisaTra.ScotEID.SMCancelCattleMovementRequest_Structure) As BrisaTra.ScotEID.SMCancelCattleMovementResponse_Structure
            Dim inValue As BrisaTra.ScotEID.SMCancelCattleMovementRequest = New BrisaTra.ScotEID.SMCancelCattleMovementRequest()
            inValue.SMCancelCattleMovementRequest1 = SMCancelCattleMovementRequest1
            Dim retVal As BrisaTra.ScotEID.SMCancelCattleMovementResponse = CType(Me,BrisaTra.ScotEID.api).SMCancelCattleMovement(inValue)
            Return retVal.SMCancelCattleMovementResponse1
        End Function
        
        ''' <summary>
        ''' Message-level SMCreateCattleMovements on the shared channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ScotEID_api_SMCreateCattleMovements(ByVal request As BrisaTra.ScotEID.SMCreateCattleMovementsRequest) As BrisaTra.ScotEID.SMCreateCattleMovementsResponse Implements BrisaTra.ScotEID.api.SMCreateCattleMovements
            Return MyBase.Channel.SMCreateCattleMovements(request)
        End Function
        
        ''' <summary>
        ''' Wraps SMCreateCattleMovementsRequest1 in a new message and returns the
        ''' SMCreateCattleMovementsResponse1 body. This is a different contract member from
        ''' SMECreateCattleMovements further down, with different types.
        ''' </summary>
        Public Function SMCreateCattleMovements(ByVal SMCreateCattleMovementsRequest1 As BrisaTra.ScotEID.SMCreateCattleMovementsRequest_Structure) As BrisaTra.ScotEID.SMCreateCattleMovementsResponse_Structure
            Dim inValue As BrisaTra.ScotEID.SMCreateCattleMovementsRequest = New BrisaTra.ScotEID.SMCreateCattleMovementsRequest()
            inValue.SMCreateCattleMovementsRequest1 = SMCreateCattleMovementsRequest1
            Dim retVal As BrisaTra.ScotEID.SMCreateCattleMovementsResponse = CType(Me,BrisaTra.ScotEID.api).SMCreateCattleMovements(inValue)
            Return retVal.SMCreateCattleMovementsResponse1
        End Function
        
        ''' <summary>
        ''' Message-level SMRPIDGetKeeper, passed to the channel without inspection.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ScotEID_api_SMRPIDGetKeeper(ByVal request As BrisaTra.ScotEID.SMRPIDGetKeeperRequest) As BrisaTra.ScotEID.SMRPIDGetKeeperResponse Implements BrisaTra.ScotEID.api.SMRPIDGetKeeper
            Return MyBase.Channel.SMRPIDGetKeeper(request)
        End Function
        
        ''' <summary>
        ''' Body-level SMRPIDGetKeeper: wrap the argument, dispatch it through the api cast, unwrap
        ''' SMRPIDGetKeeperResponse1.
        ''' </summary>
        Public Function SMRPIDGetKeeper(ByVal SMRPIDGetKeeperRequest1 As BrisaTra.ScotEID.SMRPIDGetKeeperRequest_Structure) As BrisaTra.ScotEID.SMRPIDGetKeeperResponse_Structure
            Dim inValue As BrisaTra.ScotEID.SMRPIDGetKeeperRequest = New BrisaTra.ScotEID.SMRPIDGetKeeperRequest()
            inValue.SMRPIDGetKeeperRequest1 = SMRPIDGetKeeperRequest1
            Dim retVal As BrisaTra.ScotEID.SMRPIDGetKeeperResponse = CType(Me,BrisaTra.ScotEID.api).SMRPIDGetKeeper(inValue)
            Return retVal.SMRPIDGetKeeperResponse1
        End Function
        
        ''' <summary>
        ''' Message-level SMRPIDGetCattleOnHolding. Despite the similar name it is a separate
        ''' contract member from SMGetCattleOnHolding.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ScotEID_api_SMRPIDGetCattleOnHolding(ByVal request As BrisaTra.ScotEID.SMRPIDGetCattleOnHoldingRequest) As BrisaTra.ScotEID.SMRPIDGetCattleOnHoldingResponse Implements BrisaTra.ScotEID.api.SMRPIDGetCattleOnHolding
            Return MyBase.Channel.SMRPIDGetCattleOnHolding(request)
        End Function
        
        ''' <summary>
        ''' Body-level SMRPIDGetCattleOnHolding. Its request and response structures differ from
        ''' those of SMGetCattleOnHolding, so code written for one does not compile against the
        ''' other.
        ''' </summary>
        Public Function SMRPIDGetCattleOnHolding(ByVal SMRPIDGetCattleOnHoldingRequest1 As BrisaTra.ScotEID.SMRPIDGetCattleOnHoldingRequest_Structure) As BrisaTra.ScotEID.SMRPIDGetCattleOnHoldingResponse_Structure
            Dim inValue As BrisaTra.ScotEID.SMRPIDGetCattleOnHoldingRequest = New BrisaTra.ScotEID.SMRPIDGetCattleOnHoldingRequest()
            inValue.SMRPIDGetCattleOnHoldingRequest1 = SMRPIDGetCattleOnHoldingRequest1
            Dim retVal As BrisaTra.ScotEID.SMRPIDGetCattleOnHoldingResponse = CType(Me,BrisaTra.ScotEID.api).SMRPIDGetCattleOnHolding(inValue)
            Return retVal.SMRPIDGetCattleOnHoldingResponse1
        End Function
        
        ''' <summary>
        ''' Forwards the SMRPIDGetCattleMovementsRequest message on the shared channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ScotEID_api_SMRPIDGetCattleMovements(ByVal request As BrisaTra.ScotEID.SMRPIDGetCattleMovementsRequest) As BrisaTra.ScotEID.SMRPIDGetCattleMovementsResponse Implements BrisaTra.ScotEID.api.SMRPIDGetCattleMovements
            Return MyBase.Channel.SMRPIDGetCattleMovements(request)
        End Function
        
        ''' <summary>
        ''' Body-level SMRPIDGetCattleMovements, which returns SMRPIDGetCattleMovementsResponse1 as
        ''' deserialized, with no post-processing.
        ''' </summary>
        Public Function SMRPIDGetCattleMovements(ByVal SMRPIDGetCattleMovementsRequest1 As BrisaTra.ScotEID.SMRPIDGetCattleMovementsRequest_Structure) As BrisaTra.ScotEID.SMRPIDGetCattleMovementsResponse_Structure
            Dim inValue As BrisaTra.ScotEID.SMRPIDGetCattleMovementsRequest = New BrisaTra.ScotEID.SMRPIDGetCattleMovementsRequest()
            inValue.SMRPIDGetCattleMovementsRequest1 = SMRPIDGetCattleMovementsRequest1
            Dim retVal As BrisaTra.ScotEID.SMRPIDGetCattleMovementsResponse = CType(Me,BrisaTra.ScotEID.api).SMRPIDGetCattleMovements(inValue)
            Return retVal.SMRPIDGetCattleMovementsResponse1
        End Function
        
        ''' <summary>
        ''' Message-level SMRPIDGetCattleTags.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ScotEID_api_SMRPIDGetCattleTags(ByVal request As BrisaTra.ScotEID.SMRPIDGetCattleTagsRequest) As BrisaTra.ScotEID.SMRPIDGetCattleTagsResponse Implements BrisaTra.ScotEID.api.SMRPIDGetCattleTags
            Return MyBase.Channel.SMRPIDGetCattleTags(request)
        End Function
        
        ''' <summary>
        ''' Body-level SMRPIDGetCattleTags following the common wrap, call and unwrap sequence.
        ''' </summary>
        Public Function SMRPIDGetCattleTags(ByVal SMRPIDGetCattleTagsRequest1 As BrisaTra.ScotEID.SMRPIDGetCattleTagsRequest_Structure) As BrisaTra.ScotEID.SMRPIDGetCattleTagsResponse_Structure
            Dim inValue As BrisaTra.ScotEID.SMRPIDGetCattleTagsRequest = New BrisaTra.ScotEID.SMRPIDGetCattleTagsRequest()
            inValue.SMRPIDGetCattleTagsRequest1 = SMRPIDGetCattleTagsRequest1
            Dim retVal As BrisaTra.ScotEID.SMRPIDGetCattleTagsResponse = CType(Me,BrisaTra.ScotEID.api).SMRPIDGetCattleTags(inValue)
            Return retVal.SMRPIDGetCattleTagsResponse1
        End Function
        
        ''' <summary>
        ''' Message-level RPIDGetConsolidatedMovements; the channel handles serialization of the
        ''' whole message.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ScotEID_api_RPIDGetConsolidatedMovements(ByVal request As BrisaTra.ScotEID.RPIDGetConsolidatedMovementsRequest) As BrisaTra.ScotEID.RPIDGetConsolidatedMovementsResponse Implements BrisaTra.ScotEID.api.RPIDGetConsolidatedMovements
            Return MyBase.Channel.RPIDGetConsolidatedMovements(request)
        End Function
        
        ''' <summary>
        ''' Wraps RPIDGetConsolidatedMovementsRequest1 and returns
        ''' RPIDGetConsolidatedMovementsResponse1. Any exception from the channel passes through
        ''' unchanged.
        ''' </summary>
        Public Function RPIDGetConsolidatedMovements(ByVal RPIDGetConsolidatedMovementsRequest1 As BrisaTra.ScotEID.RPIDGetConsolidatedMovementsRequest_Structure) As BrisaTra.ScotEID.RPIDGetConsolidatedMovementsResponse_Structure
            Dim inValue As BrisaTra.ScotEID.RPIDGetConsolidatedMovementsRequest = New BrisaTra.ScotEID.RPIDGetConsolidatedMovementsRequest()
            inValue.RPIDGetConsolidatedMovementsRequest1 = RPIDGetConsolidatedMovementsRequest1
            Dim retVal As BrisaTra.ScotEID.RPIDGetConsolidatedMovementsResponse = CType(Me,BrisaTra.ScotEID.api).RPIDGetConsolidatedMovements(inValue)
            Return retVal.RPIDGetConsolidatedMovementsResponse1
        End Function
        
        ''' <summary>
        ''' Message-level GetETASTagsIssuedToHolding, a contract member separate from
        ''' GetTagsIssuedToHolding further down.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ScotEID_api_GetETASTagsIssuedToHolding(ByVal request As BrisaTra.ScotEID.GetETASTagsIssuedToHoldingRequest) As BrisaTra.ScotEID.GetETASTagsIssuedToHoldingResponse Implements BrisaTra.ScotEID.api.GetETASTagsIssuedToHolding
            Return MyBase.Channel.GetETASTagsIssuedToHolding(request)
        End Function
        
        ''' <summary>
        ''' Body-level GetETASTagsIssuedToHolding. Its structures are distinct from those of
        ''' GetTagsIssuedToHolding, so the two are not interchangeable at compile time.
        ''' </summary>
        Public Function GetETASTagsIssuedToHolding(ByVal GetETASTagsIssuedToHoldingRequest1 As BrisaTra.ScotEID.GetETASTagsIssuedToHoldingRequest_Structure) As BrisaTra.ScotEID.GetETASTagsIssuedToHoldingResponse_Structure
            Dim inValue As BrisaTra.ScotEID.GetETASTagsIssuedToHoldingRequest = New BrisaTra.ScotEID.GetETASTagsIssuedToHoldingRequest()
            inValue.GetETASTagsIssuedToHoldingRequest1 = GetETASTagsIssuedToHoldingRequest1
            Dim retVal As BrisaTra.ScotEID.GetETASTagsIssuedToHoldingResponse = CType(Me,BrisaTra.ScotEID.api).GetETASTagsIssuedToHolding(inValue)
            Return retVal.GetETASTagsIssuedToHoldingResponse1
        End Function
        
        ''' <summary>
        ''' Message-level CreateRPIDInspectionFeedback; compare CreateRPIDInspectionCattleFeedback,
        ''' which has its own message types.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ScotEID_api_CreateRPIDInspectionFeedback(ByVal request As BrisaTra.ScotEID.CreateRPIDInspectionFeedbackRequest) As BrisaTra.ScotEID.CreateRPIDInspectionFeedbackResponse Implements BrisaTra.ScotEID.api.CreateRPIDInspectionFeedback
            Return MyBase.Channel.CreateRPIDInspectionFeedback(request)
        End Function
        
        ''' <summary>
        ''' Body-level CreateRPIDInspectionFeedback: a new request message per call, dispatched
        ''' through the api interface, with CreateRPIDInspectionFeedbackResponse1 returned.
        ''' </summary>
        Public Function CreateRPIDInspectionFeedback(ByVal CreateRPIDInspectionFeedbackRequest1 As BrisaTra.ScotEID.CreateRPIDInspectionFeedbackRequest_Structure) As BrisaTra.ScotEID.CreateRPIDInspectionFeedbackResponse_Structure
            Dim inValue As BrisaTra.ScotEID.CreateRPIDInspectionFeedbackRequest = New BrisaTra.ScotEID.CreateRPIDInspectionFeedbackRequest()
            inValue.CreateRPIDInspectionFeedbackRequest1 = CreateRPIDInspectionFeedbackRequest1
            Dim retVal As BrisaTra.ScotEID.CreateRPIDInspectionFeedbackResponse = CType(Me,BrisaTra.ScotEID.api).CreateRPIDInspectionFeedback(inValue)
            Return retVal.CreateRPIDInspectionFeedbackResponse1
        End Function
        
        ''' <summary>
        ''' Message-level GetCattleMovementHistory on the shared channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ScotEID_api_GetCattleMovementHistory(ByVal request As BrisaTra.ScotEID.GetCattleMovementHistoryRequest) As BrisaTra.ScotEID.GetCattleMovementHistoryResponse Implements BrisaTra.ScotEID.api.GetCattleMovementHistory
            Return MyBase.Channel.GetCattleMovementHistory(request)
        End Function
        
        ''' <summary>
        ''' Body-level GetCattleMovementHistory, taking and returning only the _Structure bodies.
        ''' </summary>
        Public Function GetCattleMovementHistory(ByVal GetCattleMovementHistoryRequest1 As BrisaTra.ScotEID.GetCattleMovementHistoryRequest_Structure) As BrisaTra.ScotEID.GetCattleMovementHistoryResponse_Structure
            Dim inValue As BrisaTra.ScotEID.GetCattleMovementHistoryRequest = New BrisaTra.ScotEID.GetCattleMovementHistoryRequest()
            inValue.GetCattleMovementHistoryRequest1 = GetCattleMovementHistoryRequest1
            Dim retVal As BrisaTra.ScotEID.GetCattleMovementHistoryResponse = CType(Me,BrisaTra.ScotEID.api).GetCattleMovementHistory(inValue)
            Return retVal.GetCattleMovementHistoryResponse1
        End Function
        
        ''' <summary>
        ''' Message-level GetMultipleCattleMovementHistory, a separate contract member from
        ''' GetCattleMovementHistory rather than an overload of it.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ScotEID_api_GetMultipleCattleMovementHistory(ByVal request As BrisaTra.ScotEID.GetMultipleCattleMovementHistoryRequest) As BrisaTra.ScotEID.GetMultipleCattleMovementHistoryResponse Implements BrisaTra.ScotEID.api.GetMultipleCattleMovementHistory
            Return MyBase.Channel.GetMultipleCattleMovementHistory(request)
        End Function
        
        ''' <summary>
        ''' Wraps GetMultipleCattleMovementHistoryRequest1 and returns
        ''' GetMultipleCattleMovementHistoryResponse1. Whatever the body holds on an empty result is
        ''' decided by the service, not here.
        ''' </summary>
        Public Function GetMultipleCattleMovementHistory(ByVal GetMultipleCattleMovementHistoryRequest1 As BrisaTra.ScotEID.GetMultipleCattleMovementHistoryRequest_Structure) As BrisaTra.ScotEID.GetMultipleCattleMovementHistoryResponse_Structure
            Dim inValue As BrisaTra.ScotEID.GetMultipleCattleMovementHistoryRequest = New BrisaTra.ScotEID.GetMultipleCattleMovementHistoryRequest()
            inValue.GetMultipleCattleMovementHistoryRequest1 = GetMultipleCattleMovementHistoryRequest1
            Dim retVal As BrisaTra.ScotEID.GetMultipleCattleMovementHistoryResponse = CType(Me,BrisaTra.ScotEID.api).GetMultipleCattleMovementHistory(inValue)
            Return retVal.GetMultipleCattleMovementHistoryResponse1
        End Function
        
        ''' <summary>
        ''' Message-level CreateRPIDInspectionCattleFeedback.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ScotEID_api_CreateRPIDInspectionCattleFeedback(ByVal request As BrisaTra.ScotEID.CreateRPIDInspectionCattleFeedbackRequest) As BrisaTra.ScotEID.CreateRPIDInspectionCattleFeedbackResponse Implements BrisaTra.ScotEID.api.CreateRPIDInspectionCattleFeedback
            Return MyBase.Channel.CreateRPIDInspectionCattleFeedback(request)
        End Function
        
        ''' <summary>
        ''' Body-level CreateRPIDInspectionCattleFeedback, with its own request and response
        ''' structures distinct from CreateRPIDInspectionFeedback.
        ''' </summary>
        Public Function CreateRPIDInspectionCattleFeedback(ByVal CreateRPIDInspectionCattleFeedbackRequest1 As BrisaTra.ScotEID.CreateRPIDInspectionCattleFeedbackRequest_Structure) As BrisaTra.ScotEID.CreateRPIDInspectionCattleFeedbackResponse_Structure
            Dim inValue As BrisaTra.ScotEID.CreateRPIDInspectionCattleFeedbackRequest = New BrisaTra.ScotEID.CreateRPIDInspectionCattleFeedbackRequest()
            inValue.CreateRPIDInspectionCattleFeedbackRequest1 = CreateRPIDInspectionCattleFeedbackRequest1
            Dim retVal As BrisaTra.ScotEID.CreateRPIDInspectionCattleFeedbackResponse = CType(Me,BrisaTra.ScotEID.api).CreateRPIDInspectionCattleFeedback(inValue)
            Return retVal.CreateRPIDInspectionCattleFeedbackResponse1
        End Function
        
        ''' <summary>
        ''' Message-level SMECreateCattleBirthRegistrations passed straight to MyBase.Channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ScotEID_api_SMECreateCattleBirthRegistrations(ByVal request As BrisaTra.ScotEID.SMECreateCattleBirthRegistrationsRequest) As BrisaTra.ScotEID.SMECreateCattleBirthRegistrationsResponse Implements BrisaTra.ScotEID.api.SMECreateCattleBirthRegistrations
            Return MyBase.Channel.SMECreateCattleBirthRegistrations(request)
        End Function
        
        ''' <summary>
        ''' Body-level SMECreateCattleBirthRegistrations that returns
        ''' SMECreateCattleBirthRegistrationsResponse1 to the caller.
        ''' </summary>
        Public Function SMECreateCattleBirthRegistrations(ByVal SMECreateCattleBirthRegistrationsRequest1 As BrisaTra.ScotEID.SMECreateCattleBirthRegistrationsRequest_Structure) As BrisaTra.ScotEID.SMECreateCattleBirthRegistrationsResponse_Structure
            Dim inValue As BrisaTra.ScotEID.SMECreateCattleBirthRegistrationsRequest = New BrisaTra.ScotEID.SMECreateCattleBirthRegistrationsRequest()
            inValue.SMECreateCattleBirthRegistrationsRequest1 = SMECreateCattleBirthRegistrationsRequest1
            Dim retVal As BrisaTra.ScotEID.SMECreateCattleBirthRegistrationsResponse = CType(Me,BrisaTra.ScotEID.api).SMECreateCattleBirthRegistrations(inValue)
            Return retVal.SMECreateCattleBirthRegistrationsResponse1
        End Function
        
        ''' <summary>
        ''' Message-level SMECreateCattleDeaths; SMECreateUnregisteredCalfDeaths below is a separate
        ''' member with its own types.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ScotEID_api_SMECreateCattleDeaths(ByVal request As BrisaTra.ScotEID.SMECreateCattleDeathsRequest) As BrisaTra.ScotEID.SMECreateCattleDeathsResponse Implements BrisaTra.ScotEID.api.SMECreateCattleDeaths
            Return MyBase.Channel.SMECreateCattleDeaths(request)
        End Function
        
        ''' <summary>
        ''' Body-level SMECreateCattleDeaths: wrap the argument, call through the api cast, unwrap
        ''' the response body.
        ''' </summary>
        Public Function SMECreateCattleDeaths(ByVal SMECreateCattleDeathsRequest1 As BrisaTra.ScotEID.SMECreateCattleDeathsRequest_Structure) As BrisaTra.ScotEID.SMECreateCattleDeathsResponse_Structure
            Dim inValue As BrisaTra.ScotEID.SMECreateCattleDeathsRequest = New BrisaTra.ScotEID.SMECreateCattleDeathsRequest()
            inValue.SMECreateCattleDeathsRequest1 = SMECreateCattleDeathsRequest1
            Dim retVal As BrisaTra.ScotEID.SMECreateCattleDeathsResponse = CType(Me,BrisaTra.ScotEID.api).SMECreateCattleDeaths(inValue)
            Return retVal.SMECreateCattleDeathsResponse1
        End Function
        
        ''' <summary>
        ''' Message-level SMECreateCattleMovements, distinct from SMCreateCattleMovements earlier in
        ''' the class.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ScotEID_api_SMECreateCattleMovements(ByVal request As BrisaTra.ScotEID.SMECreateCattleMovementsRequest) As BrisaTra.ScotEID.SMECreateCattleMovementsResponse Implements BrisaTra.ScotEID.api.SMECreateCattleMovements
            Return MyBase.Channel.SMECreateCattleMovements(request)
        End Function
        
        ''' <summary>
        ''' Body-level SMECreateCattleMovements. Its structure types differ from those of
        ''' SMCreateCattleMovements, so switching between the two operations means changing the
        ''' caller's types too.
        ''' </summary>
        Public Function SMECreateCattleMovements(ByVal SMECreateCattleMovementsRequest1 As BrisaTra.ScotEID.SMECreateCattleMovementsRequest_Structure) As BrisaTra.ScotEID.SMECreateCattleMovementsResponse_Structure
            Dim inValue As BrisaTra.ScotEID.SMECreateCattleMovementsRequest = New BrisaTra.ScotEID.SMECreateCattleMovementsRequest()
            inValue.SMECreateCattleMovementsRequest1 = SMECreateCattleMovementsRequest1
            Dim retVal As BrisaTra.ScotEID.SMECreateCattleMovementsResponse = CType(Me,BrisaTra.ScotEID.api).SMECreateCattleMovements(inValue)
            Return retVal.SMECreateCattleMovementsResponse1
        End Function
        
        ''' <summary>
        ''' Message-level SMEGetCattleDetails on the shared channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ScotEID_api_SMEGetCattleDetails(ByVal request As BrisaTra.ScotEID.SMEGetCattleDetailsRequest) As BrisaTra.ScotEID.SMEGetCattleDetailsResponse Implements BrisaTra.ScotEID.api.SMEGetCattleDetails
            Return MyBase.Channel.SMEGetCattleDetails(request)
        End Function
        
        ''' <summary>
        ''' Body-level SMEGetCattleDetails that returns the SMEGetCattleDetailsResponse1 body as
        ''' received.
        ''' </summary>
        Public Function SMEGetCattleDetails(ByVal SMEGetCattleDetailsRequest1 As BrisaTra.ScotEID.SMEGetCattleDetailsRequest_Structure) As BrisaTra.ScotEID.SMEGetCattleDetailsResponse_Structure
            Dim inValue As BrisaTra.ScotEID.SMEGetCattleDetailsRequest = New BrisaTra.ScotEID.SMEGetCattleDetailsRequest()
            inValue.SMEGetCattleDetailsRequest1 = SMEGetCattleDetailsRequest1
            Dim retVal As BrisaTra.ScotEID.SMEGetCattleDetailsResponse = CType(Me,BrisaTra.ScotEID.api).SMEGetCattleDetails(inValue)
            Return retVal.SMEGetCattleDetailsResponse1
        End Function
        
        ''' <summary>
        ''' Message-level SMECreateUnregisteredCalfDeaths.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ScotEID_api_SMECreateUnregisteredCalfDeaths(ByVal request As BrisaTra.ScotEID.SMECreateUnregisteredCalfDeathsRequest) As BrisaTra.ScotEID.SMECreateUnregisteredCalfDeathsResponse Implements BrisaTra.ScotEID.api.SMECreateUnregisteredCalfDeaths
            Return MyBase.Channel.SMECreateUnregisteredCalfDeaths(request)
        End Function
        
        ''' <summary>
        ''' Body-level SMECreateUnregisteredCalfDeaths following the common wrap, call and unwrap
        ''' steps.
        ''' </summary>
        Public Function SMECreateUnregisteredCalfDeaths(ByVal SMECreateUnregisteredCalfDeathsRequest1 As BrisaTra.ScotEID.SMECreateUnregisteredCalfDeathsRequest_Structure) As BrisaTra.ScotEID.SMECreateUnregisteredCalfDeathsResponse_Structure
            Dim inValue As BrisaTra.ScotEID.SMECreateUnregisteredCalfDeathsRequest = New BrisaTra.ScotEID.SMECreateUnregisteredCalfDeathsRequest()
            inValue.SMECreateUnregisteredCalfDeathsRequest1 = SMECreateUnregisteredCalfDeathsRequest1
            Dim retVal As BrisaTra.ScotEID.SMECreateUnregisteredCalfDeathsResponse = CType(Me,BrisaTra.ScotEID.api).SMECreateUnregisteredCalfDeaths(inValue)
            Return retVal.SMECreateUnregisteredCalfDeathsResponse1
        End Function
        
        ''' <summary>
        ''' Message-level GetHoldingDetails, forwarded to the channel unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ScotEID_api_GetHoldingDetails(ByVal request As BrisaTra.ScotEID.GetHoldingDetailsRequest) As BrisaTra.ScotEID.GetHoldingDetailsResponse Implements BrisaTra.ScotEID.api.GetHoldingDetails
            Return MyBase.Channel.GetHoldingDetails(request)
        End Function
        
        ''' <summary>
        ''' Body-level GetHoldingDetails. No lookup is cached here, so each call makes its own round
        ''' trip to the service.
        ''' </summary>
        Public Function GetHoldingDetails(ByVal GetHoldingDetailsRequest1 As BrisaTra.ScotEID.GetHoldingDetailsRequest_Structure) As BrisaTra.ScotEID.GetHoldingDetailsResponse_Structure
            Dim inValue As BrisaTra.ScotEID.GetHoldingDetailsRequest = New BrisaTra.ScotEID.GetHoldingDetailsRequest()
            inValue.GetHoldingDetailsRequest1 = GetHoldingDetailsRequest1
            Dim retVal As BrisaTra.ScotEID.GetHoldingDetailsResponse = CType(Me,BrisaTra.ScotEID.api).GetHoldingDetails(inValue)
            Return retVal.GetHoldingDetailsResponse1
        End Function
        
        ''' <summary>
        ''' Message-level SMEGetIssuedCattleTags.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ScotEID_api_SMEGetIssuedCattleTags(ByVal request As BrisaTra.ScotEID.SMEGetIssuedCattleTagsRequest) As BrisaTra.ScotEID.SMEGetIssuedCattleTagsResponse Implements BrisaTra.ScotEID.api.SMEGetIssuedCattleTags
            Return MyBase.Channel.SMEGetIssuedCattleTags(request)
        End Function
        
        ''' <summary>
        ''' Body-level SMEGetIssuedCattleTags that returns SMEGetIssuedCattleTagsResponse1.
        ''' </summary>
        Public Function SMEGetIssuedCattleTags(ByVal SMEGetIssuedCattleTagsRequest1 As BrisaTra.ScotEID.SMEGetIssuedCattleTagsRequest_Structure) As BrisaTra.ScotEID.SMEGetIssuedCattleTagsResponse_Structure
            Dim inValue As BrisaTra.ScotEID.SMEGetIssuedCattleTagsRequest = New BrisaTra.ScotEID.SMEGetIssuedCattleTagsRequest()
            inValue.SMEGetIssuedCattleTagsRequest1 = SMEGetIssuedCattleTagsRequest1
            Dim retVal As BrisaTra.ScotEID.SMEGetIssuedCattleTagsResponse = CType(Me,BrisaTra.ScotEID.api).SMEGetIssuedCattleTags(inValue)
            Return retVal.SMEGetIssuedCattleTagsResponse1
        End Function
        
        ''' <summary>
        ''' Message-level RPIDGetInspectionPack on the shared channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ScotEID_api_RPIDGetInspectionPack(ByVal request As BrisaTra.ScotEID.RPIDGetInspectionPackRequest) As BrisaTra.ScotEID.RPIDGetInspectionPackResponse Implements BrisaTra.ScotEID.api.RPIDGetInspectionPack
            Return MyBase.Channel.RPIDGetInspectionPack(request)
        End Function
        
        ''' <summary>
        ''' Body-level RPIDGetInspectionPack: a new RPIDGetInspectionPackRequest per call, with the
        ''' response body extracted and returned.
        ''' </summary>
        Public Function RPIDGetInspectionPack(ByVal RPIDGetInspectionPackRequest1 As BrisaTra.ScotEID.RPIDGetInspectionPackRequest_Structure) As BrisaTra.ScotEID.RPIDGetInspectionPackResponse_Structure
            Dim inValue As BrisaTra.ScotEID.RPIDGetInspectionPackRequest = New BrisaTra.ScotEID.RPIDGetInspectionPackRequest()
            inValue.RPIDGetInspectionPackRequest1 = RPIDGetInspectionPackRequest1
            Dim retVal As BrisaTra.ScotEID.RPIDGetInspectionPackResponse = CType(Me,BrisaTra.ScotEID.api).RPIDGetInspectionPack(inValue)
            Return retVal.RPIDGetInspectionPackResponse1
        End Function
        
        ''' <summary>
        ''' Message-level CreateIncompleteLot, forwarded to the channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ScotEID_api_CreateIncompleteLot(ByVal request As BrisaTra.ScotEID.CreateIncompleteLotRequest) As BrisaTra.ScotEID.CreateIncompleteLotResponse Implements BrisaTra.ScotEID.api.CreateIncompleteLot
            Return MyBase.Channel.CreateIncompleteLot(request)
        End Function
        
        ''' <summary>
        ''' Body-level CreateIncompleteLot. Any identifier or reference the service assigns comes
        ''' back inside CreateIncompleteLotResponse1; this class does not keep it for later lot
        ''' calls.
        ''' </summary>
        Public Function CreateIncompleteLot(ByVal CreateIncompleteLotRequest1 As BrisaTra.ScotEID.CreateIncompleteLotRequest_Structure) As BrisaTra.ScotEID.CreateIncompleteLotResponse_Structure
            Dim inValue As BrisaTra.ScotEID.CreateIncompleteLotRequest = New BrisaTra.ScotEID.CreateIncompleteLotRequest()
            inValue.CreateIncompleteLotRequest1 = CreateIncompleteLotRequest1
            Dim retVal As BrisaTra.ScotEID.CreateIncompleteLotResponse = CType(Me,BrisaTra.ScotEID.api).CreateIncompleteLot(inValue)
            Return retVal.CreateIncompleteLotResponse1
        End Function
        
        ''' <summary>
        ''' Message-level UpdateIncompleteLot. Its response type UpdateIncompleteLotResponse is also
        ''' the result type of UpdateIncompleteLotByReference.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ScotEID_api_UpdateIncompleteLot(ByVal request As BrisaTra.ScotEID.UpdateIncompleteLotRequest) As BrisaTra.ScotEID.UpdateIncompleteLotResponse Implements BrisaTra.ScotEID.api.UpdateIncompleteLot
            Return MyBase.Channel.UpdateIncompleteLot(request)
        End Function
        
        ''' <summary>
        ''' Body-level UpdateIncompleteLot that returns the UpdateIncompleteLotResponse1 body.
        ''' </summary>
        Public Function UpdateIncompleteLot(ByVal UpdateIncompleteLotRequest1 As BrisaTra.ScotEID.UpdateIncompleteLotRequest_Structure) As BrisaTra.ScotEID.UpdateIncompleteLotResponse_Structure
            Dim inValue As BrisaTra.ScotEID.UpdateIncompleteLotRequest = New BrisaTra.ScotEID.UpdateIncompleteLotRequest()
            inValue.UpdateIncompleteLotRequest1 = UpdateIncompleteLotRequest1
            Dim retVal As BrisaTra.ScotEID.UpdateIncompleteLotResponse = CType(Me,BrisaTra.ScotEID.api).UpdateIncompleteLot(inValue)
            Return retVal.UpdateIncompleteLotResponse1
        End Function
        
        ''' <summary>
        ''' Implements api.UpdateIncompleteLotByReference but declares UpdateIncompleteLotResponse
        ''' as its result, the same message type UpdateIncompleteLot returns, so a change to that
        ''' type affects both operations.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ScotEID_api_UpdateIncompleteLotByReference(ByVal request As BrisaTra.ScotEID.UpdateIncompleteLotByReferenceRequest) As BrisaTra.ScotEID.UpdateIncompleteLotResponse Implements BrisaTra.ScotEID.api.UpdateIncompleteLotByReference
            Return MyBase.Channel.UpdateIncompleteLotByReference(request)
        End Function
        
        ''' <summary>
        ''' Body-level UpdateIncompleteLotByReference. It takes its own request structure but
        ''' returns UpdateIncompleteLotResponse_Structure, shared with UpdateIncompleteLot.
        ''' </summary>
        Public Function UpdateIncompleteLotByReference(ByVal UpdateIncompleteLotByReferenceRequest1 As BrisaTra.ScotEID.UpdateIncompleteLotByReferenceRequest_Structure) As BrisaTra.ScotEID.UpdateIncompleteLotResponse_Structure
            Dim inValue As BrisaTra.ScotEID.UpdateIncompleteLotByReferenceRequest = New BrisaTra.ScotEID.UpdateIncompleteLotByReferenceRequest()
            inValue.UpdateIncompleteLotByReferenceRequest1 = UpdateIncompleteLotByReferenceRequest1
            ' The result is held in the shared UpdateIncompleteLotResponse type because that is
            ' what the interface member declares for this operation.
            Dim retVal As BrisaTra.ScotEID.UpdateIncompleteLotResponse = CType(Me,BrisaTra.ScotEID.api).UpdateIncompleteLotByReference(inValue)
            ' The body is read from UpdateIncompleteLotResponse1, the same property
            ' UpdateIncompleteLot reads.
            Return retVal.UpdateIncompleteLotResponse1
        End Function
        
        ''' <summary>
        ''' Message-level UpdateCompleteLotByReference. Unlike its incomplete counterpart, it has
        ''' its own UpdateCompleteLotByReferenceResponse message type.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ScotEID_api_UpdateCompleteLotByReference(ByVal request As BrisaTra.ScotEID.UpdateCompleteLotByReferenceRequest) As BrisaTra.ScotEID.UpdateCompleteLotByReferenceResponse Implements BrisaTra.ScotEID.api.UpdateCompleteLotByReference
            Return MyBase.Channel.UpdateCompleteLotByReference(request)
        End Function
        
        ''' <summary>
        ''' Body-level UpdateCompleteLotByReference. It returns an
        ''' UpdateCompleteLotResponse_Structure, not a type named after the ByReference operation.
        ''' </summary>
        Public Function UpdateCompleteLotByReference(ByVal UpdateCompleteLotByReferenceRequest1 As BrisaTra.ScotEID.UpdateCompleteLotByReferenceRequest_Structure) As BrisaTra.ScotEID.UpdateCompleteLotResponse_Structure
            Dim inValue As BrisaTra.ScotEID.UpdateCompleteLotByReferenceRequest = New BrisaTra.ScotEID.UpdateCompleteLotByReferenceRequest()
            inValue.UpdateCompleteLotByReferenceRequest1 = UpdateCompleteLotByReferenceRequest1
            Dim retVal As BrisaTra.ScotEID.UpdateCompleteLotByReferenceResponse = CType(Me,BrisaTra.ScotEID.api).UpdateCompleteLotByReference(inValue)
            ' The body property here is UpdateCompleteLotResponse, without the trailing 1 used by
            ' the other wrappers, so any renaming of the message type's members has to be matched
            ' on this line.
            Return retVal.UpdateCompleteLotResponse
        End Function
        
        ''' <summary>
        ''' Message-level CreateCompleteLot on the shared channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ScotEID_api_CreateCompleteLot(ByVal request As BrisaTra.ScotEID.CreateCompleteLotRequest) As BrisaTra.ScotEID.CreateCompleteLotResponse Implements BrisaTra.ScotEID.api.CreateCompleteLot
            Return MyBase.Channel.CreateCompleteLot(request)
        End Function
        
        ''' <summary>
        ''' Body-level CreateCompleteLot that wraps CreateCompleteLotRequest1 and returns
        ''' CreateCompleteLotResponse1.
        ''' </summary>
        Public Function CreateCompleteLot(ByVal CreateCompleteLotRequest1 As BrisaTra.ScotEID.CreateCompleteLotRequest_Structure) As BrisaTra.ScotEID.CreateCompleteLotResponse_Structure
            Dim inValue As BrisaTra.ScotEID.CreateCompleteLotRequest = New BrisaTra.ScotEID.CreateCompleteLotRequest()
            inValue.CreateCompleteLotRequest1 = CreateCompleteLotRequest1
            Dim retVal As BrisaTra.ScotEID.CreateCompleteLotResponse = CType(Me,BrisaTra.ScotEID.api).CreateCompleteLot(inValue)
            Return retVal.CreateCompleteLotResponse1
        End Function
        
        ''' <summary>
        ''' Message-level FindIncompleteLots.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ScotEID_api_FindIncompleteLots(ByVal request As BrisaTra.ScotEID.FindIncompleteLotsRequest) As BrisaTra.ScotEID.FindIncompleteLotsResponse Implements BrisaTra.ScotEID.api.FindIncompleteLots
            Return MyBase.Channel.FindIncompleteLots(request)
        End Function
        
        ''' <summary>
        ''' Body-level FindIncompleteLots. How many lots are returned, and in what order, is decided
        ''' by the service; this method does not page or sort.
        ''' </summary>
        Public Function FindIncompleteLots(ByVal FindIncompleteLotsRequest1 As BrisaTra.ScotEID.FindIncompleteLotsRequest_Structure) As BrisaTra.ScotEID.FindIncompleteLotsResponse_Structure
            Dim inValue As BrisaTra.ScotEID.FindIncompleteLotsRequest = New BrisaTra.ScotEID.FindIncompleteLotsRequest()
            inValue.FindIncompleteLotsRequest1 = FindIncompleteLotsRequest1
            Dim retVal As BrisaTra.ScotEID.FindIncompleteLotsResponse = CType(Me,BrisaTra.ScotEID.api).FindIncompleteLots(inValue)
            Return retVal.FindIncompleteLotsResponse1
        End Function
        
        ''' <summary>
        ''' Message-level FindIncompleteLotDates, forwarded without inspection.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ScotEID_api_FindIncompleteLotDates(ByVal request As BrisaTra.ScotEID.FindIncompleteLotDatesRequest) As BrisaTra.ScotEID.FindIncompleteLotDatesResponse Implements BrisaTra.ScotEID.api.FindIncompleteLotDates
            Return MyBase.Channel.FindIncompleteLotDates(request)
        End Function
        
        ''' <summary>
        ''' Body-level FindIncompleteLotDates that returns FindIncompleteLotDatesResponse1.
        ''' </summary>
        Public Function FindIncompleteLotDates(ByVal FindIncompleteLotDatesRequest1 As BrisaTra.ScotEID.FindIncompleteLotDatesRequest_Structure) As BrisaTra.ScotEID.FindIncompleteLotDatesResponse_Structure
            Dim inValue As BrisaTra.ScotEID.FindIncompleteLotDatesRequest = New BrisaTra.ScotEID.FindIncompleteLotDatesRequest()
            inValue.FindIncompleteLotDatesRequest1 = FindIncompleteLotDatesRequest1
            Dim retVal As BrisaTra.ScotEID.FindIncompleteLotDatesResponse = CType(Me,BrisaTra.ScotEID.api).FindIncompleteLotDates(inValue)
            Return retVal.FindIncompleteLotDatesResponse1
        End Function
        
        ''' <summary>
        ''' Message-level CompleteLot; CompleteLotWithReference below is a separate member with its
        ''' own types.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ScotEID_api_CompleteLot(ByVal request As BrisaTra.ScotEID.CompleteLotRequest) As BrisaTra.ScotEID.CompleteLotResponse Implements BrisaTra.ScotEID.api.CompleteLot
            Return MyBase.Channel.CompleteLot(request)
        End Function
        
        ''' <summary>
        ''' Body-level CompleteLot. Nothing here checks that the lot was created or found by an
        ''' earlier call; any such rule is applied by the service and reported through the response
        ''' or a fault.
        ''' </summary>
        Public Function CompleteLot(ByVal CompleteLotRequest1 As BrisaTra.ScotEID.CompleteLotRequest_Structure) As BrisaTra.ScotEID.CompleteLotResponse_Structure
            Dim inValue As BrisaTra.ScotEID.CompleteLotRequest = New BrisaTra.ScotEID.CompleteLotRequest()
            inValue.CompleteLotRequest1 = CompleteLotRequest1
            Dim retVal As BrisaTra.ScotEID.CompleteLotResponse = CType(Me,BrisaTra.ScotEID.api).CompleteLot(inValue)
            Return retVal.CompleteLotResponse1
        End Function
        
        ''' <summary>
        ''' Message-level CompleteLotWithReference.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ScotEID_api_CompleteLotWithReference(ByVal request As BrisaTra.ScotEID.CompleteLotWithReferenceRequest) As BrisaTra.ScotEID.CompleteLotWithReferenceResponse Implements BrisaTra.ScotEID.api.CompleteLotWithReference
            Return MyBase.Channel.CompleteLotWithReference(request)
        End Function
        
        ''' <summary>
        ''' Body-level CompleteLotWithReference that returns CompleteLotWithReferenceResponse1 to
        ''' the caller.
        ''' </summary>
        Public Function CompleteLotWithReference(ByVal CompleteLotWithReferenceRequest1 As BrisaTra.ScotEID.CompleteLotWithReferenceRequest_Structure) As BrisaTra.ScotEID.CompleteLotWithReferenceResponse_Structure
            Dim inValue As BrisaTra.ScotEID.CompleteLotWithReferenceRequest = New BrisaTra.ScotEID.CompleteLotWithReferenceRequest()
            inValue.CompleteLotWithReferenceRequest1 = CompleteLotWithReferenceRequest1
            Dim retVal As BrisaTra.ScotEID.CompleteLotWithReferenceResponse = CType(Me,BrisaTra.ScotEID.api).CompleteLotWithReference(inValue)
            Return retVal.CompleteLotWithReferenceResponse1
        End Function
        
        ''' <summary>
        ''' Message-level GetIncompleteLot on the shared channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ScotEID_api_GetIncompleteLot(ByVal request As BrisaTra.ScotEID.GetIncompleteLotRequest) As BrisaTra.ScotEID.GetIncompleteLotResponse Implements BrisaTra.ScotEID.api.GetIncompleteLot
            Return MyBase.Channel.GetIncompleteLot(request)
        End Function
        
        ''' <summary>
        ''' Body-level GetIncompleteLot following the common wrap, call and unwrap steps.
        ''' </summary>
        Public Function GetIncompleteLot(ByVal GetIncompleteLotRequest1 As BrisaTra.ScotEID.GetIncompleteLotRequest_Structure) As BrisaTra.ScotEID.GetIncompleteLotResponse_Structure
            Dim inValue As BrisaTra.ScotEID.GetIncompleteLotRequest = New BrisaTra.ScotEID.GetIncompleteLotRequest()
            inValue.GetIncompleteLotRequest1 = GetIncompleteLotRequest1
            Dim retVal As BrisaTra.ScotEID.GetIncompleteLotResponse = CType(Me,BrisaTra.ScotEID.api).GetIncompleteLot(inValue)
            Return retVal.GetIncompleteLotResponse1
        End Function
        
        ''' <summary>
        ''' Message-level DeleteIncompleteLot, forwarded to MyBase.Channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ScotEID_api_DeleteIncompleteLot(ByVal request As BrisaTra.ScotEID.DeleteIncompleteLotRequest) As BrisaTra.ScotEID.DeleteIncompleteLotResponse Implements BrisaTra.ScotEID.api.DeleteIncompleteLot
            Return MyBase.Channel.DeleteIncompleteLot(request)
        End Function
        
        ''' <summary>
        ''' Body-level DeleteIncompleteLot. The client does not keep lots of its own, so nothing
        ''' local has to be updated after a delete.
        ''' </summary>
        Public Function DeleteIncompleteLot(ByVal DeleteIncompleteLotRequest1 As BrisaTra.ScotEID.DeleteIncompleteLotRequest_Structure) As BrisaTra.ScotEID.DeleteIncompleteLotResponse_Structure
            Dim inValue As BrisaTra.ScotEID.DeleteIncompleteLotRequest = New BrisaTra.ScotEID.DeleteIncompleteLotRequest()
            inValue.DeleteIncompleteLotRequest1 = DeleteIncompleteLotRequest1
            Dim retVal As BrisaTra.ScotEID.DeleteIncompleteLotResponse = CType(Me,BrisaTra.ScotEID.api).DeleteIncompleteLot(inValue)
            Return retVal.DeleteIncompleteLotResponse1
        End Function
        
        ''' <summary>
        ''' Message-level GetIncompleteLots, separate from the singular GetIncompleteLot above.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ScotEID_api_GetIncompleteLots(ByVal request As BrisaTra.ScotEID.GetIncompleteLotsRequest) As BrisaTra.ScotEID.GetIncompleteLotsResponse Implements BrisaTra.ScotEID.api.GetIncompleteLots
            Return MyBase.Channel.GetIncompleteLots(request)
        End Function
        
        ''' <summary>
        ''' Body-level GetIncompleteLots that returns GetIncompleteLotsResponse1 as deserialized.
        ''' </summary>
        Public Function GetIncompleteLots(ByVal GetIncompleteLotsRequest1 As BrisaTra.ScotEID.GetIncompleteLotsRequest_Structure) As BrisaTra.ScotEID.GetIncompleteLotsResponse_Structure
            Dim inValue As BrisaTra.ScotEID.GetIncompleteLotsRequest = New BrisaTra.ScotEID.GetIncompleteLotsRequest()
            inValue.GetIncompleteLotsRequest1 = GetIncompleteLotsRequest1
            Dim retVal As BrisaTra.ScotEID.GetIncompleteLotsResponse = CType(Me,BrisaTra.ScotEID.api).GetIncompleteLots(inValue)
            Return retVal.GetIncompleteLotsResponse1
        End Function
        
        ''' <summary>
        ''' Message-level SplitIncompleteLotAt.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ScotEID_api_SplitIncompleteLotAt(ByVal request As BrisaTra.ScotEID.SplitIncompleteLotAtRequest) As BrisaTra.ScotEID.SplitIncompleteLotAtResponse Implements BrisaTra.ScotEID.api.SplitIncompleteLotAt
            Return MyBase.Channel.SplitIncompleteLotAt(request)
        End Function
        
        ''' <summary>
        ''' Body-level SplitIncompleteLotAt: whatever position or lot the request names is passed
        ''' through untouched, and the resulting lots come back in SplitIncompleteLotAtResponse1.
        ''' </summary>
        Public Function SplitIncompleteLotAt(ByVal SplitIncompleteLotAtRequest1 As BrisaTra.ScotEID.SplitIncompleteLotAtRequest_Structure) As BrisaTra.ScotEID.SplitIncompleteLotAtResponse_Structure
            Dim inValue As BrisaTra.ScotEID.SplitIncompleteLotAtRequest = New BrisaTra.ScotEID.SplitIncompleteLotAtRequest()
            inValue.SplitIncompleteLotAtRequest1 = SplitIncompleteLotAtRequest1
            Dim retVal As BrisaTra.ScotEID.SplitIncompleteLotAtResponse = CType(Me,BrisaTra.ScotEID.api).SplitIncompleteLotAt(inValue)
            Return retVal.SplitIncompleteLotAtResponse1
        End Function
        
        ''' <summary>
        ''' Message-level MergeIncompleteLots on the shared channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ScotEID_api_MergeIncompleteLots(ByVal request As BrisaTra.ScotEID.MergeIncompleteLotsRequest) As BrisaTra.ScotEID.MergeIncompleteLotsResponse Implements BrisaTra.ScotEID.api.MergeIncompleteLots
            Return MyBase.Channel.MergeIncompleteLots(request)
        End Function
        
        ''' <summary>
        ''' Body-level MergeIncompleteLots. The lots to merge travel inside the single request
        ''' structure; no check for duplicates or empty input is made here.
        ''' </summary>
        Public Function MergeIncompleteLots(ByVal MergeIncompleteLotsRequest1 As BrisaTra.ScotEID.MergeIncompleteLotsRequest_Structure) As BrisaTra.ScotEID.MergeIncompleteLotsResponse_Structure
            Dim inValue As BrisaTra.ScotEID.MergeIncompleteLotsRequest = New BrisaTra.ScotEID.MergeIncompleteLotsRequest()
            inValue.MergeIncompleteLotsRequest1 = MergeIncompleteLotsRequest1
            Dim retVal As BrisaTra.ScotEID.MergeIncompleteLotsResponse = CType(Me,BrisaTra.ScotEID.api).MergeIncompleteLots(inValue)
            Return retVal.MergeIncompleteLotsResponse1
        End Function
        
        ''' <summary>
        ''' Message-level FindCompleteLots.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ScotEID_api_FindCompleteLots(ByVal request As BrisaTra.ScotEID.FindCompleteLotsRequest) As BrisaTra.ScotEID.FindCompleteLotsResponse Implements BrisaTra.ScotEID.api.FindCompleteLots
            Return MyBase.Channel.FindCompleteLots(request)
        End Function
        
        ''' <summary>
        ''' Body-level FindCompleteLots that returns FindCompleteLotsResponse1 without further
        ''' processing.
        ''' </summary>
        Public Function FindCompleteLots(ByVal FindCompleteLotsRequest1 As BrisaTra.ScotEID.FindCompleteLotsRequest_Structure) As BrisaTra.ScotEID.FindCompleteLotsResponse_Structure
            Dim inValue As BrisaTra.ScotEID.FindCompleteLotsRequest = New BrisaTra.ScotEID.FindCompleteLotsRequest()
            inValue.FindCompleteLotsRequest1 = FindCompleteLotsRequest1
            Dim retVal As BrisaTra.ScotEID.FindCompleteLotsResponse = CType(Me,BrisaTra.ScotEID.api).FindCompleteLots(inValue)
            Return retVal.FindCompleteLotsResponse1
        End Function
        
        ''' <summary>
        ''' Message-level GetCompleteLot, forwarded unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ScotEID_api_GetCompleteLot(ByVal request As BrisaTra.ScotEID.GetCompleteLotRequest) As BrisaTra.ScotEID.GetCompleteLotResponse Implements BrisaTra.ScotEID.api.GetCompleteLot
            Return MyBase.Channel.GetCompleteLot(request)
        End Function
        
        ''' <summary>
        ''' Body-level GetCompleteLot following the common wrap, call and unwrap steps.
        ''' </summary>
        Public Function GetCompleteLot(ByVal GetCompleteLotRequest1 As BrisaTra.ScotEID.GetCompleteLotRequest_Structure) As BrisaTra.ScotEID.GetCompleteLotResponse_Structure
            Dim inValue As BrisaTra.ScotEID.GetCompleteLotRequest = New BrisaTra.ScotEID.GetCompleteLotRequest()
            inValue.GetCompleteLotRequest1 = GetCompleteLotRequest1
            Dim retVal As BrisaTra.ScotEID.GetCompleteLotResponse = CType(Me,BrisaTra.ScotEID.api).GetCompleteLot(inValue)
            Return retVal.GetCompleteLotResponse1
        End Function
        
        ''' <summary>
        ''' Message-level GetCompleteLotByReference, which has its own message types separate from
        ''' GetCompleteLot.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ScotEID_api_GetCompleteLotByReference(ByVal request As BrisaTra.ScotEID.GetCompleteLotByReferenceRequest) As BrisaTra.ScotEID.GetCompleteLotByReferenceResponse Implements BrisaTra.ScotEID.api.GetCompleteLotByReference
            Return MyBase.Channel.GetCompleteLotByReference(request)
        End Function
        
        ''' <summary>
        ''' Body-level GetCompleteLotByReference that returns GetCompleteLotByReferenceResponse1.
        ''' </summary>
        Public Function GetCompleteLotByReference(ByVal GetCompleteLotByReferenceRequest1 As BrisaTra.ScotEID.GetCompleteLotByReferenceRequest_Structure) As BrisaTra.ScotEID.GetCompleteLotByReferenceResponse_Structure
            Dim inValue As BrisaTra.ScotEID.GetCompleteLotByReferenceRequest = New BrisaTra.ScotEID.GetCompleteLotByReferenceRequest()
            inValue.GetCompleteLotByReferenceRequest1 = GetCompleteLotByReferenceRequest1
            Dim retVal As BrisaTra.ScotEID.GetCompleteLotByReferenceResponse = CType(Me,BrisaTra.ScotEID.api).GetCompleteLotByReference(inValue)
            Return retVal.GetCompleteLotByReferenceResponse1
        End Function
        
        ''' <summary>
        ''' Message-level CancelCompleteLotByReference on the shared channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ScotEID_api_CancelCompleteLotByReference(ByVal request As BrisaTra.ScotEID.CancelCompleteLotByReferenceRequest) As BrisaTra.ScotEID.CancelCompleteLotByReferenceResponse Implements BrisaTra.ScotEID.api.CancelCompleteLotByReference
            Return MyBase.Channel.CancelCompleteLotByReference(request)
        End Function
        
        ''' <summary>
        ''' Body-level CancelCompleteLotByReference. Whether the cancel succeeded is known only from
        ''' CancelCompleteLotByReferenceResponse1 or from a thrown exception.
        ''' </summary>
        Public Function CancelCompleteLotByReference(ByVal CancelCompleteLotByReferenceRequest1 As BrisaTra.ScotEID.CancelCompleteLotByReferenceRequest_Structure) As BrisaTra.ScotEID.CancelCompleteLotByReferenceResponse_Structure
            Dim inValue As BrisaTra.ScotEID.CancelCompleteLotByReferenceRequest = New BrisaTra.ScotEID.CancelCompleteLotByReferenceRequest()
            inValue.CancelCompleteLotByReferenceRequest1 = CancelCompleteLotByReferenceRequest1
            Dim retVal As BrisaTra.ScotEID.CancelCompleteLotByReferenceResponse = CType(Me,BrisaTra.ScotEID.api).CancelCompleteLotByReference(inValue)
            Return retVal.CancelCompleteLotByReferenceResponse1
        End Function
        
        ''' <summary>
        ''' Message-level GetCompleteLots.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ScotEID_api_GetCompleteLots(ByVal request As BrisaTra.ScotEID.GetCompleteLotsRequest) As BrisaTra.ScotEID.GetCompleteLotsResponse Implements BrisaTra.ScotEID.api.GetCompleteLots
            Return MyBase.Channel.GetCompleteLots(request)
        End Function
        
        ''' <summary>
        ''' Body-level GetCompleteLots, the plural counterpart of GetCompleteLot, with separate
        ''' types.
        ''' </summary>
        Public Function GetCompleteLots(ByVal GetCompleteLotsRequest1 As BrisaTra.ScotEID.GetCompleteLotsRequest_Structure) As BrisaTra.ScotEID.GetCompleteLotsResponse_Structure
            Dim inValue As BrisaTra.ScotEID.GetCompleteLotsRequest = New BrisaTra.ScotEID.GetCompleteLotsRequest()
            inValue.GetCompleteLotsRequest1 = GetCompleteLotsRequest1
            Dim retVal As BrisaTra.ScotEID.GetCompleteLotsResponse = CType(Me,BrisaTra.ScotEID.api).GetCompleteLots(inValue)
            Return retVal.GetCompleteLotsResponse1
        End Function
        
        ''' <summary>
        ''' Message-level GetAnimalsOnHolding, forwarded to the channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ScotEID_api_GetAnimalsOnHolding(ByVal request As BrisaTra.ScotEID.GetAnimalsOnHoldingRequest) As BrisaTra.ScotEID.GetAnimalsOnHoldingResponse Implements BrisaTra.ScotEID.api.GetAnimalsOnHolding
            Return MyBase.Channel.GetAnimalsOnHolding(request)
        End Function
        
        ''' <summary>
        ''' Body-level GetAnimalsOnHolding that returns GetAnimalsOnHoldingResponse1 as received.
        ''' </summary>
        Public Function GetAnimalsOnHolding(ByVal GetAnimalsOnHoldingRequest1 As BrisaTra.ScotEID.GetAnimalsOnHoldingRequest_Structure) As BrisaTra.ScotEID.GetAnimalsOnHoldingResponse_Structure
            Dim inValue As BrisaTra.ScotEID.GetAnimalsOnHoldingRequest = New BrisaTra.ScotEID.GetAnimalsOnHoldingRequest()
            inValue.GetAnimalsOnHoldingRequest1 = GetAnimalsOnHoldingRequest1
            Dim retVal As BrisaTra.ScotEID.GetAnimalsOnHoldingResponse = CType(Me,BrisaTra.ScotEID.api).GetAnimalsOnHolding(inValue)
            Return retVal.GetAnimalsOnHoldingResponse1
        End Function
        
        ''' <summary>
        ''' Message-level GetTagsIssuedToHolding, distinct from GetETASTagsIssuedToHolding earlier
        ''' in the class.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ScotEID_api_GetTagsIssuedToHolding(ByVal request As BrisaTra.ScotEID.GetTagsIssuedToHoldingRequest) As BrisaTra.ScotEID.GetTagsIssuedToHoldingResponse Implements BrisaTra.ScotEID.api.GetTagsIssuedToHolding
            Return MyBase.Channel.GetTagsIssuedToHolding(request)
        End Function
        
        ''' <summary>
        ''' Body-level GetTagsIssuedToHolding following the common wrap, call and unwrap steps.
        ''' </summary>
        Public Function GetTagsIssuedToHolding(ByVal GetTagsIssuedToHoldingRequest1 As BrisaTra.ScotEID.GetTagsIssuedToHoldingRequest_Structure) As BrisaTra.ScotEID.GetTagsIssuedToHoldingResponse_Structure
            Dim inValue As BrisaTra.ScotEID.GetTagsIssuedToHoldingRequest = New BrisaTra.ScotEID.GetTagsIssuedToHoldingRequest()
            inValue.GetTagsIssuedToHoldingRequest1 = GetTagsIssuedToHoldingRequest1
            Dim retVal As BrisaTra.ScotEID.GetTagsIssuedToHoldingResponse = CType(Me,BrisaTra.ScotEID.api).GetTagsIssuedToHolding(inValue)
            Return retVal.GetTagsIssuedToHoldingResponse1
        End Function
        
        ''' <summary>
        ''' Message-level GetCattleRequiringBVDTesting on the shared channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ScotEID_api_GetCattleRequiringBVDTesting(ByVal request As BrisaTra.ScotEID.GetCattleRequiringBVDTestingRequest) As BrisaTra.ScotEID.GetCattleRequiringBVDTestingResponse Implements BrisaTra.ScotEID.api.GetCattleRequiringBVDTesting
            Return MyBase.Channel.GetCattleRequiringBVDTesting(request)
        End Function
        
        ''' <summary>
        ''' Body-level GetCattleRequiringBVDTesting that returns
        ''' GetCattleRequiringBVDTestingResponse1.
        ''' </summary>
        Public Function GetCattleRequiringBVDTesting(ByVal GetCattleRequiringBVDTestingRequest1 As BrisaTra.ScotEID.GetCattleRequiringBVDTestingRequest_Structure) As BrisaTra.ScotEID.GetCattleRequiringBVDTestingResponse_Structure
            Dim inValue As BrisaTra.ScotEID.GetCattleRequiringBVDTestingRequest = New BrisaTra.ScotEID.GetCattleRequiringBVDTestingRequest()
            inValue.GetCattleRequiringBVDTestingRequest1 = GetCattleRequiringBVDTestingRequest1
            Dim retVal As BrisaTra.ScotEID.GetCattleRequiringBVDTestingResponse = CType(Me,BrisaTra.ScotEID.api).GetCattleRequiringBVDTesting(inValue)
            Return retVal.GetCattleRequiringBVDTestingResponse1
        End Function
        
        ''' <summary>
        ''' Message-level FindLotsByDestinationLocation; GetLotsByDestinationLocation below is a
        ''' separate member with its own types.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ScotEID_api_FindLotsByDestinationLocation(ByVal request As BrisaTra.ScotEID.FindLotsByDestinationLocationRequest) As BrisaTra.ScotEID.FindLotsByDestinationLocationResponse Implements BrisaTra.ScotEID.api.FindLotsByDestinationLocation
            Return MyBase.Channel.FindLotsByDestinationLocation(request)
        End Function
        
        ''' <summary>
        ''' Body-level FindLotsByDestinationLocation that wraps, sends and unwraps
        ''' FindLotsByDestinationLocationResponse1.
        ''' </summary>
        Public Function FindLotsByDestinationLocation(ByVal FindLotsByDestinationLocationRequest1 As BrisaTra.ScotEID.FindLotsByDestinationLocationRequest_Structure) As BrisaTra.ScotEID.FindLotsByDestinationLocationResponse_Structure
            Dim inValue As BrisaTra.ScotEID.FindLotsByDestinationLocationRequest = New BrisaTra.ScotEID.FindLotsByDestinationLocationRequest()
            inValue.FindLotsByDestinationLocationRequest1 = FindLotsByDestinationLocationRequest1
            Dim retVal As BrisaTra.ScotEID.FindLotsByDestinationLocationResponse = CType(Me,BrisaTra.ScotEID.api).FindLotsByDestinationLocation(inValue)
            Return retVal.FindLotsByDestinationLocationResponse1
        End Function
        
        ''' <summary>
        ''' Message-level GetLotsByDestinationLocation.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ScotEID_api_GetLotsByDestinationLocation(ByVal request As BrisaTra.ScotEID.GetLotsByDestinationLocationRequest) As BrisaTra.ScotEID.GetLotsByDestinationLocationResponse Implements BrisaTra.ScotEID.api.GetLotsByDestinationLocation
            Return MyBase.Channel.GetLotsByDestinationLocation(request)
        End Function
        
        ''' <summary>
        ''' Body-level GetLotsByDestinationLocation. Its structures differ from those of the Find
        ''' variant above, so the two cannot share argument objects.
        ''' </summary>
        Public Function GetLotsByDestinationLocation(ByVal GetLotsByDestinationLocationRequest1 As BrisaTra.ScotEID.GetLotsByDestinationLocationRequest_Structure) As BrisaTra.ScotEID.GetLotsByDestinationLocationResponse_Structure
            Dim inValue As BrisaTra.ScotEID.GetLotsByDestinationLocationRequest = New BrisaTra.ScotEID.GetLotsByDestinationLocationRequest()
            inValue.GetLotsByDestinationLocationRequest1 = GetLotsByDestinationLocationRequest1
            Dim retVal As BrisaTra.ScotEID.GetLotsByDestinationLocationResponse = CType(Me,BrisaTra.ScotEID.api).GetLotsByDestinationLocation(inValue)
            Return retVal.GetLotsByDestinationLocationResponse1
        End Function
        
        ''' <summary>
        ''' Message-level FindLotsByDepartureLocation, forwarded unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ScotEID_api_FindLotsByDepartureLocation(ByVal request As BrisaTra.ScotEID.FindLotsByDepartureLocationRequest) As BrisaTra.ScotEID.FindLotsByDepartureLocationResponse Implements BrisaTra.ScotEID.api.FindLotsByDepartureLocation
            Return MyBase.Channel.FindLotsByDepartureLocation(request)
        End Function
        
        ''' <summary>
        ''' Body-level FindLotsByDepartureLocation that returns
        ''' FindLotsByDepartureLocationResponse1.
        ''' </summary>
        Public Function FindLotsByDepartureLocation(ByVal FindLotsByDepartureLocationRequest1 As BrisaTra.ScotEID.FindLotsByDepartureLocationRequest_Structure) As BrisaTra.ScotEID.FindLotsByDepartureLocationResponse_Structure
            Dim inValue As BrisaTra.ScotEID.FindLotsByDepartureLocationRequest = New BrisaTra.ScotEID.FindLotsByDepartureLocationRequest()
            inValue.FindLotsByDepartureLocationRequest1 = FindLotsByDepartureLocationRequest1
            Dim retVal As BrisaTra.ScotEID.FindLotsByDepartureLocationResponse = CType(Me,BrisaTra.ScotEID.api).FindLotsByDepartureLocation(inValue)
            Return retVal.FindLotsByDepartureLocationResponse1
        End Function
        
        ''' <summary>
        ''' Message-level GetLotsByDepartureLocation on the shared channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ScotEID_api_GetLotsByDepartureLocation(ByVal request As BrisaTra.ScotEID.GetLotsByDepartureLocationRequest) As BrisaTra.ScotEID.GetLotsByDepartureLocationResponse Implements BrisaTra.ScotEID.api.GetLotsByDepartureLocation
            Return MyBase.Channel.GetLotsByDepartureLocation(request)
        End Function
        
        ''' <summary>
        ''' Body-level GetLotsByDepartureLocation following the common wrap, call and unwrap steps.
        ''' </summary>
        Public Function GetLotsByDepartureLocation(ByVal GetLotsByDepartureLocationRequest1 As BrisaTra.ScotEID.GetLotsByDepartureLocationRequest_Structure) As BrisaTra.ScotEID.GetLotsByDepartureLocationResponse_Structure
            Dim inValue As BrisaTra.ScotEID.GetLotsByDepartureLocationRequest = New BrisaTra.ScotEID.GetLotsByDepartureLocationRequest()
            inValue.GetLotsByDepartureLocationRequest1 = GetLotsByDepartureLocationRequest1
            Dim retVal As BrisaTra.ScotEID.GetLotsByDepartureLocationResponse = CType(Me,BrisaTra.ScotEID.api).GetLotsByDepartureLocation(inValue)
            Return retVal.GetLotsByDepartureLocationResponse1
        End Function
        
        ''' <summary>
        ''' Message-level GetSummaryByLot.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ScotEID_api_GetSummaryByLot(ByVal request As BrisaTra.ScotEID.GetSummaryByLotRequest) As BrisaTra.ScotEID.GetSummaryByLotResponse Implements BrisaTra.ScotEID.api.GetSummaryByLot
            Return MyBase.Channel.GetSummaryByLot(request)
        End Function
        
        ''' <summary>
        ''' Body-level GetSummaryByLot. Any summary values come from the service as deserialized;
        ''' nothing is totalled or derived on this side.
        ''' </summary>
        Public Function GetSummaryByLot(ByVal GetSummaryByLotRequest1 As BrisaTra.ScotEID.GetSummaryByLotRequest_Structure) As BrisaTra.ScotEID.GetSummaryByLotResponse_Structure
            Dim inValue As BrisaTra.ScotEID.GetSummaryByLotRequest = New BrisaTra.ScotEID.GetSummaryByLotRequest()
            inValue.GetSummaryByLotRequest1 = GetSummaryByLotRequest1
            Dim retVal As BrisaTra.ScotEID.GetSummaryByLotResponse = CType(Me,BrisaTra.ScotEID.api).GetSummaryByLot(inValue)
            Return retVal.GetSummaryByLotResponse1
        End Function
        
        ''' <summary>
        ''' Message-level GetSummaryByMovement, separate from GetSummaryByLot.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ScotEID_api_GetSummaryByMovement(ByVal request As BrisaTra.ScotEID.GetSummaryByMovementRequest) As BrisaTra.ScotEID.GetSummaryByMovementResponse Implements BrisaTra.ScotEID.api.GetSummaryByMovement
            Return MyBase.Channel.GetSummaryByMovement(request)
        End Function
        
        ''' <summary>
        ''' Body-level GetSummaryByMovement that returns GetSummaryByMovementResponse1.
        ''' </summary>
        Public Function GetSummaryByMovement(ByVal GetSummaryByMovementRequest1 As BrisaTra.ScotEID.GetSummaryByMovementRequest_Structure) As BrisaTra.ScotEID.GetSummaryByMovementResponse_Structure
            Dim inValue As BrisaTra.ScotEID.GetSummaryByMovementRequest = New BrisaTra.ScotEID.GetSummaryByMovementRequest()
            inValue.GetSummaryByMovementRequest1 = GetSummaryByMovementRequest1
            Dim retVal As BrisaTra.ScotEID.GetSummaryByMovementResponse = CType(Me,BrisaTra.ScotEID.api).GetSummaryByMovement(inValue)
            Return retVal.GetSummaryByMovementResponse1
        End Function
        
        ''' <summary>
        ''' Message-level GetCPHBVDCategory on the shared channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ScotEID_api_GetCPHBVDCategory(ByVal request As BrisaTra.ScotEID.GetCPHBVDCategoryRequest) As BrisaTra.ScotEID.GetCPHBVDCategoryResponse Implements BrisaTra.ScotEID.api.GetCPHBVDCategory
            Return MyBase.Channel.GetCPHBVDCategory(request)
        End Function
        
        ''' <summary>
        ''' Body-level GetCPHBVDCategory; any category it carries is read from the service's
        ''' response as is, with no mapping here.
        ''' </summary>
        Public Function GetCPHBVDCategory(ByVal GetCPHBVDCategoryRequest1 As BrisaTra.ScotEID.GetCPHBVDCategoryRequest_Structure) As BrisaTra.ScotEID.GetCPHBVDCategoryResponse_Structure
            Dim inValue As BrisaTra.ScotEID.GetCPHBVDCategoryRequest = New BrisaTra.ScotEID.GetCPHBVDCategoryRequest()
            inValue.GetCPHBVDCategoryRequest1 = GetCPHBVDCategoryRequest1
            Dim retVal As BrisaTra.ScotEID.GetCPHBVDCategoryResponse = CType(Me,BrisaTra.ScotEID.api).GetCPHBVDCategory(inValue)
            Return retVal.GetCPHBVDCategoryResponse1
        End Function
        
        ''' <summary>
        ''' Message-level GetAnimalBVDCategory, separate from GetCPHBVDCategory.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ScotEID_api_GetAnimalBVDCategory(ByVal request As BrisaTra.ScotEID.GetAnimalBVDCategoryRequest) As BrisaTra.ScotEID.GetAnimalBVDCategoryResponse Implements BrisaTra.ScotEID.api.GetAnimalBVDCategory
            Return MyBase.Channel.GetAnimalBVDCategory(request)
        End Function
        
        ''' <summary>
        ''' Body-level GetAnimalBVDCategory following the common wrap, call and unwrap steps.
        ''' </summary>
        Public Function GetAnimalBVDCategory(ByVal GetAnimalBVDCategoryRequest1 As BrisaTra.ScotEID.GetAnimalBVDCategoryRequest_Structure) As BrisaTra.ScotEID.GetAnimalBVDCategoryResponse_Structure
            Dim inValue As BrisaTra.ScotEID.GetAnimalBVDCategoryRequest = New BrisaTra.ScotEID.GetAnimalBVDCategoryRequest()
            inValue.GetAnimalBVDCategoryRequest1 = GetAnimalBVDCategoryRequest1
            Dim retVal As BrisaTra.ScotEID.GetAnimalBVDCategoryResponse = CType(Me,BrisaTra.ScotEID.api).GetAnimalBVDCategory(inValue)
            Return retVal.GetAnimalBVDCategoryResponse1
        End Function
        
        ''' <summary>
        ''' Message-level GetHoldingSpecies.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ScotEID_api_GetHoldingSpecies(ByVal request As BrisaTra.ScotEID.GetHoldingSpeciesRequest) As BrisaTra.ScotEID.GetHoldingSpeciesResponse Implements BrisaTra.ScotEID.api.GetHoldingSpecies
            Return MyBase.Channel.GetHoldingSpecies(request)
        End Function
        
        ''' <summary>
        ''' Body-level GetHoldingSpecies that returns GetHoldingSpeciesResponse1.
        ''' </summary>
        Public Function GetHoldingSpecies(ByVal GetHoldingSpeciesRequest1 As BrisaTra.ScotEID.GetHoldingSpeciesRequest_Structure) As BrisaTra.ScotEID.GetHoldingSpeciesResponse_Structure
            Dim inValue As BrisaTra.ScotEID.GetHoldingSpeciesRequest = New BrisaTra.ScotEID.GetHoldingSpeciesRequest()
            inValue.GetHoldingSpeciesRequest1 = GetHoldingSpeciesRequest1
            Dim retVal As BrisaTra.ScotEID.GetHoldingSpeciesResponse = CType(Me,BrisaTra.ScotEID.api).GetHoldingSpecies(inValue)
            Return retVal.GetHoldingSpeciesResponse1
        End Function
        
        ''' <summary>
        ''' Message-level GetAnimalQMSStatus, forwarded unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ScotEID_api_GetAnimalQMSStatus(ByVal request As BrisaTra.ScotEID.GetAnimalQMSStatusRequest) As BrisaTra.ScotEID.GetAnimalQMSStatusResponse Implements BrisaTra.ScotEID.api.GetAnimalQMSStatus
            Return MyBase.Channel.GetAnimalQMSStatus(request)
        End Function
        
        ''' <summary>
        ''' Body-level GetAnimalQMSStatus; the status is passed back as received from the channel.
        ''' </summary>
        Public Function GetAnimalQMSStatus(ByVal GetAnimalQMSStatusRequest1 As BrisaTra.ScotEID.GetAnimalQMSStatusRequest_Structure) As BrisaTra.ScotEID.GetAnimalQMSStatusResponse_Structure
            Dim inValue As BrisaTra.ScotEID.GetAnimalQMSStatusRequest = New BrisaTra.ScotEID.GetAnimalQMSStatusRequest()
            inValue.GetAnimalQMSStatusRequest1 = GetAnimalQMSStatusRequest1
            Dim retVal As BrisaTra.ScotEID.GetAnimalQMSStatusResponse = CType(Me,BrisaTra.ScotEID.api).GetAnimalQMSStatus(inValue)
            Return retVal.GetAnimalQMSStatusResponse1
        End Function
        
        ''' <summary>
        ''' Message-level GetAnimalFAStatus on the shared channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ScotEID_api_GetAnimalFAStatus(ByVal request As BrisaTra.ScotEID.GetAnimalFAStatusRequest) As BrisaTra.ScotEID.GetAnimalFAStatusResponse Implements BrisaTra.ScotEID.api.GetAnimalFAStatus
            Return MyBase.Channel.GetAnimalFAStatus(request)
        End Function
        
        ''' <summary>
        ''' Body-level GetAnimalFAStatus, separate in its types from GetAnimalQMSStatus.
        ''' </summary>
        Public Function GetAnimalFAStatus(ByVal GetAnimalFAStatusRequest1 As BrisaTra.ScotEID.GetAnimalFAStatusRequest_Structure) As BrisaTra.ScotEID.GetAnimalFAStatusResponse_Structure
            Dim inValue As BrisaTra.ScotEID.GetAnimalFAStatusRequest = New BrisaTra.ScotEID.GetAnimalFAStatusRequest()
            inValue.GetAnimalFAStatusRequest1 = GetAnimalFAStatusRequest1
            Dim retVal As BrisaTra.ScotEID.GetAnimalFAStatusResponse = CType(Me,BrisaTra.ScotEID.api).GetAnimalFAStatus(inValue)
            Return retVal.GetAnimalFAStatusResponse1
        End Function
        
        ''' <summary>
        ''' Message-level GetEPICInformation.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ScotEID_api_GetEPICInformation(ByVal request As BrisaTra.ScotEID.GetEPICInformationRequest) As BrisaTra.ScotEID.GetEPICInformationResponse Implements BrisaTra.ScotEID.api.GetEPICInformation
            Return MyBase.Channel.GetEPICInformation(request)
        End Function
        
        ''' <summary>
        ''' Body-level GetEPICInformation that returns GetEPICInformationResponse1.
        ''' </summary>
        Public Function GetEPICInformation(ByVal GetEPICInformationRequest1 As BrisaTra.ScotEID.GetEPICInformationRequest_Structure) As BrisaTra.ScotEID.GetEPICInformationResponse_Structure
            Dim inValue As BrisaTra.ScotEID.GetEPICInformationRequest = New BrisaTra.ScotEID.GetEPICInformationRequest()
            inValue.GetEPICInformationRequest1 = GetEPICInformationRequest1
            Dim retVal As BrisaTra.ScotEID.GetEPICInformationResponse = CType(Me,BrisaTra.ScotEID.api).GetEPICInformation(inValue)
            Return retVal.GetEPICInformationResponse1
        End Function
        
        ''' <summary>
        ''' Message-level SubmitBVDLabTestBatch. The whole batch travels in one message, so its size
        ''' is bounded by the binding's message size limits.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ScotEID_api_SubmitBVDLabTestBatch(ByVal request As BrisaTra.ScotEID.SubmitBVDLabTestBatchRequest) As BrisaTra.ScotEID.SubmitBVDLabTestBatchResponse Implements BrisaTra.ScotEID.api.SubmitBVDLabTestBatch
            Return MyBase.Channel.SubmitBVDLabTestBatch(request)
        End Function
        
        ''' <summary>
        ''' Body-level SubmitBVDLabTestBatch. If the call throws, this method gives no indication of
        ''' which part of the batch, if any, the service accepted.
        ''' </summary>
        Public Function SubmitBVDLabTestBatch(ByVal SubmitBVDLabTestBatchRequest1 As BrisaTra.ScotEID.SubmitBVDLabTestBatchRequest_Structure) As BrisaTra.ScotEID.SubmitBVDLabTestBatchResponse_Structure
            Dim inValue As BrisaTra.ScotEID.SubmitBVDLabTestBatchRequest = New BrisaTra.ScotEID.SubmitBVDLabTestBatchRequest()
            inValue.SubmitBVDLabTestBatchRequest1 = SubmitBVDLabTestBatchRequest1
            Dim retVal As BrisaTra.ScotEID.SubmitBVDLabTestBatchResponse = CType(Me,BrisaTra.ScotEID.api).SubmitBVDLabTestBatch(inValue)
            Return retVal.SubmitBVDLabTestBatchResponse1
        End Function
        
        ''' <summary>
        ''' Message-level GenerateAbattoirMovementSpreadsheet, the last contract member, forwarded
        ''' to MyBase.Channel like the rest.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ScotEID_api_GenerateAbattoirMovementSpreadsheet(ByVal request As BrisaTra.ScotEID.GenerateAbattoirMovementSpreadsheetRequest) As BrisaTra.ScotEID.GenerateAbattoirMovementSpreadsheetResponse Implements BrisaTra.ScotEID.api.GenerateAbattoirMovementSpreadsheet
            Return MyBase.Channel.GenerateAbattoirMovementSpreadsheet(request)
        End Function
        
        ''' <summary>
        ''' Body-level GenerateAbattoirMovementSpreadsheet. Any spreadsheet content comes back
        ''' inside GenerateAbattoirMovementSpreadsheetResponse1, and the binding's limits on
        ''' received message size apply to it.
        ''' </summary>
        Public Function GenerateAbattoirMovementSpreadsheet(ByVal GenerateAbattoirMovementSpreadsheetRequest1 As BrisaTra.ScotEID.GenerateAbattoirMovementSpreadsheetRequest_Structure) As BrisaTra.ScotEID.GenerateAbattoirMovementSpreadsheetResponse_Structure
            Dim inValue As BrisaTra.ScotEID.GenerateAbattoirMovementSpreadsheetRequest = New BrisaTra.ScotEID.GenerateAbattoirMovementSpreadsheetRequest()
            inValue.GenerateAbattoirMovementSpreadsheetRequest1 = GenerateAbattoirMovementSpreadsheetRequest1
            Dim retVal As BrisaTra.ScotEID.GenerateAbattoirMovementSpreadsheetResponse = CType(Me,BrisaTra.ScotEID.api).GenerateAbattoirMovementSpreadsheet(inValue)
            Return retVal.GenerateAbattoirMovementSpreadsheetResponse1
        End Function
    End Class
End Namespace
