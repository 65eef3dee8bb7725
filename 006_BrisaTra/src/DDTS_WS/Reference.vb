' Acts as a SOAP client for a data-transfer web service with eight string-returning operations:
' ReceiveData and TransferData, each in plain, Digital, Hex and HexDigital forms. Each synchronous
' function packs its arguments into an object array, passes the operation name to the base Invoke,
' and casts the first result to String. Each asynchronous pair stores one completion callback the
' first time it is used and starts InvokeAsync. When the call finishes, that callback wraps the
' base completion arguments in an operation-specific event-args object and raises the matching
' event. The constructor reads the endpoint from application settings, and the shadowed Url and
' UseDefaultCredentials properties share a flag that decides when default credentials are switched
' off automatically.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace DDTS_WS
    
    ''' <summary>
    ''' WebServiceBinding names the SOAP binding and XML namespace that the method attributes below
    ''' rely on. DebuggerStepThrough makes the debugger step over these members.
    ''' DesignerCategory("code") makes the designer open this class as code.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="DefraDataTransferPublicNWSESoap", [Namespace]:="http://www.defra.gov.uk")>  _
    Public Class DefraDataTransferPublicNWSE
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Each of these eight callback fields belongs to one operation. A field stays Nothing
        ''' until that operation's first asynchronous call and is then reused, so every completion
        ''' for that operation goes through the same delegate.
        ''' </summary>
        Private ReceiveDataOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ReceiveDataDigitalOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ReceiveDataHexOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ReceiveDataHexDigitalOperationCompleted As System.Threading.SendOrPostCallback
        
        Private TransferDataOperationCompleted As System.Threading.SendOrPostCallback
        
        Private TransferDataDigitalOperationCompleted As System.Threading.SendOrPostCallback
        
        Private TransferDataHexOperationCompleted As System.Threading.SendOrPostCallback
        
        Private TransferDataHexDigitalOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' When this is False, default credentials were switched on automatically for a localhost
        ''' endpoint, so the Url setter may switch them off again. Once it is True, the Url setter
        ''' leaves the credentials alone.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' Creates a proxy aimed at the configured endpoint and chooses the starting credential
        ''' mode from the shape of that URL.
        ''' </summary>
        Public Sub New()
            MyBase.New
            ' This assignment goes through the shadowed Url setter below, not straight to the
            ' base, so the configured value passes through the same credential check as any later
            ' assignment.
            Me.Url = My.MySettings.Default.BrisaTra_DDTS_WS_DefraDataTransferPublicNWSE
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' The shadowed UseDefaultCredentials setter always sets the flag to True, so the
                ' next line must run after this one to put it back to False and mark the
                ' credentials as automatic.
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For an endpoint that is not local, the flag is set to True so that no later Url
                ' change will touch UseDefaultCredentials.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows hides the base property instead of overriding it, so code that holds this proxy
        ''' through a base-class reference sets the base Url directly and skips the credential
        ''' logic.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Credentials are switched off only when all three conditions hold: the current
                ' endpoint is local, its credentials were set automatically, and the new value is
                ' not local. For example, going from localhost:8080 to a remote host clears them,
                ' while going from localhost:8080 to localhost:9090 keeps them.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' This writes the base property directly so the flag stays False; going
                    ' through the shadowed setter would lock the credentials as if a caller had
                    ' chosen them.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The assignment comes after the check because the check has to see the old
                ' MyBase.Url, not the new value.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' As with Url, this is shadowed rather than overridden, so the flag is updated only when
        ''' the property is set through this class's type.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' Any caller assignment, even one that repeats the current value, marks the
                ' credentials as explicit and turns off the automatic reset in the Url setter from
                ' then on.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Each of these eight events is raised only from the matching On...OperationCompleted
        ''' callback, after an ...Async call for that operation finishes, fails or is cancelled.
        ''' </summary>
        Public Event ReceiveDataCompleted As ReceiveDataCompletedEventHandler
        
        Public Event ReceiveDataDigitalCompleted As ReceiveDataDigitalCompletedEventHandler
        
        Public Event ReceiveDataHexCompleted As ReceiveDataHexCompletedEventHandler
        
        Public Event ReceiveDataHexDigitalCompleted As ReceiveDataHexDigitalCompletedEventHandler
        
        Public Event TransferDataCompleted As TransferDataCompletedEventHandler
        
        Public Event TransferDataDigitalCompleted As TransferDataDigitalCompletedEventHandler
        
        Public Event TransferDataHexCompleted As TransferDataHexCompletedEventHandler
        
        Public Event TransferDataHexDigitalCompleted As TransferDataHexDigitalCompletedEventHandler
        
        ''' <summary>
        ''' Document/literal with wrapped parameters: the request is one element named after the
        ''' operation in the service namespace, holding one child element per parameter. The first
        ''' value is the SOAPAction header sent with the call.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.defra.gov.uk/ReceiveData", RequestNamespace:="http://www.defra.gov.uk", ResponseNamespace:="http://www.defra.gov.uk", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ReceiveData(ByVal username As String, ByVal password As String, ByVal serviceName As String, ByVal data As String, ByVal type As String) As String
            ' Invoke looks up this method's SOAP metadata by the name string, so the string must
            ' match the method name exactly. The array order must also match the parameter list. A
            ' SOAP fault from the server comes back as an exception thrown from Invoke.
            Dim results() As Object = Me.Invoke("ReceiveData", New Object() {username, password, serviceName, data, type})
            ' The wrapped response carries a single return value, which is element 0 of the
            ' results array.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Sends Nothing as userState, so the completion event cannot be told apart from other
        ''' calls that also pass Nothing.
        ''' </summary>
        Public Overloads Sub ReceiveDataAsync(ByVal username As String, ByVal password As String, ByVal serviceName As String, ByVal data As String, ByVal type As String)
            Me.ReceiveDataAsync(username, password, serviceName, data, type, Nothing)
        End Sub
        
        ''' <summary>
        ''' The callback delegate is created once per proxy and cached, so repeated calls do not
        ''' allocate new delegates.
        ''' </summary>
        Public Overloads Sub ReceiveDataAsync(ByVal username As String, ByVal password As String, ByVal serviceName As String, ByVal data As String, ByVal type As String, ByVal userState As Object)
            If (Me.ReceiveDataOperationCompleted Is Nothing) Then
                Me.ReceiveDataOperationCompleted = AddressOf Me.OnReceiveDataOperationCompleted
            End If
            ' InvokeAsync returns immediately. Its completion is posted through the base class's
            ' asynchronous-operation support, which uses the synchronization context that was
            ' current when this call was made, such as a UI thread.
            Me.InvokeAsync("ReceiveData", New Object() {username, password, serviceName, data, type}, Me.ReceiveDataOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when an asynchronous ReceiveData call ends. It converts the base completion data
        ''' into the typed event-args that subscribers receive.
        ''' </summary>
        Private Sub OnReceiveDataOperationCompleted(ByVal arg As Object)
            ' ReceiveDataCompletedEvent is the hidden delegate field that Visual Basic creates for
            ' the event. Testing it skips building the event args when nobody has subscribed.
            If (Not (Me.ReceiveDataCompletedEvent) Is Nothing) Then
                ' The callback parameter is typed Object to fit SendOrPostCallback, but
                ' InvokeAsync always supplies InvokeCompletedEventArgs here.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Errors are not thrown here. A fault or transport failure is carried in Error,
                ' and cancellation is carried in Cancelled, for the handler to check before it
                ' reads the result.
                RaiseEvent ReceiveDataCompleted(Me, New ReceiveDataCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The Digital variants send seven parameters, with digitalSig and sigServiceName placed
        ''' between password and serviceName. The order of the array below must match this order.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.defra.gov.uk/ReceiveDataDigital", RequestNamespace:="http://www.defra.gov.uk", ResponseNamespace:="http://www.defra.gov.uk", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ReceiveDataDigital(ByVal username As String, ByVal password As String, ByVal digitalSig As String, ByVal sigServiceName As String, ByVal serviceName As String, ByVal data As String, ByVal type As String) As String
            ' Uses the same array-order rule as ReceiveData, but with the two signature fields in
            ' positions 2 and 3.
            Dim results() As Object = Me.Invoke("ReceiveDataDigital", New Object() {username, password, digitalSig, sigServiceName, serviceName, data, type})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub ReceiveDataDigitalAsync(ByVal username As String, ByVal password As String, ByVal digitalSig As String, ByVal sigServiceName As String, ByVal serviceName As String, ByVal data As String, ByVal type As String)
            Me.ReceiveDataDigitalAsync(username, password, digitalSig, sigServiceName, serviceName, data, type, Nothing)
        End Sub
        
        Public Overloads Sub ReceiveDataDigitalAsync(ByVal username As String, ByVal password As String, ByVal digitalSig As String, ByVal sigServiceName As String, ByVal serviceName As String, ByVal data As String, ByVal type As String, ByVal userState As Object)
            If (Me.ReceiveDataDigitalOperationCompleted Is Nothing) Then
                Me.ReceiveDataDigitalOperationCompleted = AddressOf Me.OnReceiveDataDigitalOperationCompleted
            End If
            Me.InvokeAsync("ReceiveDataDigital", New Object() {username, password, digitalSig, sigServiceName, serviceName, data, type}, Me.ReceiveDataDigitalOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion path for ReceiveDataDigitalAsync. It behaves like the ReceiveData callback
        ''' but raises ReceiveDataDigitalCompleted.
        ''' </summary>
        Private Sub OnReceiveDataDigitalOperationCompleted(ByVal arg As Object)
            If (Not (Me.ReceiveDataDigitalCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ReceiveDataDigitalCompleted(Me, New ReceiveDataDigitalCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Has the same five-parameter shape as ReceiveData. Only the operation name and SOAPAction
        ''' differ, and those decide which server operation handles the data string.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.defra.gov.uk/ReceiveDataHex", RequestNamespace:="http://www.defra.gov.uk", ResponseNamespace:="http://www.defra.gov.uk", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ReceiveDataHex(ByVal username As String, ByVal password As String, ByVal serviceName As String, ByVal data As String, ByVal type As String) As String
            Dim results() As Object = Me.Invoke("ReceiveDataHex", New Object() {username, password, serviceName, data, type})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub ReceiveDataHexAsync(ByVal username As String, ByVal password As String, ByVal serviceName As String, ByVal data As String, ByVal type As String)
            Me.ReceiveDataHexAsync(username, password, serviceName, data, type, Nothing)
        End Sub
        
        Public Overloads Sub ReceiveDataHexAsync(ByVal username As String, ByVal password As String, ByVal serviceName As String, ByVal data As String, ByVal type As String, ByVal userState As Object)
            If (Me.ReceiveDataHexOperationCompleted Is Nothing) Then
                Me.ReceiveDataHexOperationCompleted = AddressOf Me.OnReceiveDataHexOperationCompleted
            End If
            ' Each operation's async call uses its own callback field, so a completion is never
            ' sent to another operation's event.
            Me.InvokeAsync("ReceiveDataHex", New Object() {username, password, serviceName, data, type}, Me.ReceiveDataHexOperationCompleted, userState)
        End Sub
        
        Private Sub OnReceiveDataHexOperationCompleted(ByVal arg As Object)
            If (Not (Me.ReceiveDataHexCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ReceiveDataHexCompleted(Me, New ReceiveDataHexCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Uses the seven-parameter signature layout of the Digital variants under the HexDigital
        ''' operation name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.defra.gov.uk/ReceiveDataHexDigital", RequestNamespace:="http://www.defra.gov.uk", ResponseNamespace:="http://www.defra.gov.uk", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ReceiveDataHexDigital(ByVal username As String, ByVal password As String, ByVal digitalSig As String, ByVal sigServiceName As String, ByVal serviceName As String, ByVal data As String, ByVal type As String) As String
            Dim results() As Object = Me.Invoke("ReceiveDataHexDigital", New Object() {username, password, digitalSig, sigServiceName, serviceName, data, type})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub ReceiveDataHexDigitalAsync(ByVal username As String, ByVal password As String, ByVal digitalSig As String, ByVal sigServiceName As String, ByVal serviceName As String, ByVal data As String, ByVal type As String)
            Me.ReceiveDataHexDigitalAsync(username, password, digitalSig, sigServiceName, serviceName, data, type, Nothing)
        End Sub
        
        Public Overloads Sub ReceiveDataHexDigitalAsync(ByVal username As String, ByVal password As String, ByVal digitalSig As String, ByVal sigServiceName As String, ByVal serviceName As String, ByVal data As String, ByVal type As String, ByVal userState As Object)
            If (Me.ReceiveDataHexDigitalOperationCompleted Is Nothing) Then
                Me.ReceiveDataHexDigitalOperationCompleted = AddressOf Me.OnReceiveDataHexDigitalOperationCompleted
            End If
            ' The operation name passed here must match both the method name above and the
            ' SOAPAction in the attribute, or the base class cannot find the method metadata.
            Me.InvokeAsync("ReceiveDataHexDigital", New Object() {username, password, digitalSig, sigServiceName, serviceName, data, type}, Me.ReceiveDataHexDigitalOperationCompleted, userState)
        End Sub
        
        Private Sub OnReceiveDataHexDigitalOperationCompleted(ByVal arg As Object)
            If (Not (Me.ReceiveDataHexDigitalCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ReceiveDataHexDigitalCompleted(Me, New ReceiveDataHexDigitalCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' TransferData has the same parameters as ReceiveData but calls a different server
        ''' operation through its own SOAPAction.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.defra.gov.uk/TransferData", RequestNamespace:="http://www.defra.gov.uk", ResponseNamespace:="http://www.defra.gov.uk", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function TransferData(ByVal username As String, ByVal password As String, ByVal serviceName As String, ByVal data As String, ByVal type As String) As String
            Dim results() As Object = Me.Invoke("TransferData", New Object() {username, password, serviceName, data, type})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub TransferDataAsync(ByVal username As String, ByVal password As String, ByVal serviceName As String, ByVal data As String, ByVal type As String)
            Me.TransferDataAsync(username, password, serviceName, data, type, Nothing)
        End Sub
        
        Public Overloads Sub TransferDataAsync(ByVal username As String, ByVal password As String, ByVal serviceName As String, ByVal data As String, ByVal type As String, ByVal userState As Object)
            If (Me.TransferDataOperationCompleted Is Nothing) Then
                Me.TransferDataOperationCompleted = AddressOf Me.OnTransferDataOperationCompleted
            End If
            ' Any value passed as userState is returned unchanged in the event args, which lets a
            ' caller match each completion to its request when several are pending.
            Me.InvokeAsync("TransferData", New Object() {username, password, serviceName, data, type}, Me.TransferDataOperationCompleted, userState)
        End Sub
        
        Private Sub OnTransferDataOperationCompleted(ByVal arg As Object)
            If (Not (Me.TransferDataCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent TransferDataCompleted(Me, New TransferDataCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' TransferDataDigital uses the seven-parameter layout, with signature fields after the
        ''' credentials.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.defra.gov.uk/TransferDataDigital", RequestNamespace:="http://www.defra.gov.uk", ResponseNamespace:="http://www.defra.gov.uk", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function TransferDataDigital(ByVal username As String, ByVal password As String, ByVal digitalSig As String, ByVal sigServiceName As String, ByVal serviceName As String, ByVal data As String, ByVal type As String) As String
            Dim results() As Object = Me.Invoke("TransferDataDigital", New Object() {username, password, digitalSig, sigServiceName, serviceName, data, type})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub TransferDataDigitalAsync(ByVal username As String, ByVal password As String, ByVal digitalSig As String, ByVal sigServiceName As String, ByVal serviceName As String, ByVal data As String, ByVal type As String)
            Me.TransferDataDigitalAsync(username, password, digitalSig, sigServiceName, serviceName, data, type, Nothing)
        End Sub
        
        Public Overloads Sub TransferDataDigitalAsync(ByVal username As String, ByVal password As String, ByVal digitalSig As String, ByVal sigServiceName As String, ByVal serviceName As String, ByVal data As String, ByVal type As String, ByVal userState As Object)
            If (Me.TransferDataDigitalOperationCompleted Is Nothing) Then
                Me.TransferDataDigitalOperationCompleted = AddressOf Me.OnTransferDataDigitalOperationCompleted
            End If
            Me.InvokeAsync("TransferDataDigital", New Object() {username, password, digitalSig, sigServiceName, serviceName, data, type}, Me.TransferDataDigitalOperationCompleted, userState)
        End Sub
        
        Private Sub OnTransferDataDigitalOperationCompleted(ByVal arg As Object)
            If (Not (Me.TransferDataDigitalCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent TransferDataDigitalCompleted(Me, New TransferDataDigitalCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' TransferDataHex uses the same five-string layout as TransferData under its own
        ''' SOAPAction.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.defra.gov.uk/TransferDataHex", RequestNamespace:="http://www.defra.gov.uk", ResponseNamespace:="http://www.defra.gov.uk", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function TransferDataHex(ByVal username As String, ByVal password As String, ByVal serviceName As String, ByVal data As String, ByVal type As String) As String
            Dim results() As Object = Me.Invoke("TransferDataHex", New Object() {username, password, serviceName, data, type})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub TransferDataHexAsync(ByVal username As String, ByVal password As String, ByVal serviceName As String, ByVal data As String, ByVal type As String)
            Me.TransferDataHexAsync(username, password, serviceName, data, type, Nothing)
        End Sub
        
        Public Overloads Sub TransferDataHexAsync(ByVal username As String, ByVal password As String, ByVal serviceName As String, ByVal data As String, ByVal type As String, ByVal userState As Object)
            If (Me.TransferDataHexOperationCompleted Is Nothing) Then
                Me.TransferDataHexOperationCompleted = AddressOf Me.OnTransferDataHexOperationCompleted
            End If
            Me.InvokeAsync("TransferDataHex", New Object() {username, password, serviceName, data, type}, Me.TransferDataHexOperationCompleted, userState)
        End Sub
        
        Private Sub OnTransferDataHexOperationCompleted(ByVal arg As Object)
            If (Not (Me.TransferDataHexCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent TransferDataHexCompleted(Me, New TransferDataHexCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' TransferDataHexDigital is the last of the eight operations and follows the
        ''' seven-parameter layout.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.defra.gov.uk/TransferDataHexDigital", RequestNamespace:="http://www.defra.gov.uk", ResponseNamespace:="http://www.defra.gov.uk", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function TransferDataHexDigital(ByVal username As String, ByVal password As String, ByVal digitalSig As String, ByVal sigServiceName As String, ByVal serviceName As String, ByVal data As String, ByVal type As String) As String
            Dim results() As Object = Me.Invoke("TransferDataHexDigital", New Object() {username, password, digitalSig, sigServiceName, serviceName, data, type})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub TransferDataHexDigitalAsync(ByVal username As String, ByVal password As String, ByVal digitalSig As String, ByVal sigServiceName As String, ByVal serviceName As String, ByVal data As String, ByVal type As String)
            Me.TransferDataHexDigitalAsync(username, password, digitalSig, sigServiceName, serviceName, data, type, Nothing)
        End Sub
        
        Public Overloads Sub TransferDataHexDigitalAsync(ByVal username As String, ByVal password As String, ByVal digitalSig As String, ByVal sigServiceName As String, ByVal serviceName As String, ByVal data As String, ByVal type As String, ByVal userState As Object)
            If (Me.TransferDataHexDigitalOperationCompleted Is Nothing) Then
                Me.TransferDataHexDigitalOperationCompleted = AddressOf Me.OnTransferDataHexDigitalOperationCompleted
            End If
            Me.InvokeAsync("TransferDataHexDigital", New Object() {username, password, digitalSig, sigServiceName, serviceName, data, type}, Me.TransferDataHexDigitalOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback for TransferDataHexDigitalAsync. It forwards the result, error,
        ''' cancel flag and userState to TransferDataHexDigitalCompleted.
        ''' </summary>
        Private Sub OnTransferDataHexDigitalOperationCompleted(ByVal arg As Object)
            If (Not (Me.TransferDataHexDigitalCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent TransferDataHexDigitalCompleted(Me, New TransferDataHexDigitalCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Cancels the pending asynchronous call whose userState matches the argument. The matching
        ''' Completed event then reports Cancelled, and no result should be read from it.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Returns True only for an absolute URL whose host is localhost, in any letter case, and
        ''' whose port is 1024 or higher. The constructor and the Url setter use it to decide
        ''' whether default credentials are managed automatically.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' A missing URL counts as not local, so a proxy with no configured endpoint keeps its
            ' current credentials.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' A relative or badly formed string makes the Uri constructor throw
            ' UriFormatException. That exception reaches whoever called the constructor or the Url
            ' setter.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
End Namespace
