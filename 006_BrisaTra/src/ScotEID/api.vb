Option Strict Off
Option Explicit On

Namespace ScotEID
    
    ''' <summary>
    ''' The api service contract that apiClient implements and ClientBase opens its channel on. Each
    ''' operation takes and returns an unwrapped message contract (ScotEID/Reference.Messages.vb),
    ''' whose single body member is the _Structure written by XmlSerializer.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute([Namespace]:="http://api.scoteid.com/api/", ConfigurationName:="ScotEID.api")>  _
    Public Interface api
        
        ''' <summary>
        ''' Every operation below follows one pattern. Action is the SOAP action sent with the
        ''' request and is written out in full, so renaming the VB method leaves the wire name
        ''' unchanged. ReplyAction "*" lets WCF accept a reply carrying any action value.
        ''' XmlSerializerFormat makes WCF serialize the messages with XmlSerializer, so XML
        ''' attributes on the payload types, such as the namespace on Sex_Type, are honoured; the
        ''' default DataContractSerializer would ignore them.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.scoteid.com/api/CreateBESCalving", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function CreateBESCalving(ByVal request As BrisaTra.ScotEID.CreateBESCalvingRequest) As BrisaTra.ScotEID.CreateBESCalvingResponse
        
        ''' <summary>
        ''' DeleteBESCalving has its own request and response contracts, separate from
        ''' CreateBESCalving, so a field added to one message never changes the XML the other
        ''' operation sends or expects.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.scoteid.com/api/DeleteBESCalving", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function DeleteBESCalving(ByVal request As BrisaTra.ScotEID.DeleteBESCalvingRequest) As BrisaTra.ScotEID.DeleteBESCalvingResponse
        
        ''' <summary>
        ''' The proxy call blocks until the reply has been read or the binding's timeout passes. A
        ''' SOAP fault returned by the service is raised by WCF as a FaultException rather than
        ''' returned as a response object, so callers must catch it around each call.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.scoteid.com/api/GetBESCalvings", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function GetBESCalvings(ByVal request As BrisaTra.ScotEID.GetBESCalvingsRequest) As BrisaTra.ScotEID.GetBESCalvingsResponse
        
        ''' <summary>
        ''' Starts the BESWeight group, laid out like the BESCalving group: Create, Delete and Get
        ''' operations, each with an Action formed from the contract namespace plus the method name.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.scoteid.com/api/CreateBESWeight", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function CreateBESWeight(ByVal request As BrisaTra.ScotEID.CreateBESWeightRequest) As BrisaTra.ScotEID.CreateBESWeightResponse
        
        ''' <summary>
        ''' Only this Action string decides which server operation the request reaches; the VB
        ''' method name never appears on the wire. The match is on the exact string, case included.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.scoteid.com/api/DeleteBESWeight", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function DeleteBESWeight(ByVal request As BrisaTra.ScotEID.DeleteBESWeightRequest) As BrisaTra.ScotEID.DeleteBESWeightResponse
        
        ''' <summary>
        ''' GetBESWeights has a response type distinct from the Create and Delete responses of its
        ''' group, so its results are read from GetBESWeightsResponse alone.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.scoteid.com/api/GetBESWeights", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function GetBESWeights(ByVal request As BrisaTra.ScotEID.GetBESWeightsRequest) As BrisaTra.ScotEID.GetBESWeightsResponse
        
        ''' <summary>
        ''' The BESDisposal group repeats the Create, Delete and Get layout of the calving and
        ''' weight groups, with one request and response pair per operation.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.scoteid.com/api/CreateBESDisposal", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function CreateBESDisposal(ByVal request As BrisaTra.ScotEID.CreateBESDisposalRequest) As BrisaTra.ScotEID.CreateBESDisposalResponse
        
        ''' <summary>
        ''' As with the other Delete operations, the response class is named after the operation, so
        ''' request and response classes come in matched pairs here.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.scoteid.com/api/DeleteBESDisposal", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function DeleteBESDisposal(ByVal request As BrisaTra.ScotEID.DeleteBESDisposalRequest) As BrisaTra.ScotEID.DeleteBESDisposalResponse
        
        ''' <summary>
        ''' GetBESDisposals is the last BES operation; everything from here to SMRPIDGetCattleTags
        ''' carries the SM prefix in both the method name and the action.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.scoteid.com/api/GetBESDisposals", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function GetBESDisposals(ByVal request As BrisaTra.ScotEID.GetBESDisposalsRequest) As BrisaTra.ScotEID.GetBESDisposalsResponse
        
        ''' <summary>
        ''' Action and method name coincide for every operation in this contract, which lets a wire
        ''' action be traced to its VB method by name alone; new operations keep that easy only if
        ''' they follow the same rule.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.scoteid.com/api/SMAllocateCattle", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function SMAllocateCattle(ByVal request As BrisaTra.ScotEID.SMAllocateCattleRequest) As BrisaTra.ScotEID.SMAllocateCattleResponse
        
        ''' <summary>
        ''' SMGetCattleOnHolding differs from the next operation only by a trailing "s" in its
        ''' action, request type and response type. An edit that changes the action string alone
        ''' still compiles but sends the call as the other operation.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.scoteid.com/api/SMGetCattleOnHolding", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function SMGetCattleOnHolding(ByVal request As BrisaTra.ScotEID.SMGetCattleOnHoldingRequest) As BrisaTra.ScotEID.SMGetCattleOnHoldingResponse
        
        ''' <summary>
        ''' SMGetCattleOnHoldings is the plural counterpart of the operation above, with its own
        ''' request class; the one-letter difference noted there applies here too.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.scoteid.com/api/SMGetCattleOnHoldings", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function SMGetCattleOnHoldings(ByVal request As BrisaTra.ScotEID.SMGetCattleOnHoldingsRequest) As BrisaTra.ScotEID.SMGetCattleOnHoldingsResponse
        
        ''' <summary>
        ''' SMGetCattleHoldings is a third, separate operation despite the similar name; it shares
        ''' no message type with the two OnHolding calls.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.scoteid.com/api/SMGetCattleHoldings", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function SMGetCattleHoldings(ByVal request As BrisaTra.ScotEID.SMGetCattleHoldingsRequest) As BrisaTra.ScotEID.SMGetCattleHoldingsResponse
        
        ''' <summary>
        ''' SMCancelCattleMovement takes a singular request type, while SMCreateCattleMovements
        ''' below takes a plural one; each has its own contract and they are not interchangeable.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.scoteid.com/api/SMCancelCattleMovement", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function SMCancelCattleMovement(ByVal request As BrisaTra.ScotEID.SMCancelCattleMovementRequest) As BrisaTra.ScotEID.SMCancelCattleMovementResponse
        
        ''' <summary>
        ''' Not to be confused with SMECreateCattleMovements further down: the extra E gives a
        ''' different action and different request and response types.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.scoteid.com/api/SMCreateCattleMovements", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function SMCreateCattleMovements(ByVal request As BrisaTra.ScotEID.SMCreateCattleMovementsRequest) As BrisaTra.ScotEID.SMCreateCattleMovementsResponse
        
        ''' <summary>
        ''' Starts the SMRPID subgroup, whose actions and message types all begin with SMRPID.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.scoteid.com/api/SMRPIDGetKeeper", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function SMRPIDGetKeeper(ByVal request As BrisaTra.ScotEID.SMRPIDGetKeeperRequest) As BrisaTra.ScotEID.SMRPIDGetKeeperResponse
        
        ''' <summary>
        ''' SMRPIDGetCattleOnHolding is distinct from SMGetCattleOnHolding above; only the RPID part
        ''' of the action tells the service which one is meant.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.scoteid.com/api/SMRPIDGetCattleOnHolding", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function SMRPIDGetCattleOnHolding(ByVal request As BrisaTra.ScotEID.SMRPIDGetCattleOnHoldingRequest) As BrisaTra.ScotEID.SMRPIDGetCattleOnHoldingResponse
        
        ''' <summary>
        ''' The contract declares no session requirement, so calls are independent at contract
        ''' level; whether they share a connection or credentials depends on the binding configured
        ''' for ScotEID.api.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.scoteid.com/api/SMRPIDGetCattleMovements", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function SMRPIDGetCattleMovements(ByVal request As BrisaTra.ScotEID.SMRPIDGetCattleMovementsRequest) As BrisaTra.ScotEID.SMRPIDGetCattleMovementsResponse
        
        ''' <summary>
        ''' SMRPIDGetCattleTags is the last SMRPID operation; the RPID operation that follows drops
        ''' the SM prefix and is a separate action.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.scoteid.com/api/SMRPIDGetCattleTags", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function SMRPIDGetCattleTags(ByVal request As BrisaTra.ScotEID.SMRPIDGetCattleTagsRequest) As BrisaTra.ScotEID.SMRPIDGetCattleTagsResponse
        
        ''' <summary>
        ''' RPIDGetConsolidatedMovements carries the RPID prefix without SM; its action and message
        ''' types differ from the SMRPID ones above, so none of those requests can be sent to it.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.scoteid.com/api/RPIDGetConsolidatedMovements", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function RPIDGetConsolidatedMovements(ByVal request As BrisaTra.ScotEID.RPIDGetConsolidatedMovementsRequest) As BrisaTra.ScotEID.RPIDGetConsolidatedMovementsResponse
        
        ''' <summary>
        ''' GetETASTagsIssuedToHolding is separate from GetTagsIssuedToHolding further down; the
        ''' ETAS part appears in the action and in both message types.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.scoteid.com/api/GetETASTagsIssuedToHolding", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function GetETASTagsIssuedToHolding(ByVal request As BrisaTra.ScotEID.GetETASTagsIssuedToHoldingRequest) As BrisaTra.ScotEID.GetETASTagsIssuedToHoldingResponse
        
        ''' <summary>
        ''' CreateRPIDInspectionFeedback and CreateRPIDInspectionCattleFeedback further down are
        ''' distinct operations with distinct message pairs.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.scoteid.com/api/CreateRPIDInspectionFeedback", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function CreateRPIDInspectionFeedback(ByVal request As BrisaTra.ScotEID.CreateRPIDInspectionFeedbackRequest) As BrisaTra.ScotEID.CreateRPIDInspectionFeedbackResponse
        
        ''' <summary>
        ''' GetCattleMovementHistory and GetMultipleCattleMovementHistory below are separate
        ''' operations with separate request types; a request built for one cannot be passed to the
        ''' other method.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.scoteid.com/api/GetCattleMovementHistory", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function GetCattleMovementHistory(ByVal request As BrisaTra.ScotEID.GetCattleMovementHistoryRequest) As BrisaTra.ScotEID.GetCattleMovementHistoryResponse
        
        ''' <summary>
        ''' No operation here sets IsOneWay, so each is request and reply: the function returns only
        ''' after the response message has been deserialized by XmlSerializer into the response
        ''' contract.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.scoteid.com/api/GetMultipleCattleMovementHistory", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function GetMultipleCattleMovementHistory(ByVal request As BrisaTra.ScotEID.GetMultipleCattleMovementHistoryRequest) As BrisaTra.ScotEID.GetMultipleCattleMovementHistoryResponse
        
        ''' <summary>
        ''' This operation sits apart from CreateRPIDInspectionFeedback, but order in the interface
        ''' has no effect, since WCF routes each message by its action, not by position.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.scoteid.com/api/CreateRPIDInspectionCattleFeedback", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function CreateRPIDInspectionCattleFeedback(ByVal request As BrisaTra.ScotEID.CreateRPIDInspectionCattleFeedbackRequest) As BrisaTra.ScotEID.CreateRPIDInspectionCattleFeedbackResponse
        
        ''' <summary>
        ''' The operations from here to SMEGetIssuedCattleTags share the SME prefix, except
        ''' GetHoldingDetails, which sits among them without it.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.scoteid.com/api/SMECreateCattleBirthRegistrations", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function SMECreateCattleBirthRegistrations(ByVal request As BrisaTra.ScotEID.SMECreateCattleBirthRegistrationsRequest) As BrisaTra.ScotEID.SMECreateCattleBirthRegistrationsResponse
        
        ''' <summary>
        ''' SMECreateCattleDeaths and SMECreateUnregisteredCalfDeaths below are separate operations
        ''' with separate message types.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.scoteid.com/api/SMECreateCattleDeaths", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function SMECreateCattleDeaths(ByVal request As BrisaTra.ScotEID.SMECreateCattleDeathsRequest) As BrisaTra.ScotEID.SMECreateCattleDeathsResponse
        
        ''' <summary>
        ''' Same stem as SMCreateCattleMovements, but the two share no request or response type, so
        ''' data prepared for one must be converted before calling the other.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.scoteid.com/api/SMECreateCattleMovements", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function SMECreateCattleMovements(ByVal request As BrisaTra.ScotEID.SMECreateCattleMovementsRequest) As BrisaTra.ScotEID.SMECreateCattleMovementsResponse
        
        ''' <summary>
        ''' SMEGetCattleDetails is the only Get among the first four SME operations; its request and
        ''' response contracts belong to this operation alone.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.scoteid.com/api/SMEGetCattleDetails", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function SMEGetCattleDetails(ByVal request As BrisaTra.ScotEID.SMEGetCattleDetailsRequest) As BrisaTra.ScotEID.SMEGetCattleDetailsResponse
        
        ''' <summary>
        ''' SMECreateUnregisteredCalfDeaths differs from SMECreateCattleDeaths by more than a
        ''' letter, so a mistyped action is less likely to land on the other call than with the
        ''' OnHolding pair.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.scoteid.com/api/SMECreateUnregisteredCalfDeaths", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function SMECreateUnregisteredCalfDeaths(ByVal request As BrisaTra.ScotEID.SMECreateUnregisteredCalfDeathsRequest) As BrisaTra.ScotEID.SMECreateUnregisteredCalfDeathsResponse
        
        ''' <summary>
        ''' GetHoldingDetails has no SME prefix even though it sits in that group; its action is
        ''' just the namespace followed by the method name.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.scoteid.com/api/GetHoldingDetails", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function GetHoldingDetails(ByVal request As BrisaTra.ScotEID.GetHoldingDetailsRequest) As BrisaTra.ScotEID.GetHoldingDetailsResponse
        
        ''' <summary>
        ''' SMEGetIssuedCattleTags is one of three operations with issued tags in the name,
        ''' alongside GetETASTagsIssuedToHolding and GetTagsIssuedToHolding; each has its own action
        ''' and message pair.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.scoteid.com/api/SMEGetIssuedCattleTags", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function SMEGetIssuedCattleTags(ByVal request As BrisaTra.ScotEID.SMEGetIssuedCattleTagsRequest) As BrisaTra.ScotEID.SMEGetIssuedCattleTagsResponse
        
        ''' <summary>
        ''' Like RPIDGetConsolidatedMovements, this operation carries the RPID prefix without SM and
        ''' has message types of its own.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.scoteid.com/api/RPIDGetInspectionPack", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function RPIDGetInspectionPack(ByVal request As BrisaTra.ScotEID.RPIDGetInspectionPackRequest) As BrisaTra.ScotEID.RPIDGetInspectionPackResponse
        
        ''' <summary>
        ''' The lot operations from here to GetCompleteLots come in Incomplete and Complete
        ''' variants, each with its own request and response types.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.scoteid.com/api/CreateIncompleteLot", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function CreateIncompleteLot(ByVal request As BrisaTra.ScotEID.CreateIncompleteLotRequest) As BrisaTra.ScotEID.CreateIncompleteLotResponse
        
        ''' <summary>
        ''' UpdateIncompleteLot returns UpdateIncompleteLotResponse, the same type the next
        ''' operation returns.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.scoteid.com/api/UpdateIncompleteLot", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function UpdateIncompleteLot(ByVal request As BrisaTra.ScotEID.UpdateIncompleteLotRequest) As BrisaTra.ScotEID.UpdateIncompleteLotResponse
        
        ''' <summary>
        ''' This is the one operation in the contract whose response type is not named after the
        ''' method: it reuses UpdateIncompleteLotResponse. Any change to that class therefore alters
        ''' the replies of both update operations.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.scoteid.com/api/UpdateIncompleteLotByReference", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function UpdateIncompleteLotByReference(ByVal request As BrisaTra.ScotEID.UpdateIncompleteLotByReferenceRequest) As BrisaTra.ScotEID.UpdateIncompleteLotResponse
        
        ''' <summary>
        ''' UpdateCompleteLotByReference, by contrast, has a response class of its own and shares
        ''' nothing with the incomplete-lot updates.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.scoteid.com/api/UpdateCompleteLotByReference", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function UpdateCompleteLotByReference(ByVal request As BrisaTra.ScotEID.UpdateCompleteLotByReferenceRequest) As BrisaTra.ScotEID.UpdateCompleteLotByReferenceResponse
        
        ''' <summary>
        ''' CreateCompleteLot and CreateIncompleteLot differ only by the In prefix in action and
        ''' types; check both when editing either.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.scoteid.com/api/CreateCompleteLot", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function CreateCompleteLot(ByVal request As BrisaTra.ScotEID.CreateCompleteLotRequest) As BrisaTra.ScotEID.CreateCompleteLotResponse
        
        ''' <summary>
        ''' FindIncompleteLots and FindIncompleteLotDates below differ in action and in both message
        ''' types; neither accepts the other's request.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.scoteid.com/api/FindIncompleteLots", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function FindIncompleteLots(ByVal request As BrisaTra.ScotEID.FindIncompleteLotsRequest) As BrisaTra.ScotEID.FindIncompleteLotsResponse
        
        ''' <summary>
        ''' FindIncompleteLotDates is a separate action from FindIncompleteLots, not an option on
        ''' it, and it has a response class of its own.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.scoteid.com/api/FindIncompleteLotDates", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function FindIncompleteLotDates(ByVal request As BrisaTra.ScotEID.FindIncompleteLotDatesRequest) As BrisaTra.ScotEID.FindIncompleteLotDatesResponse
        
        ''' <summary>
        ''' CompleteLot and CompleteLotWithReference below are separate actions with separate
        ''' request types.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.scoteid.com/api/CompleteLot", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function CompleteLot(ByVal request As BrisaTra.ScotEID.CompleteLotRequest) As BrisaTra.ScotEID.CompleteLotResponse
        
        ''' <summary>
        ''' CompleteLotWithReference has its own response type, unlike the update pair where the
        ''' ByReference variant shares one.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.scoteid.com/api/CompleteLotWithReference", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function CompleteLotWithReference(ByVal request As BrisaTra.ScotEID.CompleteLotWithReferenceRequest) As BrisaTra.ScotEID.CompleteLotWithReferenceResponse
        
        ''' <summary>
        ''' GetIncompleteLot and GetIncompleteLots further down differ by one letter. WCF rejects a
        ''' contract in which two operations share an action when the channel is built, so a
        ''' copy-paste slip that duplicates an action fails before any call is made.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.scoteid.com/api/GetIncompleteLot", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function GetIncompleteLot(ByVal request As BrisaTra.ScotEID.GetIncompleteLotRequest) As BrisaTra.ScotEID.GetIncompleteLotResponse
        
        ''' <summary>
        ''' DeleteIncompleteLot is the only Delete operation for lots; the complete-lot operations
        ''' include CancelCompleteLotByReference but no Delete.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.scoteid.com/api/DeleteIncompleteLot", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function DeleteIncompleteLot(ByVal request As BrisaTra.ScotEID.DeleteIncompleteLotRequest) As BrisaTra.ScotEID.DeleteIncompleteLotResponse
        
        ''' <summary>
        ''' GetIncompleteLots is the plural counterpart of GetIncompleteLot, with its own request
        ''' and response classes.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.scoteid.com/api/GetIncompleteLots", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function GetIncompleteLots(ByVal request As BrisaTra.ScotEID.GetIncompleteLotsRequest) As BrisaTra.ScotEID.GetIncompleteLotsResponse
        
        ''' <summary>
        ''' SplitIncompleteLotAt and MergeIncompleteLots each take their own request type; nothing
        ''' in this contract ties them together beyond the namespace.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.scoteid.com/api/SplitIncompleteLotAt", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function SplitIncompleteLotAt(ByVal request As BrisaTra.ScotEID.SplitIncompleteLotAtRequest) As BrisaTra.ScotEID.SplitIncompleteLotAtResponse
        
        ''' <summary>
        ''' MergeIncompleteLots has its own response class, distinct from the split operation's.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.scoteid.com/api/MergeIncompleteLots", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function MergeIncompleteLots(ByVal request As BrisaTra.ScotEID.MergeIncompleteLotsRequest) As BrisaTra.ScotEID.MergeIncompleteLotsResponse
        
        ''' <summary>
        ''' FindCompleteLots and GetCompleteLots further down are separate actions; Find and Get
        ''' also appear as separate pairs for incomplete lots and for the location queries.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.scoteid.com/api/FindCompleteLots", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function FindCompleteLots(ByVal request As BrisaTra.ScotEID.FindCompleteLotsRequest) As BrisaTra.ScotEID.FindCompleteLotsResponse
        
        ''' <summary>
        ''' GetCompleteLot and GetCompleteLotByReference below share a stem but not an action or any
        ''' message type.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.scoteid.com/api/GetCompleteLot", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function GetCompleteLot(ByVal request As BrisaTra.ScotEID.GetCompleteLotRequest) As BrisaTra.ScotEID.GetCompleteLotResponse
        
        ''' <summary>
        ''' GetCompleteLotByReference has its own response class, unlike
        ''' UpdateIncompleteLotByReference.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.scoteid.com/api/GetCompleteLotByReference", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function GetCompleteLotByReference(ByVal request As BrisaTra.ScotEID.GetCompleteLotByReferenceRequest) As BrisaTra.ScotEID.GetCompleteLotByReferenceResponse
        
        ''' <summary>
        ''' CancelCompleteLotByReference is the only Cancel operation on lots; its message pair is
        ''' its own.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.scoteid.com/api/CancelCompleteLotByReference", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function CancelCompleteLotByReference(ByVal request As BrisaTra.ScotEID.CancelCompleteLotByReferenceRequest) As BrisaTra.ScotEID.CancelCompleteLotByReferenceResponse
        
        ''' <summary>
        ''' GetCompleteLots is the plural counterpart of GetCompleteLot and the last of the
        ''' lot-management operations.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.scoteid.com/api/GetCompleteLots", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function GetCompleteLots(ByVal request As BrisaTra.ScotEID.GetCompleteLotsRequest) As BrisaTra.ScotEID.GetCompleteLotsResponse
        
        ''' <summary>
        ''' GetAnimalsOnHolding is distinct from SMGetCattleOnHolding and SMRPIDGetCattleOnHolding;
        ''' the three share no message types.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.scoteid.com/api/GetAnimalsOnHolding", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function GetAnimalsOnHolding(ByVal request As BrisaTra.ScotEID.GetAnimalsOnHoldingRequest) As BrisaTra.ScotEID.GetAnimalsOnHoldingResponse
        
        ''' <summary>
        ''' GetTagsIssuedToHolding has no prefix, which is the only thing that separates its action
        ''' from GetETASTagsIssuedToHolding.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.scoteid.com/api/GetTagsIssuedToHolding", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function GetTagsIssuedToHolding(ByVal request As BrisaTra.ScotEID.GetTagsIssuedToHoldingRequest) As BrisaTra.ScotEID.GetTagsIssuedToHoldingResponse
        
        ''' <summary>
        ''' GetCattleRequiringBVDTesting is one of four operations with BVD in the name, along with
        ''' GetCPHBVDCategory, GetAnimalBVDCategory and SubmitBVDLabTestBatch, each separate.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.scoteid.com/api/GetCattleRequiringBVDTesting", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function GetCattleRequiringBVDTesting(ByVal request As BrisaTra.ScotEID.GetCattleRequiringBVDTestingRequest) As BrisaTra.ScotEID.GetCattleRequiringBVDTestingResponse
        
        ''' <summary>
        ''' The location queries come in Find and Get pairs for destination and departure, four
        ''' actions with four request types.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.scoteid.com/api/FindLotsByDestinationLocation", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function FindLotsByDestinationLocation(ByVal request As BrisaTra.ScotEID.FindLotsByDestinationLocationRequest) As BrisaTra.ScotEID.FindLotsByDestinationLocationResponse
        
        ''' <summary>
        ''' GetLotsByDestinationLocation is a separate action from FindLotsByDestinationLocation,
        ''' with its own response class.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.scoteid.com/api/GetLotsByDestinationLocation", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function GetLotsByDestinationLocation(ByVal request As BrisaTra.ScotEID.GetLotsByDestinationLocationRequest) As BrisaTra.ScotEID.GetLotsByDestinationLocationResponse
        
        ''' <summary>
        ''' FindLotsByDepartureLocation mirrors the destination pair; only Departure in the action
        ''' separates them.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.scoteid.com/api/FindLotsByDepartureLocation", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function FindLotsByDepartureLocation(ByVal request As BrisaTra.ScotEID.FindLotsByDepartureLocationRequest) As BrisaTra.ScotEID.FindLotsByDepartureLocationResponse
        
        ''' <summary>
        ''' GetLotsByDepartureLocation completes the four location operations.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.scoteid.com/api/GetLotsByDepartureLocation", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function GetLotsByDepartureLocation(ByVal request As BrisaTra.ScotEID.GetLotsByDepartureLocationRequest) As BrisaTra.ScotEID.GetLotsByDepartureLocationResponse
        
        ''' <summary>
        ''' GetSummaryByLot and GetSummaryByMovement below are separate actions with separate
        ''' message pairs.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.scoteid.com/api/GetSummaryByLot", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function GetSummaryByLot(ByVal request As BrisaTra.ScotEID.GetSummaryByLotRequest) As BrisaTra.ScotEID.GetSummaryByLotResponse
        
        ''' <summary>
        ''' GetSummaryByMovement has a response class of its own; results of the two summary calls
        ''' cannot be read through one type.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.scoteid.com/api/GetSummaryByMovement", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function GetSummaryByMovement(ByVal request As BrisaTra.ScotEID.GetSummaryByMovementRequest) As BrisaTra.ScotEID.GetSummaryByMovementResponse
        
        ''' <summary>
        ''' GetCPHBVDCategory and GetAnimalBVDCategory below differ only by CPH and Animal in the
        ''' action and types.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.scoteid.com/api/GetCPHBVDCategory", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function GetCPHBVDCategory(ByVal request As BrisaTra.ScotEID.GetCPHBVDCategoryRequest) As BrisaTra.ScotEID.GetCPHBVDCategoryResponse
        
        ''' <summary>
        ''' GetAnimalBVDCategory is distinct from GetCPHBVDCategory despite the shared BVDCategory
        ''' suffix.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.scoteid.com/api/GetAnimalBVDCategory", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function GetAnimalBVDCategory(ByVal request As BrisaTra.ScotEID.GetAnimalBVDCategoryRequest) As BrisaTra.ScotEID.GetAnimalBVDCategoryResponse
        
        ''' <summary>
        ''' GetHoldingSpecies has its own request and response pair, like every operation here apart
        ''' from the one shared update response.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.scoteid.com/api/GetHoldingSpecies", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function GetHoldingSpecies(ByVal request As BrisaTra.ScotEID.GetHoldingSpeciesRequest) As BrisaTra.ScotEID.GetHoldingSpeciesResponse
        
        ''' <summary>
        ''' GetAnimalQMSStatus and GetAnimalFAStatus below differ only by QMS and FA in action and
        ''' type names.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.scoteid.com/api/GetAnimalQMSStatus", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function GetAnimalQMSStatus(ByVal request As BrisaTra.ScotEID.GetAnimalQMSStatusRequest) As BrisaTra.ScotEID.GetAnimalQMSStatusResponse
        
        ''' <summary>
        ''' GetAnimalFAStatus has its own response class, separate from the QMS status reply.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.scoteid.com/api/GetAnimalFAStatus", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function GetAnimalFAStatus(ByVal request As BrisaTra.ScotEID.GetAnimalFAStatusRequest) As BrisaTra.ScotEID.GetAnimalFAStatusResponse
        
        ''' <summary>
        ''' GetEPICInformation is a standalone operation whose action follows the same
        ''' namespace-plus-name pattern.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.scoteid.com/api/GetEPICInformation", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function GetEPICInformation(ByVal request As BrisaTra.ScotEID.GetEPICInformationRequest) As BrisaTra.ScotEID.GetEPICInformationResponse
        
        ''' <summary>
        ''' SubmitBVDLabTestBatch takes one batch request per call; its response type is specific to
        ''' this operation.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.scoteid.com/api/SubmitBVDLabTestBatch", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function SubmitBVDLabTestBatch(ByVal request As BrisaTra.ScotEID.SubmitBVDLabTestBatchRequest) As BrisaTra.ScotEID.SubmitBVDLabTestBatchResponse
        
        ''' <summary>
        ''' GenerateAbattoirMovementSpreadsheet is the last operation. Adding another means a new
        ''' method with its own OperationContract and XmlSerializerFormat attributes and a matching
        ''' request and response pair. apiClient must also implement it, because a class that
        ''' implements an interface has to implement every member.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.scoteid.com/api/GenerateAbattoirMovementSpreadsheet", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function GenerateAbattoirMovementSpreadsheet(ByVal request As BrisaTra.ScotEID.GenerateAbattoirMovementSpreadsheetRequest) As BrisaTra.ScotEID.GenerateAbattoirMovementSpreadsheetResponse
    End Interface
End Namespace
