Option Strict Off
Option Explicit On

Namespace ScotEID
    
    ' Message envelopes of the api operations. They are unwrapped: the body holds just the one
    ' element named after the envelope (CreateBESCalvingRequest, ...), in the api namespace. The
    ' member carries a 1 where its name would otherwise equal the class name.
    ' UpdateIncompleteLotByReference answers with the UpdateIncompleteLotResponse envelope.
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class CreateBESCalvingRequest
        
        ''' <summary>
        ''' The Name argument makes the body element CreateBESCalvingRequest, so the field can keep
        ''' its 1 suffix without changing what goes over the wire. The element's content is whatever
        ''' CreateBESCalvingRequest_Structure serializes to.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="CreateBESCalvingRequest", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public CreateBESCalvingRequest1 As BrisaTra.ScotEID.CreateBESCalvingRequest_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class CreateBESCalvingResponse
        
        ''' <summary>
        ''' On the reply, the body element CreateBESCalvingResponse in the api namespace is matched
        ''' to this field by its name and namespace. If the service sent a different name, or the
        ''' same name in another namespace, it would not be bound here.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="CreateBESCalvingResponse", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public CreateBESCalvingResponse1 As BrisaTra.ScotEID.CreateBESCalvingResponse_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class DeleteBESCalvingRequest
        
        ''' <summary>
        ''' Order:=0 puts this element first in the body. Because it is the only body member, it is
        ''' also the only element, so the order value would matter only once a second member shares
        ''' the body.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="DeleteBESCalvingRequest", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public DeleteBESCalvingRequest1 As BrisaTra.ScotEID.DeleteBESCalvingRequest_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class DeleteBESCalvingResponse
        
        ''' <summary>
        ''' Renaming DeleteBESCalvingResponse1 in code leaves the message unchanged, because Name
        ''' fixes the element. Editing the Name string or the namespace does change it, and both
        ''' must equal what the service emits.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="DeleteBESCalvingResponse", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public DeleteBESCalvingResponse1 As BrisaTra.ScotEID.DeleteBESCalvingResponse_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class GetBESCalvingsRequest
        
        ''' <summary>
        ''' With IsWrapped false, no operation element surrounds this one. The SOAP body's direct
        ''' child is GetBESCalvingsRequest itself, built from the fields of
        ''' GetBESCalvingsRequest_Structure.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetBESCalvingsRequest", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public GetBESCalvingsRequest1 As BrisaTra.ScotEID.GetBESCalvingsRequest_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class GetBESCalvingsResponse
        
        ''' <summary>
        ''' A caller reads the calvings result from this public field once the reply is
        ''' deserialized. The envelope class adds nothing beyond it, so all data lives in
        ''' GetBESCalvingsResponse_Structure.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetBESCalvingsResponse", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public GetBESCalvingsResponse1 As BrisaTra.ScotEID.GetBESCalvingsResponse_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class CreateBESWeightRequest
        
        ''' <summary>
        ''' The element is named CreateBESWeightRequest in the api namespace. The field name differs
        ''' only by the trailing 1, and that suffix never reaches the XML because Name overrides it.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="CreateBESWeightRequest", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public CreateBESWeightRequest1 As BrisaTra.ScotEID.CreateBESWeightRequest_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class CreateBESWeightResponse
        
        ''' <summary>
        ''' This member pairs with the CreateBESWeightRequest envelope above. The reply's single
        ''' body element is read into CreateBESWeightResponse_Structure, and Order 0 places it
        ''' first.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="CreateBESWeightResponse", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public CreateBESWeightResponse1 As BrisaTra.ScotEID.CreateBESWeightResponse_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class DeleteBESWeightRequest
        
        ''' <summary>
        ''' The field type DeleteBESWeightRequest_Structure decides the child elements under
        ''' DeleteBESWeightRequest. Changing that type changes the request body, even though this
        ''' envelope stays the same.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="DeleteBESWeightRequest", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public DeleteBESWeightRequest1 As BrisaTra.ScotEID.DeleteBESWeightRequest_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class DeleteBESWeightResponse
        
        ''' <summary>
        ''' The Namespace argument must be given on every body member here, because the unwrapped
        ''' element is not placed inside a parent that could supply one. This element's namespace
        ''' equals the one its sibling envelopes use.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="DeleteBESWeightResponse", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public DeleteBESWeightResponse1 As BrisaTra.ScotEID.DeleteBESWeightResponse_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class GetBESWeightsRequest
        
        ''' <summary>
        ''' The body element name is GetBESWeightsRequest, with the plural as written. Its
        ''' singular-looking relatives (Create and Delete) are separate elements with their own
        ''' structure types.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetBESWeightsRequest", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public GetBESWeightsRequest1 As BrisaTra.ScotEID.GetBESWeightsRequest_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class GetBESWeightsResponse
        
        ''' <summary>
        ''' The weights reply is bound into GetBESWeightsResponse1. The class name and element name
        ''' coincide, which is why the field needs a different spelling and why Name restores the
        ''' element name.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetBESWeightsResponse", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public GetBESWeightsResponse1 As BrisaTra.ScotEID.GetBESWeightsResponse_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class CreateBESDisposalRequest
        
        ''' <summary>
        ''' CreateBESDisposalRequest is the whole request body. Nothing else is serialized from this
        ''' class, since it declares only this one body member and no header members.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="CreateBESDisposalRequest", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public CreateBESDisposalRequest1 As BrisaTra.ScotEID.CreateBESDisposalRequest_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class CreateBESDisposalResponse
        
        ''' <summary>
        ''' The reply for a disposal create lands here as CreateBESDisposalResponse_Structure. A
        ''' mismatch in Name or Namespace against the service's element would stop the body from
        ''' binding to this field.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="CreateBESDisposalResponse", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public CreateBESDisposalResponse1 As BrisaTra.ScotEID.CreateBESDisposalResponse_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class DeleteBESDisposalRequest
        
        ''' <summary>
        ''' The element is DeleteBESDisposalRequest at Order 0. With a single member, the order
        ''' neither reorders anything nor needs to be unique against other members.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="DeleteBESDisposalRequest", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public DeleteBESDisposalRequest1 As BrisaTra.ScotEID.DeleteBESDisposalRequest_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class DeleteBESDisposalResponse
        
        ''' <summary>
        ''' This is the reply to the disposal delete. The public field is the only carrier of the
        ''' returned data, typed DeleteBESDisposalResponse_Structure.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="DeleteBESDisposalResponse", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public DeleteBESDisposalResponse1 As BrisaTra.ScotEID.DeleteBESDisposalResponse_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class GetBESDisposalsRequest
        
        ''' <summary>
        ''' The unwrapped body holds GetBESDisposalsRequest directly. The field's 1 suffix exists
        ''' only because Visual Basic cannot give a member the same name as its class.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetBESDisposalsRequest", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public GetBESDisposalsRequest1 As BrisaTra.ScotEID.GetBESDisposalsRequest_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class GetBESDisposalsResponse
        
        ''' <summary>
        ''' The disposals list reply is read from the element GetBESDisposalsResponse into
        ''' GetBESDisposalsResponse_Structure. Its structure is the only type the deserializer needs
        ''' for this body.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetBESDisposalsResponse", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public GetBESDisposalsResponse1 As BrisaTra.ScotEID.GetBESDisposalsResponse_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class SMAllocateCattleRequest
        
        ''' <summary>
        ''' SMAllocateCattleRequest is both the class name and, through Name, the element name. The
        ''' field uses the suffixed spelling so the two names do not collide in code.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="SMAllocateCattleRequest", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public SMAllocateCattleRequest1 As BrisaTra.ScotEID.SMAllocateCattleRequest_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class SMAllocateCattleResponse
        
        ''' <summary>
        ''' This is the reply element for the allocate call. It is matched to this field only when
        ''' its name is SMAllocateCattleResponse and its namespace is the api namespace set here.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="SMAllocateCattleResponse", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public SMAllocateCattleResponse1 As BrisaTra.ScotEID.SMAllocateCattleResponse_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class SMGetCattleOnHoldingRequest
        
        ''' <summary>
        ''' SMGetCattleOnHoldingRequest is the singular form. It is a different element from
        ''' SMGetCattleOnHoldingsRequest below, with its own structure type, so the two must not be
        ''' swapped.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="SMGetCattleOnHoldingRequest", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public SMGetCattleOnHoldingRequest1 As BrisaTra.ScotEID.SMGetCattleOnHoldingRequest_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class SMGetCattleOnHoldingResponse
        
        ''' <summary>
        ''' This is the reply element for the singular on-holding query. It deserializes into
        ''' SMGetCattleOnHoldingResponse_Structure, not the plural Holdings structure that follows.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="SMGetCattleOnHoldingResponse", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public SMGetCattleOnHoldingResponse1 As BrisaTra.ScotEID.SMGetCattleOnHoldingResponse_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class SMGetCattleOnHoldingsRequest
        
        ''' <summary>
        ''' The plural SMGetCattleOnHoldingsRequest element carries
        ''' SMGetCattleOnHoldingsRequest_Structure. Only the trailing s in the Name string
        ''' distinguishes it on the wire from the singular request above.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="SMGetCattleOnHoldingsRequest", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public SMGetCattleOnHoldingsRequest1 As BrisaTra.ScotEID.SMGetCattleOnHoldingsRequest_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class SMGetCattleOnHoldingsResponse
        
        ''' <summary>
        ''' The reply to the plural request is bound here. Its element name
        ''' SMGetCattleOnHoldingsResponse must match exactly, including the s, or it will not map to
        ''' this field.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="SMGetCattleOnHoldingsResponse", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public SMGetCattleOnHoldingsResponse1 As BrisaTra.ScotEID.SMGetCattleOnHoldingsResponse_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class SMGetCattleHoldingsRequest
        
        ''' <summary>
        ''' SMGetCattleHoldingsRequest has no "On" in its name. It is therefore a third element,
        ''' separate from both the singular and plural OnHolding requests, with its own structure.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="SMGetCattleHoldingsRequest", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public SMGetCattleHoldingsRequest1 As BrisaTra.ScotEID.SMGetCattleHoldingsRequest_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class SMGetCattleHoldingsResponse
        
        ''' <summary>
        ''' The body element SMGetCattleHoldingsResponse is read into this field. Order 0 has no
        ''' effect beyond marking it first, since the class has no other body member.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="SMGetCattleHoldingsResponse", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public SMGetCattleHoldingsResponse1 As BrisaTra.ScotEID.SMGetCattleHoldingsResponse_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class SMCancelCattleMovementRequest
        
        ''' <summary>
        ''' The cancel request's body is the SMCancelCattleMovementRequest element, singular
        ''' Movement. It is distinct from the plural create-movements elements further down.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="SMCancelCattleMovementRequest", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public SMCancelCattleMovementRequest1 As BrisaTra.ScotEID.SMCancelCattleMovementRequest_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class SMCancelCattleMovementResponse
        
        ''' <summary>
        ''' The cancel reply arrives as SMCancelCattleMovementResponse and is bound to this public
        ''' field. Callers read the outcome from SMCancelCattleMovementResponse_Structure.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="SMCancelCattleMovementResponse", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public SMCancelCattleMovementResponse1 As BrisaTra.ScotEID.SMCancelCattleMovementResponse_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class SMCreateCattleMovementsRequest
        
        ''' <summary>
        ''' SMCreateCattleMovementsRequest, without an E after SM, is a separate element from
        ''' SMECreateCattleMovementsRequest further down. Each has its own structure type, so the
        ''' prefixes must stay as written.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="SMCreateCattleMovementsRequest", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public SMCreateCattleMovementsRequest1 As BrisaTra.ScotEID.SMCreateCattleMovementsRequest_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class SMCreateCattleMovementsResponse
        
        ''' <summary>
        ''' This reply pairs with the SM create-movements request above. The element name given in
        ''' Name must equal SMCreateCattleMovementsResponse for the body to bind here.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="SMCreateCattleMovementsResponse", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public SMCreateCattleMovementsResponse1 As BrisaTra.ScotEID.SMCreateCattleMovementsResponse_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class SMRPIDGetKeeperRequest
        
        ''' <summary>
        ''' The keeper lookup sends SMRPIDGetKeeperRequest as the sole body element. Its content
        ''' comes entirely from SMRPIDGetKeeperRequest_Structure.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="SMRPIDGetKeeperRequest", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public SMRPIDGetKeeperRequest1 As BrisaTra.ScotEID.SMRPIDGetKeeperRequest_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class SMRPIDGetKeeperResponse
        
        ''' <summary>
        ''' This is the reply element for the keeper lookup. The suffixed field name keeps Visual
        ''' Basic from clashing with the class name, while the XML uses the unsuffixed name.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="SMRPIDGetKeeperResponse", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public SMRPIDGetKeeperResponse1 As BrisaTra.ScotEID.SMRPIDGetKeeperResponse_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class SMRPIDGetCattleOnHoldingRequest
        
        ''' <summary>
        ''' SMRPIDGetCattleOnHoldingRequest differs from SMGetCattleOnHoldingRequest by the RPID
        ''' segment. They are different elements, so each is serialized from its own structure.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="SMRPIDGetCattleOnHoldingRequest", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public SMRPIDGetCattleOnHoldingRequest1 As BrisaTra.ScotEID.SMRPIDGetCattleOnHoldingRequest_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class SMRPIDGetCattleOnHoldingResponse
        
        ''' <summary>
        ''' The RPID on-holding reply is read here. If the service's element name or namespace did
        ''' not match these arguments exactly, the body would not be bound to this field.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="SMRPIDGetCattleOnHoldingResponse", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public SMRPIDGetCattleOnHoldingResponse1 As BrisaTra.ScotEID.SMRPIDGetCattleOnHoldingResponse_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class SMRPIDGetCattleMovementsRequest
        
        ''' <summary>
        ''' The body element is SMRPIDGetCattleMovementsRequest, plural. Because the body is
        ''' unwrapped, it sits directly under the SOAP body rather than inside an operation element.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="SMRPIDGetCattleMovementsRequest", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public SMRPIDGetCattleMovementsRequest1 As BrisaTra.ScotEID.SMRPIDGetCattleMovementsRequest_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class SMRPIDGetCattleMovementsResponse
        
        ''' <summary>
        ''' This member receives the RPID movements list reply as
        ''' SMRPIDGetCattleMovementsResponse_Structure. It is the only data the envelope carries.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="SMRPIDGetCattleMovementsResponse", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public SMRPIDGetCattleMovementsResponse1 As BrisaTra.ScotEID.SMRPIDGetCattleMovementsResponse_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class SMRPIDGetCattleTagsRequest
        
        ''' <summary>
        ''' SMRPIDGetCattleTagsRequest names the request element for the RPID tag query. Order 0
        ''' puts it first and alone in the body.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="SMRPIDGetCattleTagsRequest", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public SMRPIDGetCattleTagsRequest1 As BrisaTra.ScotEID.SMRPIDGetCattleTagsRequest_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class SMRPIDGetCattleTagsResponse
        
        ''' <summary>
        ''' This is the tags reply for the RPID query. Renaming the field would not alter the XML,
        ''' since Name pins the element to SMRPIDGetCattleTagsResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="SMRPIDGetCattleTagsResponse", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public SMRPIDGetCattleTagsResponse1 As BrisaTra.ScotEID.SMRPIDGetCattleTagsResponse_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class RPIDGetConsolidatedMovementsRequest
        
        ''' <summary>
        ''' RPIDGetConsolidatedMovementsRequest has no SM prefix. That makes it a distinct element
        ''' from the SMRPID movements request above, backed by
        ''' RPIDGetConsolidatedMovementsRequest_Structure.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="RPIDGetConsolidatedMovementsRequest", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public RPIDGetConsolidatedMovementsRequest1 As BrisaTra.ScotEID.RPIDGetConsolidatedMovementsRequest_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class RPIDGetConsolidatedMovementsResponse
        
        ''' <summary>
        ''' The consolidated movements reply binds here. Its element and namespace must match these
        ''' arguments for the deserializer to populate the field.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="RPIDGetConsolidatedMovementsResponse", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public RPIDGetConsolidatedMovementsResponse1 As BrisaTra.ScotEID.RPIDGetConsolidatedMovementsResponse_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class GetETASTagsIssuedToHoldingRequest
        
        ''' <summary>
        ''' GetETASTagsIssuedToHoldingRequest differs from GetTagsIssuedToHoldingRequest further
        ''' down by the ETAS segment. They are separate elements with separate structure types.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetETASTagsIssuedToHoldingRequest", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public GetETASTagsIssuedToHoldingRequest1 As BrisaTra.ScotEID.GetETASTagsIssuedToHoldingRequest_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class GetETASTagsIssuedToHoldingResponse
        
        ''' <summary>
        ''' This is the reply to the ETAS tag query. The element GetETASTagsIssuedToHoldingResponse
        ''' is read into this field, the envelope's only member.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetETASTagsIssuedToHoldingResponse", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public GetETASTagsIssuedToHoldingResponse1 As BrisaTra.ScotEID.GetETASTagsIssuedToHoldingResponse_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class CreateRPIDInspectionFeedbackRequest
        
        ''' <summary>
        ''' CreateRPIDInspectionFeedbackRequest is the body element here. It is not the cattle-level
        ''' variant CreateRPIDInspectionCattleFeedbackRequest, which has its own envelope below.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="CreateRPIDInspectionFeedbackRequest", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public CreateRPIDInspectionFeedbackRequest1 As BrisaTra.ScotEID.CreateRPIDInspectionFeedbackRequest_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class CreateRPIDInspectionFeedbackResponse
        
        ''' <summary>
        ''' The inspection feedback reply maps to this field by element name and namespace. Order 0
        ''' is the first and only position.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="CreateRPIDInspectionFeedbackResponse", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public CreateRPIDInspectionFeedbackResponse1 As BrisaTra.ScotEID.CreateRPIDInspectionFeedbackResponse_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class GetCattleMovementHistoryRequest
        
        ''' <summary>
        ''' GetCattleMovementHistoryRequest is the single-animal history request element. Its
        ''' multiple-animal counterpart GetMultipleCattleMovementHistoryRequest is a separate
        ''' envelope.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetCattleMovementHistoryRequest", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public GetCattleMovementHistoryRequest1 As BrisaTra.ScotEID.GetCattleMovementHistoryRequest_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class GetCattleMovementHistoryResponse
        
        ''' <summary>
        ''' This is the history reply for the single request. It is held in
        ''' GetCattleMovementHistoryResponse_Structure, and callers read the result from this field.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetCattleMovementHistoryResponse", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public GetCattleMovementHistoryResponse1 As BrisaTra.ScotEID.GetCattleMovementHistoryResponse_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class GetMultipleCattleMovementHistoryRequest
        
        ''' <summary>
        ''' The body element name carries Multiple, GetMultipleCattleMovementHistoryRequest. The
        ''' structure type must be the Multiple one as well, or the request body changes shape.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetMultipleCattleMovementHistoryRequest", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public GetMultipleCattleMovementHistoryRequest1 As BrisaTra.ScotEID.GetMultipleCattleMovementHistoryRequest_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class GetMultipleCattleMovementHistoryResponse
        
        ''' <summary>
        ''' The multiple-history reply deserializes here. Because the message is unwrapped, this
        ''' element is the body's direct child, with no operation wrapper to unpack first.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetMultipleCattleMovementHistoryResponse", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public GetMultipleCattleMovementHistoryResponse1 As BrisaTra.ScotEID.GetMultipleCattleMovementHistoryResponse_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class CreateRPIDInspectionCattleFeedbackRequest
        
        ''' <summary>
        ''' CreateRPIDInspectionCattleFeedbackRequest is the cattle-level feedback element, separate
        ''' from the plain inspection feedback request above. Its content comes from its own
        ''' structure type.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="CreateRPIDInspectionCattleFeedbackRequest", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public CreateRPIDInspectionCattleFeedbackRequest1 As BrisaTra.ScotEID.CreateRPIDInspectionCattleFeedbackRequest_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class CreateRPIDInspectionCattleFeedbackResponse
        
        ''' <summary>
        ''' The cattle feedback reply is bound to this field. Name makes the element
        ''' CreateRPIDInspectionCattleFeedbackResponse, dropping the field's 1.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="CreateRPIDInspectionCattleFeedbackResponse", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public CreateRPIDInspectionCattleFeedbackResponse1 As BrisaTra.ScotEID.CreateRPIDInspectionCattleFeedbackResponse_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class SMECreateCattleBirthRegistrationsRequest
        
        ''' <summary>
        ''' SMECreateCattleBirthRegistrationsRequest is the body element for birth registrations.
        ''' Everything inside it is produced by SMECreateCattleBirthRegistrationsRequest_Structure.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="SMECreateCattleBirthRegistrationsRequest", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public SMECreateCattleBirthRegistrationsRequest1 As BrisaTra.ScotEID.SMECreateCattleBirthRegistrationsRequest_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class SMECreateCattleBirthRegistrationsResponse
        
        ''' <summary>
        ''' The birth registration reply arrives under the element named here. It binds only when
        ''' both name and namespace equal these arguments.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="SMECreateCattleBirthRegistrationsResponse", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public SMECreateCattleBirthRegistrationsResponse1 As BrisaTra.ScotEID.SMECreateCattleBirthRegistrationsResponse_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class SMECreateCattleDeathsRequest
        
        ''' <summary>
        ''' The deaths request sends SMECreateCattleDeathsRequest as its only body element, at Order
        ''' 0.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="SMECreateCattleDeathsRequest", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public SMECreateCattleDeathsRequest1 As BrisaTra.ScotEID.SMECreateCattleDeathsRequest_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class SMECreateCattleDeathsResponse
        
        ''' <summary>
        ''' The deaths reply is read into SMECreateCattleDeathsResponse_Structure. The unsuffixed
        ''' element name is restored by Name, even though the field keeps the suffix.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="SMECreateCattleDeathsResponse", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public SMECreateCattleDeathsResponse1 As BrisaTra.ScotEID.SMECreateCattleDeathsResponse_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class SMECreateCattleMovementsRequest
        
        ''' <summary>
        ''' SMECreateCattleMovementsRequest, with SME, is not the SMCreateCattleMovementsRequest
        ''' element above. Using the wrong envelope would send a different element and structure.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="SMECreateCattleMovementsRequest", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public SMECreateCattleMovementsRequest1 As BrisaTra.ScotEID.SMECreateCattleMovementsRequest_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class SMECreateCattleMovementsResponse
        
        ''' <summary>
        ''' This is the reply paired with the SME movements request. It is bound by the element name
        ''' SMECreateCattleMovementsResponse in the api namespace.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="SMECreateCattleMovementsResponse", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public SMECreateCattleMovementsResponse1 As BrisaTra.ScotEID.SMECreateCattleMovementsResponse_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class SMEGetCattleDetailsRequest
        
        ''' <summary>
        ''' SMEGetCattleDetailsRequest is the request body element for the details lookup,
        ''' serialized from SMEGetCattleDetailsRequest_Structure.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="SMEGetCattleDetailsRequest", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public SMEGetCattleDetailsRequest1 As BrisaTra.ScotEID.SMEGetCattleDetailsRequest_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class SMEGetCattleDetailsResponse
        
        ''' <summary>
        ''' The details reply lands in this field. Renaming the field leaves the XML unchanged, but
        ''' editing the Name string would change it.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="SMEGetCattleDetailsResponse", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public SMEGetCattleDetailsResponse1 As BrisaTra.ScotEID.SMEGetCattleDetailsResponse_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class SMECreateUnregisteredCalfDeathsRequest
        
        ''' <summary>
        ''' SMECreateUnregisteredCalfDeathsRequest is a separate element from
        ''' SMECreateCattleDeathsRequest above, backed by its own structure type.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="SMECreateUnregisteredCalfDeathsRequest", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public SMECreateUnregisteredCalfDeathsRequest1 As BrisaTra.ScotEID.SMECreateUnregisteredCalfDeathsRequest_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class SMECreateUnregisteredCalfDeathsResponse
        
        ''' <summary>
        ''' The unregistered calf deaths reply is bound here by element name and namespace. The
        ''' envelope holds no other member.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="SMECreateUnregisteredCalfDeathsResponse", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public SMECreateUnregisteredCalfDeathsResponse1 As BrisaTra.ScotEID.SMECreateUnregisteredCalfDeathsResponse_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class GetHoldingDetailsRequest
        
        ''' <summary>
        ''' GetHoldingDetailsRequest names the body element. With IsWrapped false, it sits directly
        ''' in the SOAP body.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetHoldingDetailsRequest", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public GetHoldingDetailsRequest1 As BrisaTra.ScotEID.GetHoldingDetailsRequest_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class GetHoldingDetailsResponse
        
        ''' <summary>
        ''' The holding details reply is deserialized into GetHoldingDetailsResponse_Structure
        ''' through this field, the envelope's sole body member.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetHoldingDetailsResponse", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public GetHoldingDetailsResponse1 As BrisaTra.ScotEID.GetHoldingDetailsResponse_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class SMEGetIssuedCattleTagsRequest
        
        ''' <summary>
        ''' SMEGetIssuedCattleTagsRequest is the issued-tags request element. It is distinct from
        ''' GetETASTagsIssuedToHoldingRequest and GetTagsIssuedToHoldingRequest, which have
        ''' different names and structures.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="SMEGetIssuedCattleTagsRequest", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public SMEGetIssuedCattleTagsRequest1 As BrisaTra.ScotEID.SMEGetIssuedCattleTagsRequest_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class SMEGetIssuedCattleTagsResponse
        
        ''' <summary>
        ''' This is the issued-tags reply element. A mismatched name or namespace from the service
        ''' would leave it unbound to this field.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="SMEGetIssuedCattleTagsResponse", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public SMEGetIssuedCattleTagsResponse1 As BrisaTra.ScotEID.SMEGetIssuedCattleTagsResponse_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class RPIDGetInspectionPackRequest
        
        ''' <summary>
        ''' RPIDGetInspectionPackRequest is the single body element for the inspection pack request,
        ''' at Order 0.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="RPIDGetInspectionPackRequest", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public RPIDGetInspectionPackRequest1 As BrisaTra.ScotEID.RPIDGetInspectionPackRequest_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class RPIDGetInspectionPackResponse
        
        ''' <summary>
        ''' The inspection pack reply binds here as RPIDGetInspectionPackResponse_Structure. Callers
        ''' read the result from this field.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="RPIDGetInspectionPackResponse", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public RPIDGetInspectionPackResponse1 As BrisaTra.ScotEID.RPIDGetInspectionPackResponse_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class CreateIncompleteLotRequest
        
        ''' <summary>
        ''' CreateIncompleteLotRequest starts the incomplete-lot envelopes. Its body element is
        ''' serialized from CreateIncompleteLotRequest_Structure.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="CreateIncompleteLotRequest", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public CreateIncompleteLotRequest1 As BrisaTra.ScotEID.CreateIncompleteLotRequest_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class CreateIncompleteLotResponse
        
        ''' <summary>
        ''' The create-incomplete-lot reply is read into this field. Name keeps the element
        ''' CreateIncompleteLotResponse despite the field's suffix.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="CreateIncompleteLotResponse", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public CreateIncompleteLotResponse1 As BrisaTra.ScotEID.CreateIncompleteLotResponse_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class UpdateIncompleteLotRequest
        
        ''' <summary>
        ''' UpdateIncompleteLotRequest is the direct update request element. The by-reference
        ''' variant further down uses a separate element and structure.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="UpdateIncompleteLotRequest", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public UpdateIncompleteLotRequest1 As BrisaTra.ScotEID.UpdateIncompleteLotRequest_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class UpdateIncompleteLotResponse
        
        ''' <summary>
        ''' UpdateIncompleteLotResponse_Structure is the type both update-incomplete-lot paths read
        ''' their result from. Changing this envelope therefore affects the by-reference update as
        ''' well.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="UpdateIncompleteLotResponse", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public UpdateIncompleteLotResponse1 As BrisaTra.ScotEID.UpdateIncompleteLotResponse_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class UpdateIncompleteLotByReferenceRequest
        
        ''' <summary>
        ''' The by-reference request element is UpdateIncompleteLotByReferenceRequest. It is
        ''' serialized from its own structure type, not from the plain update request's.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="UpdateIncompleteLotByReferenceRequest", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public UpdateIncompleteLotByReferenceRequest1 As BrisaTra.ScotEID.UpdateIncompleteLotByReferenceRequest_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class UpdateCompleteLotByReferenceRequest
        
        ''' <summary>
        ''' UpdateCompleteLotByReferenceRequest is the body element for updating a complete lot by
        ''' reference. Its reply envelope, which follows, names its member differently.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="UpdateCompleteLotByReferenceRequest", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public UpdateCompleteLotByReferenceRequest1 As BrisaTra.ScotEID.UpdateCompleteLotByReferenceRequest_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class UpdateCompleteLotByReferenceResponse
        
        ''' <summary>
        ''' This member has no Name argument, so the element name comes from the field name,
        ''' UpdateCompleteLotResponse. Unlike the other members here, renaming this field changes
        ''' the XML element the reply must carry.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public UpdateCompleteLotResponse As BrisaTra.ScotEID.UpdateCompleteLotResponse_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class CreateCompleteLotRequest
        
        ''' <summary>
        ''' CreateCompleteLotRequest is a separate element from CompleteLotRequest below. One
        ''' creates a complete lot; the other is its own operation with its own structure.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="CreateCompleteLotRequest", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public CreateCompleteLotRequest1 As BrisaTra.ScotEID.CreateCompleteLotRequest_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class CreateCompleteLotResponse
        
        ''' <summary>
        ''' The create-complete-lot reply binds here. The field's 1 is dropped on the wire through
        ''' Name.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="CreateCompleteLotResponse", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public CreateCompleteLotResponse1 As BrisaTra.ScotEID.CreateCompleteLotResponse_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class FindIncompleteLotsRequest
        
        ''' <summary>
        ''' FindIncompleteLotsRequest is the search element. It is not GetIncompleteLotsRequest
        ''' further down, which is a different element and structure.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="FindIncompleteLotsRequest", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public FindIncompleteLotsRequest1 As BrisaTra.ScotEID.FindIncompleteLotsRequest_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class FindIncompleteLotsResponse
        
        ''' <summary>
        ''' The search reply is read into FindIncompleteLotsResponse_Structure through this field.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="FindIncompleteLotsResponse", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public FindIncompleteLotsResponse1 As BrisaTra.ScotEID.FindIncompleteLotsResponse_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class FindIncompleteLotDatesRequest
        
        ''' <summary>
        ''' FindIncompleteLotDatesRequest is the body element for the dates search. Its namespace
        ''' matches its sibling envelopes.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="FindIncompleteLotDatesRequest", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public FindIncompleteLotDatesRequest1 As BrisaTra.ScotEID.FindIncompleteLotDatesRequest_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class FindIncompleteLotDatesResponse
        
        ''' <summary>
        ''' The dates reply is deserialized here, matched by the element name
        ''' FindIncompleteLotDatesResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="FindIncompleteLotDatesResponse", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public FindIncompleteLotDatesResponse1 As BrisaTra.ScotEID.FindIncompleteLotDatesResponse_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class CompleteLotRequest
        
        ''' <summary>
        ''' CompleteLotRequest is the plain element. CompleteLotWithReferenceRequest, just below, is
        ''' a distinct element with its own structure.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="CompleteLotRequest", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public CompleteLotRequest1 As BrisaTra.ScotEID.CompleteLotRequest_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class CompleteLotResponse
        
        ''' <summary>
        ''' The CompleteLot reply binds to this field. The class and the element share a name, which
        ''' is why the field carries the suffix.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="CompleteLotResponse", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public CompleteLotResponse1 As BrisaTra.ScotEID.CompleteLotResponse_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class CompleteLotWithReferenceRequest
        
        ''' <summary>
        ''' CompleteLotWithReferenceRequest sends the reference variant of the complete-lot request
        ''' as the only body element.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="CompleteLotWithReferenceRequest", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public CompleteLotWithReferenceRequest1 As BrisaTra.ScotEID.CompleteLotWithReferenceRequest_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class CompleteLotWithReferenceResponse
        
        ''' <summary>
        ''' This is the reply to the reference variant, read as
        ''' CompleteLotWithReferenceResponse_Structure.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="CompleteLotWithReferenceResponse", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public CompleteLotWithReferenceResponse1 As BrisaTra.ScotEID.CompleteLotWithReferenceResponse_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class GetIncompleteLotRequest
        
        ''' <summary>
        ''' GetIncompleteLotRequest is singular and fetches one lot. The plural
        ''' GetIncompleteLotsRequest element is a separate envelope further down.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetIncompleteLotRequest", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public GetIncompleteLotRequest1 As BrisaTra.ScotEID.GetIncompleteLotRequest_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class GetIncompleteLotResponse
        
        ''' <summary>
        ''' The single incomplete lot reply lands in this field. It binds only on the exact element
        ''' name and namespace.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetIncompleteLotResponse", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public GetIncompleteLotResponse1 As BrisaTra.ScotEID.GetIncompleteLotResponse_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class DeleteIncompleteLotRequest
        
        ''' <summary>
        ''' DeleteIncompleteLotRequest is the sole body element of the delete call, at Order 0.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="DeleteIncompleteLotRequest", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public DeleteIncompleteLotRequest1 As BrisaTra.ScotEID.DeleteIncompleteLotRequest_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class DeleteIncompleteLotResponse
        
        ''' <summary>
        ''' The delete reply is bound here. All returned data sits in
        ''' DeleteIncompleteLotResponse_Structure.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="DeleteIncompleteLotResponse", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public DeleteIncompleteLotResponse1 As BrisaTra.ScotEID.DeleteIncompleteLotResponse_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class GetIncompleteLotsRequest
        
        ''' <summary>
        ''' GetIncompleteLotsRequest is the plural element, distinct from the singular
        ''' GetIncompleteLotRequest and from FindIncompleteLotsRequest.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetIncompleteLotsRequest", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public GetIncompleteLotsRequest1 As BrisaTra.ScotEID.GetIncompleteLotsRequest_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class GetIncompleteLotsResponse
        
        ''' <summary>
        ''' The plural reply is read into GetIncompleteLotsResponse_Structure through this member.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetIncompleteLotsResponse", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public GetIncompleteLotsResponse1 As BrisaTra.ScotEID.GetIncompleteLotsResponse_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class SplitIncompleteLotAtRequest
        
        ''' <summary>
        ''' SplitIncompleteLotAtRequest names the split request element. Its content, including
        ''' whatever marks the split point, comes entirely from its structure type.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="SplitIncompleteLotAtRequest", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public SplitIncompleteLotAtRequest1 As BrisaTra.ScotEID.SplitIncompleteLotAtRequest_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class SplitIncompleteLotAtResponse
        
        ''' <summary>
        ''' The split reply is bound here by element name SplitIncompleteLotAtResponse in the api
        ''' namespace.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="SplitIncompleteLotAtResponse", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public SplitIncompleteLotAtResponse1 As BrisaTra.ScotEID.SplitIncompleteLotAtResponse_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class MergeIncompleteLotsRequest
        
        ''' <summary>
        ''' MergeIncompleteLotsRequest is the merge request element. Being unwrapped, it is the
        ''' direct child of the SOAP body.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="MergeIncompleteLotsRequest", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public MergeIncompleteLotsRequest1 As BrisaTra.ScotEID.MergeIncompleteLotsRequest_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class MergeIncompleteLotsResponse
        
        ''' <summary>
        ''' The merge reply lands in MergeIncompleteLotsResponse_Structure through this field.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="MergeIncompleteLotsResponse", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public MergeIncompleteLotsResponse1 As BrisaTra.ScotEID.MergeIncompleteLotsResponse_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class FindCompleteLotsRequest
        
        ''' <summary>
        ''' FindCompleteLotsRequest is the complete-lot search. It is a separate element from
        ''' FindIncompleteLotsRequest and from GetCompleteLotsRequest.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="FindCompleteLotsRequest", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public FindCompleteLotsRequest1 As BrisaTra.ScotEID.FindCompleteLotsRequest_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class FindCompleteLotsResponse
        
        ''' <summary>
        ''' The complete-lot search reply is deserialized into this field.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="FindCompleteLotsResponse", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public FindCompleteLotsResponse1 As BrisaTra.ScotEID.FindCompleteLotsResponse_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class GetCompleteLotRequest
        
        ''' <summary>
        ''' GetCompleteLotRequest is the singular fetch. GetCompleteLotByReferenceRequest, next, is
        ''' a different element and structure.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetCompleteLotRequest", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public GetCompleteLotRequest1 As BrisaTra.ScotEID.GetCompleteLotRequest_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class GetCompleteLotResponse
        
        ''' <summary>
        ''' The single complete lot reply binds here under the element GetCompleteLotResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetCompleteLotResponse", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public GetCompleteLotResponse1 As BrisaTra.ScotEID.GetCompleteLotResponse_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class GetCompleteLotByReferenceRequest
        
        ''' <summary>
        ''' GetCompleteLotByReferenceRequest is the lookup-by-reference element, serialized from its
        ''' own structure.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetCompleteLotByReferenceRequest", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public GetCompleteLotByReferenceRequest1 As BrisaTra.ScotEID.GetCompleteLotByReferenceRequest_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class GetCompleteLotByReferenceResponse
        
        ''' <summary>
        ''' The by-reference lookup reply is read into GetCompleteLotByReferenceResponse_Structure.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetCompleteLotByReferenceResponse", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public GetCompleteLotByReferenceResponse1 As BrisaTra.ScotEID.GetCompleteLotByReferenceResponse_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class CancelCompleteLotByReferenceRequest
        
        ''' <summary>
        ''' CancelCompleteLotByReferenceRequest is the cancel element for a complete lot given by
        ''' reference. It is the envelope's only body member.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="CancelCompleteLotByReferenceRequest", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public CancelCompleteLotByReferenceRequest1 As BrisaTra.ScotEID.CancelCompleteLotByReferenceRequest_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class CancelCompleteLotByReferenceResponse
        
        ''' <summary>
        ''' The cancel reply is bound here. Name fixes the element as
        ''' CancelCompleteLotByReferenceResponse, independent of the field spelling.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="CancelCompleteLotByReferenceResponse", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public CancelCompleteLotByReferenceResponse1 As BrisaTra.ScotEID.CancelCompleteLotByReferenceResponse_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class GetCompleteLotsRequest
        
        ''' <summary>
        ''' GetCompleteLotsRequest is the plural complete-lot fetch, distinct from the singular
        ''' GetCompleteLotRequest element.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetCompleteLotsRequest", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public GetCompleteLotsRequest1 As BrisaTra.ScotEID.GetCompleteLotsRequest_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class GetCompleteLotsResponse
        
        ''' <summary>
        ''' The plural complete-lot reply binds to this field as GetCompleteLotsResponse_Structure.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetCompleteLotsResponse", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public GetCompleteLotsResponse1 As BrisaTra.ScotEID.GetCompleteLotsResponse_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class GetAnimalsOnHoldingRequest
        
        ''' <summary>
        ''' GetAnimalsOnHoldingRequest has no SM prefix. It is therefore a separate element from the
        ''' SMGetCattleOnHolding requests above.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetAnimalsOnHoldingRequest", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public GetAnimalsOnHoldingRequest1 As BrisaTra.ScotEID.GetAnimalsOnHoldingRequest_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class GetAnimalsOnHoldingResponse
        
        ''' <summary>
        ''' The animals-on-holding reply is read into this field, matched by exact element name and
        ''' namespace.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetAnimalsOnHoldingResponse", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public GetAnimalsOnHoldingResponse1 As BrisaTra.ScotEID.GetAnimalsOnHoldingResponse_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class GetTagsIssuedToHoldingRequest
        
        ''' <summary>
        ''' GetTagsIssuedToHoldingRequest lacks the ETAS segment, so it is a separate element from
        ''' GetETASTagsIssuedToHoldingRequest, with its own structure.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetTagsIssuedToHoldingRequest", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public GetTagsIssuedToHoldingRequest1 As BrisaTra.ScotEID.GetTagsIssuedToHoldingRequest_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class GetTagsIssuedToHoldingResponse
        
        ''' <summary>
        ''' The tags-issued reply binds here as GetTagsIssuedToHoldingResponse_Structure.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetTagsIssuedToHoldingResponse", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public GetTagsIssuedToHoldingResponse1 As BrisaTra.ScotEID.GetTagsIssuedToHoldingResponse_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class GetCattleRequiringBVDTestingRequest
        
        ''' <summary>
        ''' GetCattleRequiringBVDTestingRequest is the sole body element for this query, at Order 0.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetCattleRequiringBVDTestingRequest", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public GetCattleRequiringBVDTestingRequest1 As BrisaTra.ScotEID.GetCattleRequiringBVDTestingRequest_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class GetCattleRequiringBVDTestingResponse
        
        ''' <summary>
        ''' The reply listing cattle lands in this field. Renaming the field would not change the
        ''' XML element name.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetCattleRequiringBVDTestingResponse", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public GetCattleRequiringBVDTestingResponse1 As BrisaTra.ScotEID.GetCattleRequiringBVDTestingResponse_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class FindLotsByDestinationLocationRequest
        
        ''' <summary>
        ''' FindLotsByDestinationLocationRequest is the Find form.
        ''' GetLotsByDestinationLocationRequest, next, is a different element and structure.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="FindLotsByDestinationLocationRequest", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public FindLotsByDestinationLocationRequest1 As BrisaTra.ScotEID.FindLotsByDestinationLocationRequest_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class FindLotsByDestinationLocationResponse
        
        ''' <summary>
        ''' The Find-by-destination reply is deserialized into this field.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="FindLotsByDestinationLocationResponse", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public FindLotsByDestinationLocationResponse1 As BrisaTra.ScotEID.FindLotsByDestinationLocationResponse_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class GetLotsByDestinationLocationRequest
        
        ''' <summary>
        ''' GetLotsByDestinationLocationRequest is the Get form of the destination query, serialized
        ''' from its own structure type.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetLotsByDestinationLocationRequest", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public GetLotsByDestinationLocationRequest1 As BrisaTra.ScotEID.GetLotsByDestinationLocationRequest_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class GetLotsByDestinationLocationResponse
        
        ''' <summary>
        ''' The Get-by-destination reply binds here by element name and namespace.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetLotsByDestinationLocationResponse", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public GetLotsByDestinationLocationResponse1 As BrisaTra.ScotEID.GetLotsByDestinationLocationResponse_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class FindLotsByDepartureLocationRequest
        
        ''' <summary>
        ''' FindLotsByDepartureLocationRequest mirrors the destination Find, but as a separate
        ''' element keyed on departure.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="FindLotsByDepartureLocationRequest", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public FindLotsByDepartureLocationRequest1 As BrisaTra.ScotEID.FindLotsByDepartureLocationRequest_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class FindLotsByDepartureLocationResponse
        
        ''' <summary>
        ''' The Find-by-departure reply is read into FindLotsByDepartureLocationResponse_Structure.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="FindLotsByDepartureLocationResponse", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public FindLotsByDepartureLocationResponse1 As BrisaTra.ScotEID.FindLotsByDepartureLocationResponse_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class GetLotsByDepartureLocationRequest
        
        ''' <summary>
        ''' GetLotsByDepartureLocationRequest is the Get form for departure, distinct from the Find
        ''' element above.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetLotsByDepartureLocationRequest", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public GetLotsByDepartureLocationRequest1 As BrisaTra.ScotEID.GetLotsByDepartureLocationRequest_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class GetLotsByDepartureLocationResponse
        
        ''' <summary>
        ''' The Get-by-departure reply binds to this field, the envelope's only member.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetLotsByDepartureLocationResponse", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public GetLotsByDepartureLocationResponse1 As BrisaTra.ScotEID.GetLotsByDepartureLocationResponse_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class GetSummaryByLotRequest
        
        ''' <summary>
        ''' GetSummaryByLotRequest is the per-lot summary element. GetSummaryByMovementRequest,
        ''' next, is a separate element.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetSummaryByLotRequest", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public GetSummaryByLotRequest1 As BrisaTra.ScotEID.GetSummaryByLotRequest_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class GetSummaryByLotResponse
        
        ''' <summary>
        ''' The per-lot summary reply lands here as GetSummaryByLotResponse_Structure.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetSummaryByLotResponse", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public GetSummaryByLotResponse1 As BrisaTra.ScotEID.GetSummaryByLotResponse_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class GetSummaryByMovementRequest
        
        ''' <summary>
        ''' GetSummaryByMovementRequest is the per-movement summary element, at Order 0.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetSummaryByMovementRequest", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public GetSummaryByMovementRequest1 As BrisaTra.ScotEID.GetSummaryByMovementRequest_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class GetSummaryByMovementResponse
        
        ''' <summary>
        ''' The per-movement summary reply is bound here by its exact element name.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetSummaryByMovementResponse", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public GetSummaryByMovementResponse1 As BrisaTra.ScotEID.GetSummaryByMovementResponse_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class GetCPHBVDCategoryRequest
        
        ''' <summary>
        ''' GetCPHBVDCategoryRequest queries by holding. GetAnimalBVDCategoryRequest, next, is a
        ''' different element for the per-animal form.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetCPHBVDCategoryRequest", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public GetCPHBVDCategoryRequest1 As BrisaTra.ScotEID.GetCPHBVDCategoryRequest_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class GetCPHBVDCategoryResponse
        
        ''' <summary>
        ''' The holding category reply deserializes into this field.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetCPHBVDCategoryResponse", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public GetCPHBVDCategoryResponse1 As BrisaTra.ScotEID.GetCPHBVDCategoryResponse_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class GetAnimalBVDCategoryRequest
        
        ''' <summary>
        ''' GetAnimalBVDCategoryRequest is the per-animal category element, with its own structure
        ''' type.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetAnimalBVDCategoryRequest", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public GetAnimalBVDCategoryRequest1 As BrisaTra.ScotEID.GetAnimalBVDCategoryRequest_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class GetAnimalBVDCategoryResponse
        
        ''' <summary>
        ''' The per-animal category reply binds here. Name drops the field's trailing 1 from the
        ''' element.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetAnimalBVDCategoryResponse", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public GetAnimalBVDCategoryResponse1 As BrisaTra.ScotEID.GetAnimalBVDCategoryResponse_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class GetHoldingSpeciesRequest
        
        ''' <summary>
        ''' GetHoldingSpeciesRequest is the sole body element of the species query.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetHoldingSpeciesRequest", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public GetHoldingSpeciesRequest1 As BrisaTra.ScotEID.GetHoldingSpeciesRequest_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class GetHoldingSpeciesResponse
        
        ''' <summary>
        ''' The species reply is read into GetHoldingSpeciesResponse_Structure through this member.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetHoldingSpeciesResponse", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public GetHoldingSpeciesResponse1 As BrisaTra.ScotEID.GetHoldingSpeciesResponse_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class GetAnimalQMSStatusRequest
        
        ''' <summary>
        ''' GetAnimalQMSStatusRequest is a separate element from GetAnimalFAStatusRequest, which
        ''' follows, even though both are per-animal status queries.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetAnimalQMSStatusRequest", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public GetAnimalQMSStatusRequest1 As BrisaTra.ScotEID.GetAnimalQMSStatusRequest_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class GetAnimalQMSStatusResponse
        
        ''' <summary>
        ''' The QMS status reply binds here by element name and namespace.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetAnimalQMSStatusResponse", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public GetAnimalQMSStatusResponse1 As BrisaTra.ScotEID.GetAnimalQMSStatusResponse_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class GetAnimalFAStatusRequest
        
        ''' <summary>
        ''' GetAnimalFAStatusRequest carries the FA status query in its own element and structure.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetAnimalFAStatusRequest", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public GetAnimalFAStatusRequest1 As BrisaTra.ScotEID.GetAnimalFAStatusRequest_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class GetAnimalFAStatusResponse
        
        ''' <summary>
        ''' The FA status reply lands in this field, the envelope's only body member.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetAnimalFAStatusResponse", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public GetAnimalFAStatusResponse1 As BrisaTra.ScotEID.GetAnimalFAStatusResponse_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class GetEPICInformationRequest
        
        ''' <summary>
        ''' GetEPICInformationRequest is the body element for this lookup, serialized from
        ''' GetEPICInformationRequest_Structure.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetEPICInformationRequest", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public GetEPICInformationRequest1 As BrisaTra.ScotEID.GetEPICInformationRequest_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class GetEPICInformationResponse
        
        ''' <summary>
        ''' The reply is deserialized into this field. It binds only if the element name and
        ''' namespace match exactly.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetEPICInformationResponse", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public GetEPICInformationResponse1 As BrisaTra.ScotEID.GetEPICInformationResponse_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class SubmitBVDLabTestBatchRequest
        
        ''' <summary>
        ''' SubmitBVDLabTestBatchRequest sends the whole batch as one body element. Its content
        ''' comes entirely from SubmitBVDLabTestBatchRequest_Structure.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="SubmitBVDLabTestBatchRequest", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public SubmitBVDLabTestBatchRequest1 As BrisaTra.ScotEID.SubmitBVDLabTestBatchRequest_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class SubmitBVDLabTestBatchResponse
        
        ''' <summary>
        ''' The batch submission reply binds here as SubmitBVDLabTestBatchResponse_Structure.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="SubmitBVDLabTestBatchResponse", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public SubmitBVDLabTestBatchResponse1 As BrisaTra.ScotEID.SubmitBVDLabTestBatchResponse_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class GenerateAbattoirMovementSpreadsheetRequest
        
        ''' <summary>
        ''' GenerateAbattoirMovementSpreadsheetRequest is the last request element in this file. It
        ''' is unwrapped like the others, so it sits directly in the SOAP body.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GenerateAbattoirMovementSpreadsheetRequest", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public GenerateAbattoirMovementSpreadsheetRequest1 As BrisaTra.ScotEID.GenerateAbattoirMovementSpreadsheetRequest_Structure
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class GenerateAbattoirMovementSpreadsheetResponse
        
        ''' <summary>
        ''' The spreadsheet reply is read from this field. Whatever the service returns for the
        ''' spreadsheet travels inside GenerateAbattoirMovementSpreadsheetResponse_Structure.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GenerateAbattoirMovementSpreadsheetResponse", [Namespace]:="http://api.scoteid.com/api/", Order:=0)>  _
        Public GenerateAbattoirMovementSpreadsheetResponse1 As BrisaTra.ScotEID.GenerateAbattoirMovementSpreadsheetResponse_Structure
    End Class
    
End Namespace
