' Provides a WCF client for the PayPal SOAP API contract and two XML-serializable holders for
' express checkout payment requests. Each operation appears twice on the client. One form
' implements the service contract by handing a whole request message to the ClientBase channel.
' The other builds that message from a credentials header and a request body. Control runs from
' the convenience overload, through the contract member, to the channel and back, and the ByRef
' credentials argument is replaced with the header the response carries. The only shared state is
' the channel that each client instance holds, so every call on one instance uses the same binding
' and endpoint.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.ServiceModel
Imports System.Xml.Serialization


Namespace PayPalSOAP_LIVE
    
    ''' <summary>
    ''' Typed proxy whose base class owns the channel, binding and endpoint, and which implements
    ''' the contract interface itself so the channel-facing members can be reached through that
    ''' interface. DebuggerStepThrough makes the debugger step over these members rather than into
    ''' them.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class PayPalAPIInterfaceClient
        Inherits System.ServiceModel.ClientBase(Of jaldeTec.PayPalSOAP_LIVE.PayPalAPIInterface)
        Implements jaldeTec.PayPalSOAP_LIVE.PayPalAPIInterface
        
        ''' <summary>
        ''' Uses the one client endpoint that the application configuration declares for the
        ''' PayPalAPIInterface contract. WCF raises an error if the configuration has no such
        ''' endpoint, or has several and none is chosen by name.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Selects the configured endpoint element whose name equals endpointConfigurationName,
        ''' which is needed when the configuration holds more than one endpoint for this contract.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' Takes the binding and behaviours from the named configuration entry but replaces its
        ''' address with the given URL string, so the target can be chosen at run time.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Same as the string overload, but accepts a ready EndpointAddress, which can also carry
        ''' identity and address headers besides the URI.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Reads no configuration at all: the binding and address passed here fully define how the
        ''' channel talks to the service, so they must match what the service expects.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Contract member: the caller fills a RefundTransactionRequest message, and it goes to the
        ''' channel unchanged. EditorBrowsable Advanced hides it from default IntelliSense listings,
        ''' so the convenience overload below is what callers normally see.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function RefundTransaction(ByVal request As jaldeTec.PayPalSOAP_LIVE.RefundTransactionRequest) As jaldeTec.PayPalSOAP_LIVE.RefundTransactionResponse Implements jaldeTec.PayPalSOAP_LIVE.PayPalAPIInterface.RefundTransaction
            ' ClientBase creates the channel when it is first used. No exception is caught here,
            ' so faults and communication errors reach the caller directly.
            Return MyBase.Channel.RefundTransaction(request)
        End Function
        
        ''' <summary>
        ''' Convenience form: the caller passes the security header and the RefundTransactionReq
        ''' body separately and gets back only the RefundTransactionResponseType body.
        ''' </summary>
        Public Function RefundTransaction(ByRef RequesterCredentials As jaldeTec.PayPalSOAP_LIVE.CustomSecurityHeaderType, ByVal RefundTransactionReq As jaldeTec.PayPalSOAP_LIVE.RefundTransactionReq) As jaldeTec.PayPalSOAP_LIVE.RefundTransactionResponseType
            ' A new message object is built for each call, so nothing from an earlier request is
            ' carried into this one.
            Dim inValue As jaldeTec.PayPalSOAP_LIVE.RefundTransactionRequest = New jaldeTec.PayPalSOAP_LIVE.RefundTransactionRequest()
            inValue.RequesterCredentials = RequesterCredentials
            inValue.RefundTransactionReq = RefundTransactionReq
            ' The cast to the contract interface reaches the Implements member above, so both
            ' overloads share the single path to the channel.
            Dim retVal As jaldeTec.PayPalSOAP_LIVE.RefundTransactionResponse = CType(Me,jaldeTec.PayPalSOAP_LIVE.PayPalAPIInterface).RefundTransaction(inValue)
            ' Because the parameter is ByRef, the caller's variable now holds the header read from
            ' the response instead of the object passed in. If the call throws, this line never
            ' runs and the caller's variable is left as it was.
            RequesterCredentials = retVal.RequesterCredentials
            ' Only the body is returned; the wrapper retVal, and with it the rest of the response
            ' message, is dropped here.
            Return retVal.RefundTransactionResponse1
        End Function
        
        ''' <summary>
        ''' Forwards an InitiateRecoupRequest to the channel and returns the InitiateRecoupResponse
        ''' with its header and body still together, with no ByRef write-back.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function InitiateRecoup(ByVal request As jaldeTec.PayPalSOAP_LIVE.InitiateRecoupRequest) As jaldeTec.PayPalSOAP_LIVE.InitiateRecoupResponse Implements jaldeTec.PayPalSOAP_LIVE.PayPalAPIInterface.InitiateRecoup
            Return MyBase.Channel.InitiateRecoup(request)
        End Function
        
        ''' <summary>
        ''' Wraps the header and an InitiateRecoupReq body, and returns InitiateRecoupResponseType.
        ''' If the caller reuses the same credentials variable for the next call, that call sends
        ''' the header from this response, not the original one.
        ''' </summary>
        Public Function InitiateRecoup(ByRef RequesterCredentials As jaldeTec.PayPalSOAP_LIVE.CustomSecurityHeaderType, ByVal InitiateRecoupReq As jaldeTec.PayPalSOAP_LIVE.InitiateRecoupReq) As jaldeTec.PayPalSOAP_LIVE.InitiateRecoupResponseType
            Dim inValue As jaldeTec.PayPalSOAP_LIVE.InitiateRecoupRequest = New jaldeTec.PayPalSOAP_LIVE.InitiateRecoupRequest()
            inValue.RequesterCredentials = RequesterCredentials
            inValue.InitiateRecoupReq = InitiateRecoupReq
            Dim retVal As jaldeTec.PayPalSOAP_LIVE.InitiateRecoupResponse = CType(Me,jaldeTec.PayPalSOAP_LIVE.PayPalAPIInterface).InitiateRecoup(inValue)
            RequesterCredentials = retVal.RequesterCredentials
            Return retVal.InitiateRecoupResponse1
        End Function
        
        ''' <summary>
        ''' Channel-level CompleteRecoup. Use it when the response header is needed alongside the
        ''' body without overwriting a caller variable.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function CompleteRecoup(ByVal request As jaldeTec.PayPalSOAP_LIVE.CompleteRecoupRequest) As jaldeTec.PayPalSOAP_LIVE.CompleteRecoupResponse Implements jaldeTec.PayPalSOAP_LIVE.PayPalAPIInterface.CompleteRecoup
            Return MyBase.Channel.CompleteRecoup(request)
        End Function
        
        ''' <summary>
        ''' Same build, call, write-back and unwrap sequence as the other convenience overloads,
        ''' here with CompleteRecoupReq in and CompleteRecoupResponseType out.
        ''' </summary>
        Public Function CompleteRecoup(ByRef RequesterCredentials As jaldeTec.PayPalSOAP_LIVE.CustomSecurityHeaderType, ByVal CompleteRecoupReq As jaldeTec.PayPalSOAP_LIVE.CompleteRecoupReq) As jaldeTec.PayPalSOAP_LIVE.CompleteRecoupResponseType
            Dim inValue As jaldeTec.PayPalSOAP_LIVE.CompleteRecoupRequest = New jaldeTec.PayPalSOAP_LIVE.CompleteRecoupRequest()
            inValue.RequesterCredentials = RequesterCredentials
            inValue.CompleteRecoupReq = CompleteRecoupReq
            Dim retVal As jaldeTec.PayPalSOAP_LIVE.CompleteRecoupResponse = CType(Me,jaldeTec.PayPalSOAP_LIVE.PayPalAPIInterface).CompleteRecoup(inValue)
            ' The header is copied back before the body is returned, so even a caller that ignores
            ' the return value sees the updated credentials.
            RequesterCredentials = retVal.RequesterCredentials
            Return retVal.CompleteRecoupResponse1
        End Function
        
        ''' <summary>
        ''' Contract member for CancelRecoup; it only relays the message, so any change to how this
        ''' operation reaches the channel belongs here rather than in the overload below.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function CancelRecoup(ByVal request As jaldeTec.PayPalSOAP_LIVE.CancelRecoupRequest) As jaldeTec.PayPalSOAP_LIVE.CancelRecoupResponse Implements jaldeTec.PayPalSOAP_LIVE.PayPalAPIInterface.CancelRecoup
            Return MyBase.Channel.CancelRecoup(request)
        End Function
        
        ''' <summary>
        ''' Builds a CancelRecoupRequest from the two arguments and unwraps CancelRecoupResponse1.
        ''' The caller's credentials are replaced only after the channel call succeeds.
        ''' </summary>
        Public Function CancelRecoup(ByRef RequesterCredentials As jaldeTec.PayPalSOAP_LIVE.CustomSecurityHeaderType, ByVal CancelRecoupReq As jaldeTec.PayPalSOAP_LIVE.CancelRecoupReq) As jaldeTec.PayPalSOAP_LIVE.CancelRecoupResponseType
            Dim inValue As jaldeTec.PayPalSOAP_LIVE.CancelRecoupRequest = New jaldeTec.PayPalSOAP_LIVE.CancelRecoupRequest()
            inValue.RequesterCredentials = RequesterCredentials
            inValue.CancelRecoupReq = CancelRecoupReq
            Dim retVal As jaldeTec.PayPalSOAP_LIVE.CancelRecoupResponse = CType(Me,jaldeTec.PayPalSOAP_LIVE.PayPalAPIInterface).CancelRecoup(inValue)
            RequesterCredentials = retVal.RequesterCredentials
            Return retVal.CancelRecoupResponse1
        End Function
        
        ''' <summary>
        ''' Relays a GetTransactionDetailsRequest to the channel. An error raised by the channel
        ''' surfaces as an exception, not as an empty response.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetTransactionDetails(ByVal request As jaldeTec.PayPalSOAP_LIVE.GetTransactionDetailsRequest) As jaldeTec.PayPalSOAP_LIVE.GetTransactionDetailsResponse Implements jaldeTec.PayPalSOAP_LIVE.PayPalAPIInterface.GetTransactionDetails
            Return MyBase.Channel.GetTransactionDetails(request)
        End Function
        
        ''' <summary>
        ''' Takes a GetTransactionDetailsReq body and returns the GetTransactionDetailsResponseType
        ''' body. The name of the body property on the response differs from the type name by a
        ''' trailing 1.
        ''' </summary>
        Public Function GetTransactionDetails(ByRef RequesterCredentials As jaldeTec.PayPalSOAP_LIVE.CustomSecurityHeaderType, ByVal GetTransactionDetailsReq As jaldeTec.PayPalSOAP_LIVE.GetTransactionDetailsReq) As jaldeTec.PayPalSOAP_LIVE.GetTransactionDetailsResponseType
            Dim inValue As jaldeTec.PayPalSOAP_LIVE.GetTransactionDetailsRequest = New jaldeTec.PayPalSOAP_LIVE.GetTransactionDetailsRequest()
            inValue.RequesterCredentials = RequesterCredentials
            inValue.GetTransactionDetailsReq = GetTransactionDetailsReq
            Dim retVal As jaldeTec.PayPalSOAP_LIVE.GetTransactionDetailsResponse = CType(Me,jaldeTec.PayPalSOAP_LIVE.PayPalAPIInterface).GetTransactionDetails(inValue)
            RequesterCredentials = retVal.RequesterCredentials
            Return retVal.GetTransactionDetailsResponse1
        End Function
        
        ''' <summary>
        ''' BMCreateButton at the message level: the caller builds the BMCreateButtonRequest and
        ''' gets the BMCreateButtonResponse message back as is.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function BMCreateButton(ByVal request As jaldeTec.PayPalSOAP_LIVE.BMCreateButtonRequest) As jaldeTec.PayPalSOAP_LIVE.BMCreateButtonResponse Implements jaldeTec.PayPalSOAP_LIVE.PayPalAPIInterface.BMCreateButton
            Return MyBase.Channel.BMCreateButton(request)
        End Function
        
        ''' <summary>
        ''' Header plus BMCreateButtonReq in, BMCreateButtonResponseType out. The header object
        ''' passed in is placed on the request by reference and is not copied here.
        ''' </summary>
        Public Function BMCreateButton(ByRef RequesterCredentials As jaldeTec.PayPalSOAP_LIVE.CustomSecurityHeaderType, ByVal BMCreateButtonReq As jaldeTec.PayPalSOAP_LIVE.BMCreateButtonReq) As jaldeTec.PayPalSOAP_LIVE.BMCreateButtonResponseType
            Dim inValue As jaldeTec.PayPalSOAP_LIVE.BMCreateButtonRequest = New jaldeTec.PayPalSOAP_LIVE.BMCreateButtonRequest()
            inValue.RequesterCredentials = RequesterCredentials
            inValue.BMCreateButtonReq = BMCreateButtonReq
            Dim retVal As jaldeTec.PayPalSOAP_LIVE.BMCreateButtonResponse = CType(Me,jaldeTec.PayPalSOAP_LIVE.PayPalAPIInterface).BMCreateButton(inValue)
            RequesterCredentials = retVal.RequesterCredentials
            Return retVal.BMCreateButtonResponse1
        End Function
        
        ''' <summary>
        ''' Message-level BMUpdateButton, hidden from default IntelliSense like the other contract
        ''' members.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function BMUpdateButton(ByVal request As jaldeTec.PayPalSOAP_LIVE.BMUpdateButtonRequest) As jaldeTec.PayPalSOAP_LIVE.BMUpdateButtonResponse Implements jaldeTec.PayPalSOAP_LIVE.PayPalAPIInterface.BMUpdateButton
            Return MyBase.Channel.BMUpdateButton(request)
        End Function
        
        ''' <summary>
        ''' Assembles a BMUpdateButtonRequest and, after the call, swaps the caller's credentials
        ''' for the response header before returning BMUpdateButtonResponse1.
        ''' </summary>
        Public Function BMUpdateButton(ByRef RequesterCredentials As jaldeTec.PayPalSOAP_LIVE.CustomSecurityHeaderType, ByVal BMUpdateButtonReq As jaldeTec.PayPalSOAP_LIVE.BMUpdateButtonReq) As jaldeTec.PayPalSOAP_LIVE.BMUpdateButtonResponseType
            Dim inValue As jaldeTec.PayPalSOAP_LIVE.BMUpdateButtonRequest = New jaldeTec.PayPalSOAP_LIVE.BMUpdateButtonRequest()
            inValue.RequesterCredentials = RequesterCredentials
            inValue.BMUpdateButtonReq = BMUpdateButtonReq
            Dim retVal As jaldeTec.PayPalSOAP_LIVE.BMUpdateButtonResponse = CType(Me,jaldeTec.PayPalSOAP_LIVE.PayPalAPIInterface).BMUpdateButton(inValue)
            RequesterCredentials = retVal.RequesterCredentials
            Return retVal.BMUpdateButtonResponse1
        End Function
        
        ''' <summary>
        ''' Forwards BMManageButtonStatusRequest unchanged; the interface cast in the convenience
        ''' overload lands here.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function BMManageButtonStatus(ByVal request As jaldeTec.PayPalSOAP_LIVE.BMManageButtonStatusRequest) As jaldeTec.PayPalSOAP_LIVE.BMManageButtonStatusResponse Implements jaldeTec.PayPalSOAP_LIVE.PayPalAPIInterface.BMManageButtonStatus
            Return MyBase.Channel.BMManageButtonStatus(request)
        End Function
        
        ''' <summary>
        ''' Takes a BMManageButtonStatusReq body and returns BMManageButtonStatusResponseType. The
        ''' two properties of the request are set independently, so the order of the two assignments
        ''' does not matter.
        ''' </summary>
        Public Function BMManageButtonStatus(ByRef RequesterCredentials As jaldeTec.PayPalSOAP_LIVE.CustomSecurityHeaderType, ByVal BMManageButtonStatusReq As jaldeTec.PayPalSOAP_LIVE.BMManageButtonStatusReq) As jaldeTec.PayPalSOAP_LIVE.BMManageButtonStatusResponseType
            Dim inValue As jaldeTec.PayPalSOAP_LIVE.BMManageButtonStatusRequest = New jaldeTec.PayPalSOAP_LIVE.BMManageButtonStatusRequest()
            inValue.RequesterCredentials = RequesterCredentials
            inValue.BMManageButtonStatusReq = BMManageButtonStatusReq
            Dim retVal As jaldeTec.PayPalSOAP_LIVE.BMManageButtonStatusResponse = CType(Me,jaldeTec.PayPalSOAP_LIVE.PayPalAPIInterface).BMManageButtonStatus(inValue)
            RequesterCredentials = retVal.RequesterCredentials
            Return retVal.BMManageButtonStatusResponse1
        End Function
        
        ''' <summary>
        ''' Channel relay for BMGetButtonDetails; the full response message is returned, including
        ''' its header.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function BMGetButtonDetails(ByVal request As jaldeTec.PayPalSOAP_LIVE.BMGetButtonDetailsRequest) As jaldeTec.PayPalSOAP_LIVE.BMGetButtonDetailsResponse Implements jaldeTec.PayPalSOAP_LIVE.PayPalAPIInterface.BMGetButtonDetails
            Return MyBase.Channel.BMGetButtonDetails(request)
        End Function
        
        ''' <summary>
        ''' Convenience form for BMGetButtonDetails. The caller's header variable is rewritten on
        ''' success and untouched if the call throws.
        ''' </summary>
        Public Function BMGetButtonDetails(ByRef RequesterCredentials As jaldeTec.PayPalSOAP_LIVE.CustomSecurityHeaderType, ByVal BMGetButtonDetailsReq As jaldeTec.PayPalSOAP_LIVE.BMGetButtonDetailsReq) As jaldeTec.PayPalSOAP_LIVE.BMGetButtonDetailsResponseType
            Dim inValue As jaldeTec.PayPalSOAP_LIVE.BMGetButtonDetailsRequest = New jaldeTec.PayPalSOAP_LIVE.BMGetButtonDetailsRequest()
            inValue.RequesterCredentials = RequesterCredentials
            inValue.BMGetButtonDetailsReq = BMGetButtonDetailsReq
            Dim retVal As jaldeTec.PayPalSOAP_LIVE.BMGetButtonDetailsResponse = CType(Me,jaldeTec.PayPalSOAP_LIVE.PayPalAPIInterface).BMGetButtonDetails(inValue)
            RequesterCredentials = retVal.RequesterCredentials
            Return retVal.BMGetButtonDetailsResponse1
        End Function
        
        ''' <summary>
        ''' Message-level BMSetInventory, passed through to the base channel without inspection.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function BMSetInventory(ByVal request As jaldeTec.PayPalSOAP_LIVE.BMSetInventoryRequest) As jaldeTec.PayPalSOAP_LIVE.BMSetInventoryResponse Implements jaldeTec.PayPalSOAP_LIVE.PayPalAPIInterface.BMSetInventory
            Return MyBase.Channel.BMSetInventory(request)
        End Function
        
        ''' <summary>
        ''' Builds a BMSetInventoryRequest from the header and a BMSetInventoryReq body, and returns
        ''' only BMSetInventoryResponseType.
        ''' </summary>
        Public Function BMSetInventory(ByRef RequesterCredentials As jaldeTec.PayPalSOAP_LIVE.CustomSecurityHeaderType, ByVal BMSetInventoryReq As jaldeTec.PayPalSOAP_LIVE.BMSetInventoryReq) As jaldeTec.PayPalSOAP_LIVE.BMSetInventoryResponseType
            Dim inValue As jaldeTec.PayPalSOAP_LIVE.BMSetInventoryRequest = New jaldeTec.PayPalSOAP_LIVE.BMSetInventoryRequest()
            inValue.RequesterCredentials = RequesterCredentials
            inValue.BMSetInventoryReq = BMSetInventoryReq
            Dim retVal As jaldeTec.PayPalSOAP_LIVE.BMSetInventoryResponse = CType(Me,jaldeTec.PayPalSOAP_LIVE.PayPalAPIInterface).BMSetInventory(inValue)
            RequesterCredentials = retVal.RequesterCredentials
            Return retVal.BMSetInventoryResponse1
        End Function
        
        ''' <summary>
        ''' Sends the caller-built BMGetInventoryRequest on the channel and returns
        ''' BMGetInventoryResponse whole.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function BMGetInventory(ByVal request As jaldeTec.PayPalSOAP_LIVE.BMGetInventoryRequest) As jaldeTec.PayPalSOAP_LIVE.BMGetInventoryResponse Implements jaldeTec.PayPalSOAP_LIVE.PayPalAPIInterface.BMGetInventory
            Return MyBase.Channel.BMGetInventory(request)
        End Function
        
        ''' <summary>
        ''' Same wrap and unwrap as the other button operations. BMGetInventoryResponse1 is the body
        ''' returned, and the header goes back through the ByRef argument.
        ''' </summary>
        Public Function BMGetInventory(ByRef RequesterCredentials As jaldeTec.PayPalSOAP_LIVE.CustomSecurityHeaderType, ByVal BMGetInventoryReq As jaldeTec.PayPalSOAP_LIVE.BMGetInventoryReq) As jaldeTec.PayPalSOAP_LIVE.BMGetInventoryResponseType
            Dim inValue As jaldeTec.PayPalSOAP_LIVE.BMGetInventoryRequest = New jaldeTec.PayPalSOAP_LIVE.BMGetInventoryRequest()
            inValue.RequesterCredentials = RequesterCredentials
            inValue.BMGetInventoryReq = BMGetInventoryReq
            Dim retVal As jaldeTec.PayPalSOAP_LIVE.BMGetInventoryResponse = CType(Me,jaldeTec.PayPalSOAP_LIVE.PayPalAPIInterface).BMGetInventory(inValue)
            RequesterCredentials = retVal.RequesterCredentials
            Return retVal.BMGetInventoryResponse1
        End Function
        
        ''' <summary>
        ''' Contract member for BMButtonSearch; it relays the message object untouched.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function BMButtonSearch(ByVal request As jaldeTec.PayPalSOAP_LIVE.BMButtonSearchRequest) As jaldeTec.PayPalSOAP_LIVE.BMButtonSearchResponse Implements jaldeTec.PayPalSOAP_LIVE.PayPalAPIInterface.BMButtonSearch
            Return MyBase.Channel.BMButtonSearch(request)
        End Function
        
        ''' <summary>
        ''' Accepts a BMButtonSearchReq body and returns the BMButtonSearchResponseType body. As
        ''' with every overload here, the credentials argument is an in-out value, not input only.
        ''' </summary>
        Public Function BMButtonSearch(ByRef RequesterCredentials As jaldeTec.PayPalSOAP_LIVE.CustomSecurityHeaderType, ByVal BMButtonSearchReq As jaldeTec.PayPalSOAP_LIVE.BMButtonSearchReq) As jaldeTec.PayPalSOAP_LIVE.BMButtonSearchResponseType
            Dim inValue As jaldeTec.PayPalSOAP_LIVE.BMButtonSearchRequest = New jaldeTec.PayPalSOAP_LIVE.BMButtonSearchRequest()
            inValue.RequesterCredentials = RequesterCredentials
            inValue.BMButtonSearchReq = BMButtonSearchReq
            Dim retVal As jaldeTec.PayPalSOAP_LIVE.BMButtonSearchResponse = CType(Me,jaldeTec.PayPalSOAP_LIVE.PayPalAPIInterface).BMButtonSearch(inValue)
            RequesterCredentials = retVal.RequesterCredentials
            Return retVal.BMButtonSearchResponse1
        End Function
        
        ''' <summary>
        ''' Forwards a BillUserRequest; no validation of the header or body happens before the
        ''' channel call.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function BillUser(ByVal request As jaldeTec.PayPalSOAP_LIVE.BillUserRequest) As jaldeTec.PayPalSOAP_LIVE.BillUserResponse Implements jaldeTec.PayPalSOAP_LIVE.PayPalAPIInterface.BillUser
            Return MyBase.Channel.BillUser(request)
        End Function
        
        ''' <summary>
        ''' Convenience BillUser. It is built the same way as the others, with BillUserReq in and
        ''' BillUserResponseType out, and the header rewritten on success.
        ''' </summary>
        Public Function BillUser(ByRef RequesterCredentials As jaldeTec.PayPalSOAP_LIVE.CustomSecurityHeaderType, ByVal BillUserReq As jaldeTec.PayPalSOAP_LIVE.BillUserReq) As jaldeTec.PayPalSOAP_LIVE.BillUserResponseType
            Dim inValue As jaldeTec.PayPalSOAP_LIVE.BillUserRequest = New jaldeTec.PayPalSOAP_LIVE.BillUserRequest()
            inValue.RequesterCredentials = RequesterCredentials
            inValue.BillUserReq = BillUserReq
            Dim retVal As jaldeTec.PayPalSOAP_LIVE.BillUserResponse = CType(Me,jaldeTec.PayPalSOAP_LIVE.PayPalAPIInterface).BillUser(inValue)
            RequesterCredentials = retVal.RequesterCredentials
            Return retVal.BillUserResponse1
        End Function
        
        ''' <summary>
        ''' Relays TransactionSearchRequest to the channel and returns the complete response
        ''' message.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function TransactionSearch(ByVal request As jaldeTec.PayPalSOAP_LIVE.TransactionSearchRequest) As jaldeTec.PayPalSOAP_LIVE.TransactionSearchResponse Implements jaldeTec.PayPalSOAP_LIVE.PayPalAPIInterface.TransactionSearch
            Return MyBase.Channel.TransactionSearch(request)
        End Function
        
        ''' <summary>
        ''' Wraps a TransactionSearchReq with the header. After the call, TransactionSearchResponse1
        ''' is returned and the response header replaces the caller's.
        ''' </summary>
        Public Function TransactionSearch(ByRef RequesterCredentials As jaldeTec.PayPalSOAP_LIVE.CustomSecurityHeaderType, ByVal TransactionSearchReq As jaldeTec.PayPalSOAP_LIVE.TransactionSearchReq) As jaldeTec.PayPalSOAP_LIVE.TransactionSearchResponseType
            Dim inValue As jaldeTec.PayPalSOAP_LIVE.TransactionSearchRequest = New jaldeTec.PayPalSOAP_LIVE.TransactionSearchRequest()
            inValue.RequesterCredentials = RequesterCredentials
            inValue.TransactionSearchReq = TransactionSearchReq
            Dim retVal As jaldeTec.PayPalSOAP_LIVE.TransactionSearchResponse = CType(Me,jaldeTec.PayPalSOAP_LIVE.PayPalAPIInterface).TransactionSearch(inValue)
            RequesterCredentials = retVal.RequesterCredentials
            Return retVal.TransactionSearchResponse1
        End Function
        
        ''' <summary>
        ''' Message-level MassPay: the caller-built MassPayRequest is handed to the channel exactly
        ''' as given.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function MassPay(ByVal request As jaldeTec.PayPalSOAP_LIVE.MassPayRequest) As jaldeTec.PayPalSOAP_LIVE.MassPayResponse Implements jaldeTec.PayPalSOAP_LIVE.PayPalAPIInterface.MassPay
            Return MyBase.Channel.MassPay(request)
        End Function
        
        ''' <summary>
        ''' Builds a MassPayRequest per call and unwraps MassPayResponse1. If the channel throws, no
        ''' credentials write-back takes place.
        ''' </summary>
        Public Function MassPay(ByRef RequesterCredentials As jaldeTec.PayPalSOAP_LIVE.CustomSecurityHeaderType, ByVal MassPayReq As jaldeTec.PayPalSOAP_LIVE.MassPayReq) As jaldeTec.PayPalSOAP_LIVE.MassPayResponseType
            Dim inValue As jaldeTec.PayPalSOAP_LIVE.MassPayRequest = New jaldeTec.PayPalSOAP_LIVE.MassPayRequest()
            inValue.RequesterCredentials = RequesterCredentials
            inValue.MassPayReq = MassPayReq
            Dim retVal As jaldeTec.PayPalSOAP_LIVE.MassPayResponse = CType(Me,jaldeTec.PayPalSOAP_LIVE.PayPalAPIInterface).MassPay(inValue)
            RequesterCredentials = retVal.RequesterCredentials
            Return retVal.MassPayResponse1
        End Function
        
        ''' <summary>
        ''' Contract member for BillAgreementUpdate, whose convenience overload returns a body type
        ''' named differently from the operation.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function BillAgreementUpdate(ByVal request As jaldeTec.PayPalSOAP_LIVE.BillAgreementUpdateRequest) As jaldeTec.PayPalSOAP_LIVE.BillAgreementUpdateResponse Implements jaldeTec.PayPalSOAP_LIVE.PayPalAPIInterface.BillAgreementUpdate
            Return MyBase.Channel.BillAgreementUpdate(request)
        End Function
        
        ''' <summary>
        ''' The body going in is BillAgreementUpdateReq, but the body coming out is
        ''' BAUpdateResponseType, so callers must expect a different type name than the operation
        ''' name suggests.
        ''' </summary>
        Public Function BillAgreementUpdate(ByRef RequesterCredentials As jaldeTec.PayPalSOAP_LIVE.CustomSecurityHeaderType, ByVal BillAgreementUpdateReq As jaldeTec.PayPalSOAP_LIVE.BillAgreementUpdateReq) As jaldeTec.PayPalSOAP_LIVE.BAUpdateResponseType
            Dim inValue As jaldeTec.PayPalSOAP_LIVE.BillAgreementUpdateRequest = New jaldeTec.PayPalSOAP_LIVE.BillAgreementUpdateRequest()
            inValue.RequesterCredentials = RequesterCredentials
            inValue.BillAgreementUpdateReq = BillAgreementUpdateReq
            Dim retVal As jaldeTec.PayPalSOAP_LIVE.BillAgreementUpdateResponse = CType(Me,jaldeTec.PayPalSOAP_LIVE.PayPalAPIInterface).BillAgreementUpdate(inValue)
            RequesterCredentials = retVal.RequesterCredentials
            ' Unlike the other operations, the body property here is BAUpdateResponse rather than
            ' an operation name followed by 1.
            Return retVal.BAUpdateResponse
        End Function
        
        ''' <summary>
        ''' Relays an AddressVerifyRequest unchanged and returns the AddressVerifyResponse message
        ''' with its header.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function AddressVerify(ByVal request As jaldeTec.PayPalSOAP_LIVE.AddressVerifyRequest) As jaldeTec.PayPalSOAP_LIVE.AddressVerifyResponse Implements jaldeTec.PayPalSOAP_LIVE.PayPalAPIInterface.AddressVerify
            Return MyBase.Channel.AddressVerify(request)
        End Function
        
        ''' <summary>
        ''' Takes an AddressVerifyReq body and returns AddressVerifyResponseType; the caller's
        ''' header is replaced only after a successful call.
        ''' </summary>
        Public Function AddressVerify(ByRef RequesterCredentials As jaldeTec.PayPalSOAP_LIVE.CustomSecurityHeaderType, ByVal AddressVerifyReq As jaldeTec.PayPalSOAP_LIVE.AddressVerifyReq) As jaldeTec.PayPalSOAP_LIVE.AddressVerifyResponseType
            Dim inValue As jaldeTec.PayPalSOAP_LIVE.AddressVerifyRequest = New jaldeTec.PayPalSOAP_LIVE.AddressVerifyRequest()
            inValue.RequesterCredentials = RequesterCredentials
            inValue.AddressVerifyReq = AddressVerifyReq
            Dim retVal As jaldeTec.PayPalSOAP_LIVE.AddressVerifyResponse = CType(Me,jaldeTec.PayPalSOAP_LIVE.PayPalAPIInterface).AddressVerify(inValue)
            RequesterCredentials = retVal.RequesterCredentials
            Return retVal.AddressVerifyResponse1
        End Function
        
        ''' <summary>
        ''' Message-level EnterBoarding, forwarded directly to the base channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function EnterBoarding(ByVal request As jaldeTec.PayPalSOAP_LIVE.EnterBoardingRequest) As jaldeTec.PayPalSOAP_LIVE.EnterBoardingResponse Implements jaldeTec.PayPalSOAP_LIVE.PayPalAPIInterface.EnterBoarding
            Return MyBase.Channel.EnterBoarding(request)
        End Function
        
        ''' <summary>
        ''' Convenience EnterBoarding: wraps EnterBoardingReq with the header and returns
        ''' EnterBoardingResponse1 after the write-back.
        ''' </summary>
        Public Function EnterBoarding(ByRef RequesterCredentials As jaldeTec.PayPalSOAP_LIVE.CustomSecurityHeaderType, ByVal EnterBoardingReq As jaldeTec.PayPalSOAP_LIVE.EnterBoardingReq) As jaldeTec.PayPalSOAP_LIVE.EnterBoardingResponseType
            Dim inValue As jaldeTec.PayPalSOAP_LIVE.EnterBoardingRequest = New jaldeTec.PayPalSOAP_LIVE.EnterBoardingRequest()
            inValue.RequesterCredentials = RequesterCredentials
            inValue.EnterBoardingReq = EnterBoardingReq
            Dim retVal As jaldeTec.PayPalSOAP_LIVE.EnterBoardingResponse = CType(Me,jaldeTec.PayPalSOAP_LIVE.PayPalAPIInterface).EnterBoarding(inValue)
            RequesterCredentials = retVal.RequesterCredentials
            Return retVal.EnterBoardingResponse1
        End Function
        
        ''' <summary>
        ''' Channel relay for GetBoardingDetails; the whole response message comes back, including
        ''' the header.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetBoardingDetails(ByVal request As jaldeTec.PayPalSOAP_LIVE.GetBoardingDetailsRequest) As jaldeTec.PayPalSOAP_LIVE.GetBoardingDetailsResponse Implements jaldeTec.PayPalSOAP_LIVE.PayPalAPIInterface.GetBoardingDetails
            Return MyBase.Channel.GetBoardingDetails(request)
        End Function
        
        ''' <summary>
        ''' Builds a GetBoardingDetailsRequest and returns the GetBoardingDetailsResponseType body.
        ''' The caller's credentials variable receives the response header.
        ''' </summary>
        Public Function GetBoardingDetails(ByRef RequesterCredentials As jaldeTec.PayPalSOAP_LIVE.CustomSecurityHeaderType, ByVal GetBoardingDetailsReq As jaldeTec.PayPalSOAP_LIVE.GetBoardingDetailsReq) As jaldeTec.PayPalSOAP_LIVE.GetBoardingDetailsResponseType
            Dim inValue As jaldeTec.PayPalSOAP_LIVE.GetBoardingDetailsRequest = New jaldeTec.PayPalSOAP_LIVE.GetBoardingDetailsRequest()
            inValue.RequesterCredentials = RequesterCredentials
            inValue.GetBoardingDetailsReq = GetBoardingDetailsReq
            Dim retVal As jaldeTec.PayPalSOAP_LIVE.GetBoardingDetailsResponse = CType(Me,jaldeTec.PayPalSOAP_LIVE.PayPalAPIInterface).GetBoardingDetails(inValue)
            RequesterCredentials = retVal.RequesterCredentials
            Return retVal.GetBoardingDetailsResponse1
        End Function
        
        ''' <summary>
        ''' Forwards CreateMobilePaymentRequest to the channel with no changes.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function CreateMobilePayment(ByVal request As jaldeTec.PayPalSOAP_LIVE.CreateMobilePaymentRequest) As jaldeTec.PayPalSOAP_LIVE.CreateMobilePaymentResponse Implements jaldeTec.PayPalSOAP_LIVE.PayPalAPIInterface.CreateMobilePayment
            Return MyBase.Channel.CreateMobilePayment(request)
        End Function
        
        ''' <summary>
        ''' Takes a CreateMobilePaymentReq body and returns CreateMobilePaymentResponseType,
        ''' following the same four steps as every convenience overload here: build, call, write
        ''' back, unwrap.
        ''' </summary>
        Public Function CreateMobilePayment(ByRef RequesterCredentials As jaldeTec.PayPalSOAP_LIVE.CustomSecurityHeaderType, ByVal CreateMobilePaymentReq As jaldeTec.PayPalSOAP_LIVE.CreateMobilePaymentReq) As jaldeTec.PayPalSOAP_LIVE.CreateMobilePaymentResponseType
            Dim inValue As jaldeTec.PayPalSOAP_LIVE.CreateMobilePaymentRequest = New jaldeTec.PayPalSOAP_LIVE.CreateMobilePaymentRequest()
            inValue.RequesterCredentials = RequesterCredentials
            inValue.CreateMobilePaymentReq = CreateMobilePaymentReq
            Dim retVal As jaldeTec.PayPalSOAP_LIVE.CreateMobilePaymentResponse = CType(Me,jaldeTec.PayPalSOAP_LIVE.PayPalAPIInterface).CreateMobilePayment(inValue)
            RequesterCredentials = retVal.RequesterCredentials
            Return retVal.CreateMobilePaymentResponse1
        End Function
        
        ''' <summary>
        ''' Message-level GetMobileStatus; it relays the message and returns the full response.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetMobileStatus(ByVal request As jaldeTec.PayPalSOAP_LIVE.GetMobileStatusRequest) As jaldeTec.PayPalSOAP_LIVE.GetMobileStatusResponse Implements jaldeTec.PayPalSOAP_LIVE.PayPalAPIInterface.GetMobileStatus
            Return MyBase.Channel.GetMobileStatus(request)
        End Function
        
        ''' <summary>
        ''' Wraps a GetMobileStatusReq and unwraps GetMobileStatusResponse1. If the same header
        ''' variable is passed again, the next call sends what this response returned.
        ''' </summary>
        Public Function GetMobileStatus(ByRef RequesterCredentials As jaldeTec.PayPalSOAP_LIVE.CustomSecurityHeaderType, ByVal GetMobileStatusReq As jaldeTec.PayPalSOAP_LIVE.GetMobileStatusReq) As jaldeTec.PayPalSOAP_LIVE.GetMobileStatusResponseType
            Dim inValue As jaldeTec.PayPalSOAP_LIVE.GetMobileStatusRequest = New jaldeTec.PayPalSOAP_LIVE.GetMobileStatusRequest()
            inValue.RequesterCredentials = RequesterCredentials
            inValue.GetMobileStatusReq = GetMobileStatusReq
            Dim retVal As jaldeTec.PayPalSOAP_LIVE.GetMobileStatusResponse = CType(Me,jaldeTec.PayPalSOAP_LIVE.PayPalAPIInterface).GetMobileStatus(inValue)
            RequesterCredentials = retVal.RequesterCredentials
            Return retVal.GetMobileStatusResponse1
        End Function
        
        ''' <summary>
        ''' Contract member for SetMobileCheckout, passed straight to the base channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function SetMobileCheckout(ByVal request As jaldeTec.PayPalSOAP_LIVE.SetMobileCheckoutRequest) As jaldeTec.PayPalSOAP_LIVE.SetMobileCheckoutResponse Implements jaldeTec.PayPalSOAP_LIVE.PayPalAPIInterface.SetMobileCheckout
            Return MyBase.Channel.SetMobileCheckout(request)
        End Function
        
        ''' <summary>
        ''' Convenience SetMobileCheckout: header and SetMobileCheckoutReq in,
        ''' SetMobileCheckoutResponseType out, with the header rewritten from the response.
        ''' </summary>
        Public Function SetMobileCheckout(ByRef RequesterCredentials As jaldeTec.PayPalSOAP_LIVE.CustomSecurityHeaderType, ByVal SetMobileCheckoutReq As jaldeTec.PayPalSOAP_LIVE.SetMobileCheckoutReq) As jaldeTec.PayPalSOAP_LIVE.SetMobileCheckoutResponseType
            Dim inValue As jaldeTec.PayPalSOAP_LIVE.SetMobileCheckoutRequest = New jaldeTec.PayPalSOAP_LIVE.SetMobileCheckoutRequest()
            inValue.RequesterCredentials = RequesterCredentials
            inValue.SetMobileCheckoutReq = SetMobileCheckoutReq
            Dim retVal As jaldeTec.PayPalSOAP_LIVE.SetMobileCheckoutResponse = CType(Me,jaldeTec.PayPalSOAP_LIVE.PayPalAPIInterface).SetMobileCheckout(inValue)
            RequesterCredentials = retVal.RequesterCredentials
            Return retVal.SetMobileCheckoutResponse1
        End Function
        
        ''' <summary>
        ''' Relays DoMobileCheckoutPaymentRequest unchanged; any fault propagates to the caller.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function DoMobileCheckoutPayment(ByVal request As jaldeTec.PayPalSOAP_LIVE.DoMobileCheckoutPaymentRequest) As jaldeTec.PayPalSOAP_LIVE.DoMobileCheckoutPaymentResponse Implements jaldeTec.PayPalSOAP_LIVE.PayPalAPIInterface.DoMobileCheckoutPayment
            Return MyBase.Channel.DoMobileCheckoutPayment(request)
        End Function
        
        ''' <summary>
        ''' Builds a DoMobileCheckoutPaymentRequest and returns the
        ''' DoMobileCheckoutPaymentResponseType body. No write-back happens if the channel call
        ''' throws.
        ''' </summary>
        Public Function DoMobileCheckoutPayment(ByRef RequesterCredentials As jaldeTec.PayPalSOAP_LIVE.CustomSecurityHeaderType, ByVal DoMobileCheckoutPaymentReq As jaldeTec.PayPalSOAP_LIVE.DoMobileCheckoutPaymentReq) As jaldeTec.PayPalSOAP_LIVE.DoMobileCheckoutPaymentResponseType
            Dim inValue As jaldeTec.PayPalSOAP_LIVE.DoMobileCheckoutPaymentRequest = New jaldeTec.PayPalSOAP_LIVE.DoMobileCheckoutPaymentRequest()
            inValue.RequesterCredentials = RequesterCredentials
            inValue.DoMobileCheckoutPaymentReq = DoMobileCheckoutPaymentReq
            Dim retVal As jaldeTec.PayPalSOAP_LIVE.DoMobileCheckoutPaymentResponse = CType(Me,jaldeTec.PayPalSOAP_LIVE.PayPalAPIInterface).DoMobileCheckoutPayment(inValue)
            RequesterCredentials = retVal.RequesterCredentials
            Return retVal.DoMobileCheckoutPaymentResponse1
        End Function
        
        ''' <summary>
        ''' Message-level GetBalance, forwarding the caller's request message to the channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetBalance(ByVal request As jaldeTec.PayPalSOAP_LIVE.GetBalanceRequest) As jaldeTec.PayPalSOAP_LIVE.GetBalanceResponse Implements jaldeTec.PayPalSOAP_LIVE.PayPalAPIInterface.GetBalance
            Return MyBase.Channel.GetBalance(request)
        End Function
        
        ''' <summary>
        ''' Wraps a GetBalanceReq with the header and returns GetBalanceResponse1. Callers that need
        ''' the response header read it back from their credentials variable.
        ''' </summary>
        Public Function GetBalance(ByRef RequesterCredentials As jaldeTec.PayPalSOAP_LIVE.CustomSecurityHeaderType, ByVal GetBalanceReq As jaldeTec.PayPalSOAP_LIVE.GetBalanceReq) As jaldeTec.PayPalSOAP_LIVE.GetBalanceResponseType
            Dim inValue As jaldeTec.PayPalSOAP_LIVE.GetBalanceRequest = New jaldeTec.PayPalSOAP_LIVE.GetBalanceRequest()
            inValue.RequesterCredentials = RequesterCredentials
            inValue.GetBalanceReq = GetBalanceReq
            Dim retVal As jaldeTec.PayPalSOAP_LIVE.GetBalanceResponse = CType(Me,jaldeTec.PayPalSOAP_LIVE.PayPalAPIInterface).GetBalance(inValue)
            RequesterCredentials = retVal.RequesterCredentials
            Return retVal.GetBalanceResponse1
        End Function
        
        ''' <summary>
        ''' Channel relay for GetPalDetails, returning the whole response message.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetPalDetails(ByVal request As jaldeTec.PayPalSOAP_LIVE.GetPalDetailsRequest) As jaldeTec.PayPalSOAP_LIVE.GetPalDetailsResponse Implements jaldeTec.PayPalSOAP_LIVE.PayPalAPIInterface.GetPalDetails
            Return MyBase.Channel.GetPalDetails(request)
        End Function
        
        ''' <summary>
        ''' Convenience GetPalDetails: GetPalDetailsReq in, GetPalDetailsResponseType out, with the
        ''' response header copied into the ByRef argument.
        ''' </summary>
        Public Function GetPalDetails(ByRef RequesterCredentials As jaldeTec.PayPalSOAP_LIVE.CustomSecurityHeaderType, ByVal GetPalDetailsReq As jaldeTec.PayPalSOAP_LIVE.GetPalDetailsReq) As jaldeTec.PayPalSOAP_LIVE.GetPalDetailsResponseType
            Dim inValue As jaldeTec.PayPalSOAP_LIVE.GetPalDetailsRequest = New jaldeTec.PayPalSOAP_LIVE.GetPalDetailsRequest()
            inValue.RequesterCredentials = RequesterCredentials
            inValue.GetPalDetailsReq = GetPalDetailsReq
            Dim retVal As jaldeTec.PayPalSOAP_LIVE.GetPalDetailsResponse = CType(Me,jaldeTec.PayPalSOAP_LIVE.PayPalAPIInterface).GetPalDetails(inValue)
            RequesterCredentials = retVal.RequesterCredentials
            Return retVal.GetPalDetailsResponse1
        End Function
    End Class
    
    ''' <summary>
    ''' Holder for a DoExpressCheckoutPaymentRequestType. XmlSerializer treats it as an anonymous
    ''' type in the urn:ebay:api:PayPalAPI namespace, so it has no named schema type of its own. It
    ''' is marked Serializable and raises change notifications for data binding.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Public Class DoExpressCheckoutPaymentReq
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Backing field; it stays Nothing until the property is set. While it is Nothing,
        ''' XmlSerializer omits the element, because the element is not declared nullable.
        ''' </summary>
        Private doExpressCheckoutPaymentRequestField As DoExpressCheckoutPaymentRequestType
        
        ''' <summary>
        ''' Order:=0 makes this the first child element. Once any element of a type uses Order,
        ''' XmlSerializer requires Order on all of them, which matters if members are added.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property DoExpressCheckoutPaymentRequest() As DoExpressCheckoutPaymentRequestType
            Get
                Return Me.doExpressCheckoutPaymentRequestField
            End Get
            Set
                ' The field is assigned before the event is raised, so a handler that reads the
                ' property during the event already sees the new value. The event fires on every
                ' set, including when the value is unchanged.
                Me.doExpressCheckoutPaymentRequestField = value
                Me.RaisePropertyChanged("DoExpressCheckoutPaymentRequest")
            End Set
        End Property
        
        ''' <summary>
        ''' Declared as the INotifyPropertyChanged event so binding code can subscribe through the
        ''' interface without knowing this type.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Protected so that derived types can raise notifications for their own properties. VB
        ''' RaiseEvent does nothing when no handler is attached, so no null check is needed.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Same pattern as the class above, here holding a DoUATPExpressCheckoutPaymentRequestType as
    ''' an anonymous XML type in the urn:ebay:api:PayPalAPI namespace.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Public Class DoUATPExpressCheckoutPaymentReq
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Nothing until set, in which case the element is left out of the serialized XML.
        ''' </summary>
        Private doUATPExpressCheckoutPaymentRequestField As DoUATPExpressCheckoutPaymentRequestType
        
        ''' <summary>
        ''' The single element, pinned to position 0. Any element added later must also carry an
        ''' Order value.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property DoUATPExpressCheckoutPaymentRequest() As DoUATPExpressCheckoutPaymentRequestType
            Get
                Return Me.doUATPExpressCheckoutPaymentRequestField
            End Get
            Set
                ' The value is stored before notification, so listeners always read the new
                ' request object; an assignment of the same value still raises the event.
                Me.doUATPExpressCheckoutPaymentRequestField = value
                Me.RaisePropertyChanged("DoUATPExpressCheckoutPaymentRequest")
            End Set
        End Property
        
        ''' <summary>
        ''' This event is the INotifyPropertyChanged implementation, and the property setter raises
        ''' it through the helper below.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Passes the property name as given. A renamed property must have its string literal in
        ''' the setter updated to match, or listeners will receive the old name.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
End Namespace
