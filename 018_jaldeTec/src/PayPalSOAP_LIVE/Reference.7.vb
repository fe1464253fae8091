' Gives the application a typed client for a remote SOAP service described by the
' PayPalAPIAAInterface contract, plus one enum from that service's XML schema. The client derives
' from the WCF ClientBase class, so every call goes out through the single channel that ClientBase
' builds from the endpoint the chosen constructor selects. Each contract operation appears as a
' pair. A message-level overload implements the interface member and passes a request wrapper
' straight to the channel. A convenience overload packs a credentials object and a request body
' into that wrapper, calls the message-level overload, copies the reply's credentials back through
' a ByRef argument and returns only the reply body. Option Strict Off allows implicit narrowing
' and late binding throughout the file, while Option Explicit On still requires every variable to
' be declared.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.ServiceModel
Imports System.Xml.Serialization

Namespace PayPalSOAP_LIVE
    
    ''' <summary>
    ''' Typed WCF client in which every operation follows the same two-overload pattern. Its types
    ''' are written with the jaldeTec prefix because Visual Basic places this namespace under the
    ''' project's root namespace. An instance owns one channel, and its owner is responsible for
    ''' closing or aborting it after use.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class PayPalAPIAAInterfaceClient
        Inherits System.ServiceModel.ClientBase(Of jaldeTec.PayPalSOAP_LIVE.PayPalAPIAAInterface)
        Implements jaldeTec.PayPalSOAP_LIVE.PayPalAPIAAInterface
        
        ''' <summary>
        ''' Reads the endpoint for this contract from the application configuration. ClientBase
        ''' throws InvalidOperationException when no endpoint, or more than one, is configured for
        ''' the contract, so this form fits only a configuration with exactly one matching endpoint.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Selects a named endpoint element from configuration, which resolves the ambiguity when
        ''' several endpoints exist for this contract. The name must match the element's name
        ''' attribute exactly.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' Takes the binding and behaviours from the named configuration element but replaces its
        ''' address with this string. The string must be a valid absolute URI, or building the
        ''' endpoint address throws.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Same as the string form, but takes a ready EndpointAddress, which can also carry
        ''' identity and address headers.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Bypasses the configuration file entirely. Transport security, message size limits and
        ''' timeouts come only from the Binding object passed here.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Message-level DoExpressCheckoutPayment. The EditorBrowsable Advanced setting only hides
        ''' it from default editor listings, so callers see the convenience overload first. It hands
        ''' the caller's wrapper to the channel without reading or changing it.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function DoExpressCheckoutPayment(ByVal request As jaldeTec.PayPalSOAP_LIVE.DoExpressCheckoutPaymentRequest) As jaldeTec.PayPalSOAP_LIVE.DoExpressCheckoutPaymentResponse Implements jaldeTec.PayPalSOAP_LIVE.PayPalAPIAAInterface.DoExpressCheckoutPayment
            ' Accessing Channel makes ClientBase create its channel on first use, so the first
            ' call on a fresh client also pays the cost of setting it up. Communication errors and
            ' service faults propagate from here as exceptions.
            Return MyBase.Channel.DoExpressCheckoutPayment(request)
        End Function
        
        ''' <summary>
        ''' Convenience DoExpressCheckoutPayment. RequesterCredentials is ByRef so that, after a
        ''' successful reply, the caller's variable holds the reply's credentials. For example, a
        ''' caller that passes object H gets back whatever object the reply wrapper carries, not
        ''' necessarily H.
        ''' </summary>
        Public Function DoExpressCheckoutPayment(ByRef RequesterCredentials As jaldeTec.PayPalSOAP_LIVE.CustomSecurityHeaderType, ByVal DoExpressCheckoutPaymentReq As jaldeTec.PayPalSOAP_LIVE.DoExpressCheckoutPaymentReq) As jaldeTec.PayPalSOAP_LIVE.DoExpressCheckoutPaymentResponseType
            ' A new wrapper is built on every call, so calls on the same client share nothing
            ' except the channel.
            Dim inValue As jaldeTec.PayPalSOAP_LIVE.DoExpressCheckoutPaymentRequest = New jaldeTec.PayPalSOAP_LIVE.DoExpressCheckoutPaymentRequest()
            inValue.RequesterCredentials = RequesterCredentials
            inValue.DoExpressCheckoutPaymentReq = DoExpressCheckoutPaymentReq
            ' Casting Me to the interface routes the call through the message-level implementation
            ' above, so any change made there also applies here. If that call throws, the lines
            ' below never run and the caller's credentials variable keeps its original value.
            Dim retVal As jaldeTec.PayPalSOAP_LIVE.DoExpressCheckoutPaymentResponse = CType(Me,jaldeTec.PayPalSOAP_LIVE.PayPalAPIAAInterface).DoExpressCheckoutPayment(inValue)
            RequesterCredentials = retVal.RequesterCredentials
            ' Only the reply body is returned. The credentials from the same reply reach the
            ' caller through the ByRef argument set on the line above.
            Return retVal.DoExpressCheckoutPaymentResponse1
        End Function
        
        ''' <summary>
        ''' Message-level DoUATPExpressCheckoutPayment. A one-argument call resolves to this
        ''' overload and a two-argument call to the convenience one below, since the two share a
        ''' name and differ only in their parameters.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function DoUATPExpressCheckoutPayment(ByVal request As jaldeTec.PayPalSOAP_LIVE.DoUATPExpressCheckoutPaymentRequest) As jaldeTec.PayPalSOAP_LIVE.DoUATPExpressCheckoutPaymentResponse Implements jaldeTec.PayPalSOAP_LIVE.PayPalAPIAAInterface.DoUATPExpressCheckoutPayment
            Return MyBase.Channel.DoUATPExpressCheckoutPayment(request)
        End Function
        
        ''' <summary>
        ''' Mirrors the DoExpressCheckoutPayment convenience form step for step: wrap the
        ''' credentials and body, call through the interface, copy the reply credentials into the
        ''' ByRef argument, then return the body.
        ''' </summary>
        Public Function DoUATPExpressCheckoutPayment(ByRef RequesterCredentials As jaldeTec.PayPalSOAP_LIVE.CustomSecurityHeaderType, ByVal DoUATPExpressCheckoutPaymentReq As jaldeTec.PayPalSOAP_LIVE.DoUATPExpressCheckoutPaymentReq) As jaldeTec.PayPalSOAP_LIVE.DoUATPExpressCheckoutPaymentResponseType
            Dim inValue As jaldeTec.PayPalSOAP_LIVE.DoUATPExpressCheckoutPaymentRequest = New jaldeTec.PayPalSOAP_LIVE.DoUATPExpressCheckoutPaymentRequest()
            inValue.RequesterCredentials = RequesterCredentials
            inValue.DoUATPExpressCheckoutPaymentReq = DoUATPExpressCheckoutPaymentReq
            ' If the caller passed a property rather than a variable as RequesterCredentials,
            ' Visual Basic copies the value in at the call and writes the reply credentials back
            ' into that property after this method returns.
            Dim retVal As jaldeTec.PayPalSOAP_LIVE.DoUATPExpressCheckoutPaymentResponse = CType(Me,jaldeTec.PayPalSOAP_LIVE.PayPalAPIAAInterface).DoUATPExpressCheckoutPayment(inValue)
            RequesterCredentials = retVal.RequesterCredentials
            Return retVal.DoUATPExpressCheckoutPaymentResponse1
        End Function
        
        ''' <summary>
        ''' Forwards the SetAuthFlowParam wrapper unchanged. Callers that want the reply credentials
        ''' without a ByRef argument can use this form and read them from the returned wrapper.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function SetAuthFlowParam(ByVal request As jaldeTec.PayPalSOAP_LIVE.SetAuthFlowParamRequest) As jaldeTec.PayPalSOAP_LIVE.SetAuthFlowParamResponse Implements jaldeTec.PayPalSOAP_LIVE.PayPalAPIAAInterface.SetAuthFlowParam
            Return MyBase.Channel.SetAuthFlowParam(request)
        End Function
        
        ''' <summary>
        ''' Convenience SetAuthFlowParam. Visual Basic accepts a literal or an expression for
        ''' RequesterCredentials, but then the reply credentials are copied into a temporary and
        ''' lost.
        ''' </summary>
        Public Function SetAuthFlowParam(ByRef RequesterCredentials As jaldeTec.PayPalSOAP_LIVE.CustomSecurityHeaderType, ByVal SetAuthFlowParamReq As jaldeTec.PayPalSOAP_LIVE.SetAuthFlowParamReq) As jaldeTec.PayPalSOAP_LIVE.SetAuthFlowParamResponseType
            Dim inValue As jaldeTec.PayPalSOAP_LIVE.SetAuthFlowParamRequest = New jaldeTec.PayPalSOAP_LIVE.SetAuthFlowParamRequest()
            inValue.RequesterCredentials = RequesterCredentials
            inValue.SetAuthFlowParamReq = SetAuthFlowParamReq
            Dim retVal As jaldeTec.PayPalSOAP_LIVE.SetAuthFlowParamResponse = CType(Me,jaldeTec.PayPalSOAP_LIVE.PayPalAPIAAInterface).SetAuthFlowParam(inValue)
            ' The write-back happens only after the reply has been deserialized, so any exception
            ' from the call leaves the caller's credentials variable untouched.
            RequesterCredentials = retVal.RequesterCredentials
            Return retVal.SetAuthFlowParamResponse1
        End Function
        
        ''' <summary>
        ''' Message-level GetAuthDetails. Channel is the proxy that ClientBase creates for the
        ''' contract, and every operation on one client instance uses that same proxy.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetAuthDetails(ByVal request As jaldeTec.PayPalSOAP_LIVE.GetAuthDetailsRequest) As jaldeTec.PayPalSOAP_LIVE.GetAuthDetailsResponse Implements jaldeTec.PayPalSOAP_LIVE.PayPalAPIAAInterface.GetAuthDetails
            Return MyBase.Channel.GetAuthDetails(request)
        End Function
        
        ''' <summary>
        ''' Convenience GetAuthDetails. It builds its wrapper fresh on each call, so two calls on
        ''' the same client share no request state, only the channel.
        ''' </summary>
        Public Function GetAuthDetails(ByRef RequesterCredentials As jaldeTec.PayPalSOAP_LIVE.CustomSecurityHeaderType, ByVal GetAuthDetailsReq As jaldeTec.PayPalSOAP_LIVE.GetAuthDetailsReq) As jaldeTec.PayPalSOAP_LIVE.GetAuthDetailsResponseType
            Dim inValue As jaldeTec.PayPalSOAP_LIVE.GetAuthDetailsRequest = New jaldeTec.PayPalSOAP_LIVE.GetAuthDetailsRequest()
            inValue.RequesterCredentials = RequesterCredentials
            inValue.GetAuthDetailsReq = GetAuthDetailsReq
            Dim retVal As jaldeTec.PayPalSOAP_LIVE.GetAuthDetailsResponse = CType(Me,jaldeTec.PayPalSOAP_LIVE.PayPalAPIAAInterface).GetAuthDetails(inValue)
            RequesterCredentials = retVal.RequesterCredentials
            Return retVal.GetAuthDetailsResponse1
        End Function
        
        ''' <summary>
        ''' Message-level SetAccessPermissions. If an earlier error has faulted the channel, this
        ''' call fails too. ClientBase does not rebuild a faulted channel, so the client must be
        ''' aborted and replaced.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function SetAccessPermissions(ByVal request As jaldeTec.PayPalSOAP_LIVE.SetAccessPermissionsRequest) As jaldeTec.PayPalSOAP_LIVE.SetAccessPermissionsResponse Implements jaldeTec.PayPalSOAP_LIVE.PayPalAPIAAInterface.SetAccessPermissions
            Return MyBase.Channel.SetAccessPermissions(request)
        End Function
        
        ''' <summary>
        ''' Convenience SetAccessPermissions. It returns the body type ending in ResponseType, not
        ''' the wrapper ending in Response, so the reply credentials are reachable only through the
        ''' ByRef argument.
        ''' </summary>
        Public Function SetAccessPermissions(ByRef RequesterCredentials As jaldeTec.PayPalSOAP_LIVE.CustomSecurityHeaderType, ByVal SetAccessPermissionsReq As jaldeTec.PayPalSOAP_LIVE.SetAccessPermissionsReq) As jaldeTec.PayPalSOAP_LIVE.SetAccessPermissionsResponseType
            Dim inValue As jaldeTec.PayPalSOAP_LIVE.SetAccessPermissionsRequest = New jaldeTec.PayPalSOAP_LIVE.SetAccessPermissionsRequest()
            inValue.RequesterCredentials = RequesterCredentials
            inValue.SetAccessPermissionsReq = SetAccessPermissionsReq
            Dim retVal As jaldeTec.PayPalSOAP_LIVE.SetAccessPermissionsResponse = CType(Me,jaldeTec.PayPalSOAP_LIVE.PayPalAPIAAInterface).SetAccessPermissions(inValue)
            RequesterCredentials = retVal.RequesterCredentials
            Return retVal.SetAccessPermissionsResponse1
        End Function
        
        ''' <summary>
        ''' Message-level UpdateAccessPermissions. It passes the caller's wrapper to the channel
        ''' without reading or changing any of its members.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function UpdateAccessPermissions(ByVal request As jaldeTec.PayPalSOAP_LIVE.UpdateAccessPermissionsRequest) As jaldeTec.PayPalSOAP_LIVE.UpdateAccessPermissionsResponse Implements jaldeTec.PayPalSOAP_LIVE.PayPalAPIAAInterface.UpdateAccessPermissions
            Return MyBase.Channel.UpdateAccessPermissions(request)
        End Function
        
        ''' <summary>
        ''' Convenience UpdateAccessPermissions. A credentials argument of Nothing is put into the
        ''' wrapper as Nothing, since no check runs before the call.
        ''' </summary>
        Public Function UpdateAccessPermissions(ByRef RequesterCredentials As jaldeTec.PayPalSOAP_LIVE.CustomSecurityHeaderType, ByVal UpdateAccessPermissionsReq As jaldeTec.PayPalSOAP_LIVE.UpdateAccessPermissionsReq) As jaldeTec.PayPalSOAP_LIVE.UpdateAccessPermissionsResponseType
            Dim inValue As jaldeTec.PayPalSOAP_LIVE.UpdateAccessPermissionsRequest = New jaldeTec.PayPalSOAP_LIVE.UpdateAccessPermissionsRequest()
            inValue.RequesterCredentials = RequesterCredentials
            inValue.UpdateAccessPermissionsReq = UpdateAccessPermissionsReq
            Dim retVal As jaldeTec.PayPalSOAP_LIVE.UpdateAccessPermissionsResponse = CType(Me,jaldeTec.PayPalSOAP_LIVE.PayPalAPIAAInterface).UpdateAccessPermissions(inValue)
            ' The object stored here is read from the reply wrapper rather than reused, so it may
            ' be a different instance from the one that was sent.
            RequesterCredentials = retVal.RequesterCredentials
            Return retVal.UpdateAccessPermissionsResponse1
        End Function
        
        ''' <summary>
        ''' Message-level GetAccessPermissionDetails. The timeouts and message size limits for this
        ''' round trip come from the binding the client was built with.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetAccessPermissionDetails(ByVal request As jaldeTec.PayPalSOAP_LIVE.GetAccessPermissionDetailsRequest) As jaldeTec.PayPalSOAP_LIVE.GetAccessPermissionDetailsResponse Implements jaldeTec.PayPalSOAP_LIVE.PayPalAPIAAInterface.GetAccessPermissionDetails
            Return MyBase.Channel.GetAccessPermissionDetails(request)
        End Function
        
        ''' <summary>
        ''' Convenience GetAccessPermissionDetails. Each call overwrites the credentials variable,
        ''' so a caller that reuses one variable across calls carries forward whatever the previous
        ''' reply put in it.
        ''' </summary>
        Public Function GetAccessPermissionDetails(ByRef RequesterCredentials As jaldeTec.PayPalSOAP_LIVE.CustomSecurityHeaderType, ByVal GetAccessPermissionDetailsReq As jaldeTec.PayPalSOAP_LIVE.GetAccessPermissionDetailsReq) As jaldeTec.PayPalSOAP_LIVE.GetAccessPermissionDetailsResponseType
            Dim inValue As jaldeTec.PayPalSOAP_LIVE.GetAccessPermissionDetailsRequest = New jaldeTec.PayPalSOAP_LIVE.GetAccessPermissionDetailsRequest()
            inValue.RequesterCredentials = RequesterCredentials
            inValue.GetAccessPermissionDetailsReq = GetAccessPermissionDetailsReq
            Dim retVal As jaldeTec.PayPalSOAP_LIVE.GetAccessPermissionDetailsResponse = CType(Me,jaldeTec.PayPalSOAP_LIVE.PayPalAPIAAInterface).GetAccessPermissionDetails(inValue)
            RequesterCredentials = retVal.RequesterCredentials
            Return retVal.GetAccessPermissionDetailsResponse1
        End Function
        
        ''' <summary>
        ''' Message-level GetIncentiveEvaluation. It returns the whole reply wrapper, including its
        ''' credentials member, exactly as the channel produced it.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetIncentiveEvaluation(ByVal request As jaldeTec.PayPalSOAP_LIVE.GetIncentiveEvaluationRequest) As jaldeTec.PayPalSOAP_LIVE.GetIncentiveEvaluationResponse Implements jaldeTec.PayPalSOAP_LIVE.PayPalAPIAAInterface.GetIncentiveEvaluation
            Return MyBase.Channel.GetIncentiveEvaluation(request)
        End Function
        
        ''' <summary>
        ''' Convenience GetIncentiveEvaluation. It uses the same wrap, call, write-back and unwrap
        ''' steps as every other convenience method in the class.
        ''' </summary>
        Public Function GetIncentiveEvaluation(ByRef RequesterCredentials As jaldeTec.PayPalSOAP_LIVE.CustomSecurityHeaderType, ByVal GetIncentiveEvaluationReq As jaldeTec.PayPalSOAP_LIVE.GetIncentiveEvaluationReq) As jaldeTec.PayPalSOAP_LIVE.GetIncentiveEvaluationResponseType
            Dim inValue As jaldeTec.PayPalSOAP_LIVE.GetIncentiveEvaluationRequest = New jaldeTec.PayPalSOAP_LIVE.GetIncentiveEvaluationRequest()
            inValue.RequesterCredentials = RequesterCredentials
            inValue.GetIncentiveEvaluationReq = GetIncentiveEvaluationReq
            Dim retVal As jaldeTec.PayPalSOAP_LIVE.GetIncentiveEvaluationResponse = CType(Me,jaldeTec.PayPalSOAP_LIVE.PayPalAPIAAInterface).GetIncentiveEvaluation(inValue)
            RequesterCredentials = retVal.RequesterCredentials
            Return retVal.GetIncentiveEvaluationResponse1
        End Function
        
        ''' <summary>
        ''' Message-level SetExpressCheckout. Like the other message-level overloads, it adds
        ''' nothing around the channel call, so no logging, retry or validation happens at this
        ''' layer.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function SetExpressCheckout(ByVal request As jaldeTec.PayPalSOAP_LIVE.SetExpressCheckoutRequest) As jaldeTec.PayPalSOAP_LIVE.SetExpressCheckoutResponse Implements jaldeTec.PayPalSOAP_LIVE.PayPalAPIAAInterface.SetExpressCheckout
            Return MyBase.Channel.SetExpressCheckout(request)
        End Function
        
        ''' <summary>
        ''' Convenience SetExpressCheckout. The body is used exactly as the caller built it; this
        ''' method does not inspect or complete any of its fields.
        ''' </summary>
        Public Function SetExpressCheckout(ByRef RequesterCredentials As jaldeTec.PayPalSOAP_LIVE.CustomSecurityHeaderType, ByVal SetExpressCheckoutReq As jaldeTec.PayPalSOAP_LIVE.SetExpressCheckoutReq) As jaldeTec.PayPalSOAP_LIVE.SetExpressCheckoutResponseType
            Dim inValue As jaldeTec.PayPalSOAP_LIVE.SetExpressCheckoutRequest = New jaldeTec.PayPalSOAP_LIVE.SetExpressCheckoutRequest()
            inValue.RequesterCredentials = RequesterCredentials
            inValue.SetExpressCheckoutReq = SetExpressCheckoutReq
            ' Calling through the interface, rather than the channel directly, keeps a single path
            ' for both overloads, so a change to the message-level method affects this one too.
            Dim retVal As jaldeTec.PayPalSOAP_LIVE.SetExpressCheckoutResponse = CType(Me,jaldeTec.PayPalSOAP_LIVE.PayPalAPIAAInterface).SetExpressCheckout(inValue)
            RequesterCredentials = retVal.RequesterCredentials
            Return retVal.SetExpressCheckoutResponse1
        End Function
        
        ''' <summary>
        ''' Message-level ExecuteCheckoutOperations. WCF raises a SOAP fault from the service as a
        ''' FaultException from the channel call, not as a returned wrapper.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ExecuteCheckoutOperations(ByVal request As jaldeTec.PayPalSOAP_LIVE.ExecuteCheckoutOperationsRequest) As jaldeTec.PayPalSOAP_LIVE.ExecuteCheckoutOperationsResponse Implements jaldeTec.PayPalSOAP_LIVE.PayPalAPIAAInterface.ExecuteCheckoutOperations
            Return MyBase.Channel.ExecuteCheckoutOperations(request)
        End Function
        
        ''' <summary>
        ''' Convenience ExecuteCheckoutOperations. Because faults arrive as exceptions, callers get
        ''' either a body back or an exception, and the ByRef credentials change only in the first
        ''' case.
        ''' </summary>
        Public Function ExecuteCheckoutOperations(ByRef RequesterCredentials As jaldeTec.PayPalSOAP_LIVE.CustomSecurityHeaderType, ByVal ExecuteCheckoutOperationsReq As jaldeTec.PayPalSOAP_LIVE.ExecuteCheckoutOperationsReq) As jaldeTec.PayPalSOAP_LIVE.ExecuteCheckoutOperationsResponseType
            Dim inValue As jaldeTec.PayPalSOAP_LIVE.ExecuteCheckoutOperationsRequest = New jaldeTec.PayPalSOAP_LIVE.ExecuteCheckoutOperationsRequest()
            inValue.RequesterCredentials = RequesterCredentials
            inValue.ExecuteCheckoutOperationsReq = ExecuteCheckoutOperationsReq
            Dim retVal As jaldeTec.PayPalSOAP_LIVE.ExecuteCheckoutOperationsResponse = CType(Me,jaldeTec.PayPalSOAP_LIVE.PayPalAPIAAInterface).ExecuteCheckoutOperations(inValue)
            RequesterCredentials = retVal.RequesterCredentials
            Return retVal.ExecuteCheckoutOperationsResponse1
        End Function
        
        ''' <summary>
        ''' Message-level GetExpressCheckoutDetails. The caller must fully populate the request
        ''' wrapper, including its credentials member, since nothing fills it in here.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetExpressCheckoutDetails(ByVal request As jaldeTec.PayPalSOAP_LIVE.GetExpressCheckoutDetailsRequest) As jaldeTec.PayPalSOAP_LIVE.GetExpressCheckoutDetailsResponse Implements jaldeTec.PayPalSOAP_LIVE.PayPalAPIAAInterface.GetExpressCheckoutDetails
            Return MyBase.Channel.GetExpressCheckoutDetails(request)
        End Function
        
        ''' <summary>
        ''' Convenience GetExpressCheckoutDetails. The two-parameter shape lets callers keep one
        ''' credentials object apart from the request body they build for each call.
        ''' </summary>
        Public Function GetExpressCheckoutDetails(ByRef RequesterCredentials As jaldeTec.PayPalSOAP_LIVE.CustomSecurityHeaderType, ByVal GetExpressCheckoutDetailsReq As jaldeTec.PayPalSOAP_LIVE.GetExpressCheckoutDetailsReq) As jaldeTec.PayPalSOAP_LIVE.GetExpressCheckoutDetailsResponseType
            Dim inValue As jaldeTec.PayPalSOAP_LIVE.GetExpressCheckoutDetailsRequest = New jaldeTec.PayPalSOAP_LIVE.GetExpressCheckoutDetailsRequest()
            inValue.RequesterCredentials = RequesterCredentials
            inValue.GetExpressCheckoutDetailsReq = GetExpressCheckoutDetailsReq
            Dim retVal As jaldeTec.PayPalSOAP_LIVE.GetExpressCheckoutDetailsResponse = CType(Me,jaldeTec.PayPalSOAP_LIVE.PayPalAPIAAInterface).GetExpressCheckoutDetails(inValue)
            RequesterCredentials = retVal.RequesterCredentials
            Return retVal.GetExpressCheckoutDetailsResponse1
        End Function
        
        ''' <summary>
        ''' Message-level DoDirectPayment. The calling thread blocks until the reply arrives or the
        ''' binding's timeout expires, since this client offers only synchronous methods.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function DoDirectPayment(ByVal request As jaldeTec.PayPalSOAP_LIVE.DoDirectPaymentRequest) As jaldeTec.PayPalSOAP_LIVE.DoDirectPaymentResponse Implements jaldeTec.PayPalSOAP_LIVE.PayPalAPIAAInterface.DoDirectPayment
            Return MyBase.Channel.DoDirectPayment(request)
        End Function
        
        ''' <summary>
        ''' Convenience DoDirectPayment. The returned body is the object held by the reply wrapper,
        ''' and the client keeps no reference to it afterwards.
        ''' </summary>
        Public Function DoDirectPayment(ByRef RequesterCredentials As jaldeTec.PayPalSOAP_LIVE.CustomSecurityHeaderType, ByVal DoDirectPaymentReq As jaldeTec.PayPalSOAP_LIVE.DoDirectPaymentReq) As jaldeTec.PayPalSOAP_LIVE.DoDirectPaymentResponseType
            Dim inValue As jaldeTec.PayPalSOAP_LIVE.DoDirectPaymentRequest = New jaldeTec.PayPalSOAP_LIVE.DoDirectPaymentRequest()
            inValue.RequesterCredentials = RequesterCredentials
            inValue.DoDirectPaymentReq = DoDirectPaymentReq
            Dim retVal As jaldeTec.PayPalSOAP_LIVE.DoDirectPaymentResponse = CType(Me,jaldeTec.PayPalSOAP_LIVE.PayPalAPIAAInterface).DoDirectPayment(inValue)
            RequesterCredentials = retVal.RequesterCredentials
            Return retVal.DoDirectPaymentResponse1
        End Function
        
        ''' <summary>
        ''' Message-level ManagePendingTransactionStatus, one of the members the Implements clause
        ''' requires. Removing any such method breaks compilation, because the class must implement
        ''' every member of the contract.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ManagePendingTransactionStatus(ByVal request As jaldeTec.PayPalSOAP_LIVE.ManagePendingTransactionStatusRequest) As jaldeTec.PayPalSOAP_LIVE.ManagePendingTransactionStatusResponse Implements jaldeTec.PayPalSOAP_LIVE.PayPalAPIAAInterface.ManagePendingTransactionStatus
            Return MyBase.Channel.ManagePendingTransactionStatus(request)
        End Function
        
        ''' <summary>
        ''' Convenience ManagePendingTransactionStatus. This overload is not part of the interface,
        ''' so code holding only an interface reference cannot reach it.
        ''' </summary>
        Public Function ManagePendingTransactionStatus(ByRef RequesterCredentials As jaldeTec.PayPalSOAP_LIVE.CustomSecurityHeaderType, ByVal ManagePendingTransactionStatusReq As jaldeTec.PayPalSOAP_LIVE.ManagePendingTransactionStatusReq) As jaldeTec.PayPalSOAP_LIVE.ManagePendingTransactionStatusResponseType
            Dim inValue As jaldeTec.PayPalSOAP_LIVE.ManagePendingTransactionStatusRequest = New jaldeTec.PayPalSOAP_LIVE.ManagePendingTransactionStatusRequest()
            inValue.RequesterCredentials = RequesterCredentials
            inValue.ManagePendingTransactionStatusReq = ManagePendingTransactionStatusReq
            Dim retVal As jaldeTec.PayPalSOAP_LIVE.ManagePendingTransactionStatusResponse = CType(Me,jaldeTec.PayPalSOAP_LIVE.PayPalAPIAAInterface).ManagePendingTransactionStatus(inValue)
            RequesterCredentials = retVal.RequesterCredentials
            Return retVal.ManagePendingTransactionStatusResponse1
        End Function
        
        ''' <summary>
        ''' Message-level DoCancel. The Implements clause ties this method to the contract member,
        ''' so the wire operation is fixed by the interface, not by this method's name.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function DoCancel(ByVal request As jaldeTec.PayPalSOAP_LIVE.DoCancelRequest) As jaldeTec.PayPalSOAP_LIVE.DoCancelResponse Implements jaldeTec.PayPalSOAP_LIVE.PayPalAPIAAInterface.DoCancel
            Return MyBase.Channel.DoCancel(request)
        End Function
        
        ''' <summary>
        ''' Convenience DoCancel. As in the other convenience methods, the body it returns is the
        ''' member of the reply wrapper whose name ends in 1.
        ''' </summary>
        Public Function DoCancel(ByRef RequesterCredentials As jaldeTec.PayPalSOAP_LIVE.CustomSecurityHeaderType, ByVal DoCancelReq As jaldeTec.PayPalSOAP_LIVE.DoCancelReq) As jaldeTec.PayPalSOAP_LIVE.DoCancelResponseType
            Dim inValue As jaldeTec.PayPalSOAP_LIVE.DoCancelRequest = New jaldeTec.PayPalSOAP_LIVE.DoCancelRequest()
            inValue.RequesterCredentials = RequesterCredentials
            inValue.DoCancelReq = DoCancelReq
            Dim retVal As jaldeTec.PayPalSOAP_LIVE.DoCancelResponse = CType(Me,jaldeTec.PayPalSOAP_LIVE.PayPalAPIAAInterface).DoCancel(inValue)
            RequesterCredentials = retVal.RequesterCredentials
            Return retVal.DoCancelResponse1
        End Function
        
        ''' <summary>
        ''' Message-level DoCapture. The channel serializes the wrapper, sends it, waits for the
        ''' reply and deserializes it into DoCaptureResponse before returning.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function DoCapture(ByVal request As jaldeTec.PayPalSOAP_LIVE.DoCaptureRequest) As jaldeTec.PayPalSOAP_LIVE.DoCaptureResponse Implements jaldeTec.PayPalSOAP_LIVE.PayPalAPIAAInterface.DoCapture
            Return MyBase.Channel.DoCapture(request)
        End Function
        
        ''' <summary>
        ''' Convenience DoCapture. For example, client.DoCapture(creds, req) sends creds and req in
        ''' one wrapper. On success it sets creds to the reply's credentials and returns the reply
        ''' body as DoCaptureResponseType.
        ''' </summary>
        Public Function DoCapture(ByRef RequesterCredentials As jaldeTec.PayPalSOAP_LIVE.CustomSecurityHeaderType, ByVal DoCaptureReq As jaldeTec.PayPalSOAP_LIVE.DoCaptureReq) As jaldeTec.PayPalSOAP_LIVE.DoCaptureResponseType
            Dim inValue As jaldeTec.PayPalSOAP_LIVE.DoCaptureRequest = New jaldeTec.PayPalSOAP_LIVE.DoCaptureRequest()
            inValue.RequesterCredentials = RequesterCredentials
            inValue.DoCaptureReq = DoCaptureReq
            Dim retVal As jaldeTec.PayPalSOAP_LIVE.DoCaptureResponse = CType(Me,jaldeTec.PayPalSOAP_LIVE.PayPalAPIAAInterface).DoCapture(inValue)
            RequesterCredentials = retVal.RequesterCredentials
            Return retVal.DoCaptureResponse1
        End Function
        
        ''' <summary>
        ''' Message-level DoReauthorization. EditorBrowsable Advanced affects only editor listings
        ''' and has no runtime effect, so the method stays public and callable.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function DoReauthorization(ByVal request As jaldeTec.PayPalSOAP_LIVE.DoReauthorizationRequest) As jaldeTec.PayPalSOAP_LIVE.DoReauthorizationResponse Implements jaldeTec.PayPalSOAP_LIVE.PayPalAPIAAInterface.DoReauthorization
            Return MyBase.Channel.DoReauthorization(request)
        End Function
        
        ''' <summary>
        ''' Convenience DoReauthorization. Its ByRef parameter and body result together stand in for
        ''' the single wrapper that the overload above returns.
        ''' </summary>
        Public Function DoReauthorization(ByRef RequesterCredentials As jaldeTec.PayPalSOAP_LIVE.CustomSecurityHeaderType, ByVal DoReauthorizationReq As jaldeTec.PayPalSOAP_LIVE.DoReauthorizationReq) As jaldeTec.PayPalSOAP_LIVE.DoReauthorizationResponseType
            Dim inValue As jaldeTec.PayPalSOAP_LIVE.DoReauthorizationRequest = New jaldeTec.PayPalSOAP_LIVE.DoReauthorizationRequest()
            inValue.RequesterCredentials = RequesterCredentials
            inValue.DoReauthorizationReq = DoReauthorizationReq
            Dim retVal As jaldeTec.PayPalSOAP_LIVE.DoReauthorizationResponse = CType(Me,jaldeTec.PayPalSOAP_LIVE.PayPalAPIAAInterface).DoReauthorization(inValue)
            RequesterCredentials = retVal.RequesterCredentials
            Return retVal.DoReauthorizationResponse1
        End Function
        
        ''' <summary>
        ''' Message-level DoVoid. It uses the same channel as every other call on this client, so a
        ''' fault here also disables the other operations on this instance.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function DoVoid(ByVal request As jaldeTec.PayPalSOAP_LIVE.DoVoidRequest) As jaldeTec.PayPalSOAP_LIVE.DoVoidResponse Implements jaldeTec.PayPalSOAP_LIVE.PayPalAPIAAInterface.DoVoid
            Return MyBase.Channel.DoVoid(request)
        End Function
        
        ''' <summary>
        ''' Convenience DoVoid. Every successful call overwrites the caller's credentials variable
        ''' with the reply's object, even when the values are unchanged.
        ''' </summary>
        Public Function DoVoid(ByRef RequesterCredentials As jaldeTec.PayPalSOAP_LIVE.CustomSecurityHeaderType, ByVal DoVoidReq As jaldeTec.PayPalSOAP_LIVE.DoVoidReq) As jaldeTec.PayPalSOAP_LIVE.DoVoidResponseType
            Dim inValue As jaldeTec.PayPalSOAP_LIVE.DoVoidRequest = New jaldeTec.PayPalSOAP_LIVE.DoVoidRequest()
            inValue.RequesterCredentials = RequesterCredentials
            inValue.DoVoidReq = DoVoidReq
            Dim retVal As jaldeTec.PayPalSOAP_LIVE.DoVoidResponse = CType(Me,jaldeTec.PayPalSOAP_LIVE.PayPalAPIAAInterface).DoVoid(inValue)
            RequesterCredentials = retVal.RequesterCredentials
            Return retVal.DoVoidResponse1
        End Function
        
        ''' <summary>
        ''' Message-level DoAuthorization. The contract fixes the response wrapper type, so a reply
        ''' that cannot be deserialized into it fails inside the channel call.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function DoAuthorization(ByVal request As jaldeTec.PayPalSOAP_LIVE.DoAuthorizationRequest) As jaldeTec.PayPalSOAP_LIVE.DoAuthorizationResponse Implements jaldeTec.PayPalSOAP_LIVE.PayPalAPIAAInterface.DoAuthorization
            Return MyBase.Channel.DoAuthorization(request)
        End Function
        
        ''' <summary>
        ''' Convenience DoAuthorization. The local inValue exists only for this call and is never
        ''' exposed, so callers cannot inspect the exact wrapper that was sent.
        ''' </summary>
        Public Function DoAuthorization(ByRef RequesterCredentials As jaldeTec.PayPalSOAP_LIVE.CustomSecurityHeaderType, ByVal DoAuthorizationReq As jaldeTec.PayPalSOAP_LIVE.DoAuthorizationReq) As jaldeTec.PayPalSOAP_LIVE.DoAuthorizationResponseType
            Dim inValue As jaldeTec.PayPalSOAP_LIVE.DoAuthorizationRequest = New jaldeTec.PayPalSOAP_LIVE.DoAuthorizationRequest()
            inValue.RequesterCredentials = RequesterCredentials
            inValue.DoAuthorizationReq = DoAuthorizationReq
            Dim retVal As jaldeTec.PayPalSOAP_LIVE.DoAuthorizationResponse = CType(Me,jaldeTec.PayPalSOAP_LIVE.PayPalAPIAAInterface).DoAuthorization(inValue)
            RequesterCredentials = retVal.RequesterCredentials
            Return retVal.DoAuthorizationResponse1
        End Function
        
        ''' <summary>
        ''' Message-level UpdateAuthorization. Suits code that already builds the full
        ''' UpdateAuthorizationRequest wrapper itself, including its credentials.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function UpdateAuthorization(ByVal request As jaldeTec.PayPalSOAP_LIVE.UpdateAuthorizationRequest) As jaldeTec.PayPalSOAP_LIVE.UpdateAuthorizationResponse Implements jaldeTec.PayPalSOAP_LIVE.PayPalAPIAAInterface.UpdateAuthorization
            Return MyBase.Channel.UpdateAuthorization(request)
        End Function
        
        ''' <summary>
        ''' Convenience UpdateAuthorization. It returns Nothing exactly when the reply wrapper's
        ''' body member is Nothing, since that value is passed on unchanged.
        ''' </summary>
        Public Function UpdateAuthorization(ByRef RequesterCredentials As jaldeTec.PayPalSOAP_LIVE.CustomSecurityHeaderType, ByVal UpdateAuthorizationReq As jaldeTec.PayPalSOAP_LIVE.UpdateAuthorizationReq) As jaldeTec.PayPalSOAP_LIVE.UpdateAuthorizationResponseType
            Dim inValue As jaldeTec.PayPalSOAP_LIVE.UpdateAuthorizationRequest = New jaldeTec.PayPalSOAP_LIVE.UpdateAuthorizationRequest()
            inValue.RequesterCredentials = RequesterCredentials
            inValue.UpdateAuthorizationReq = UpdateAuthorizationReq
            Dim retVal As jaldeTec.PayPalSOAP_LIVE.UpdateAuthorizationResponse = CType(Me,jaldeTec.PayPalSOAP_LIVE.PayPalAPIAAInterface).UpdateAuthorization(inValue)
            RequesterCredentials = retVal.RequesterCredentials
            Return retVal.UpdateAuthorizationResponse1
        End Function
        
        ''' <summary>
        ''' Message-level SetCustomerBillingAgreement. The code here adds no credentials of its own;
        ''' the wrapper's contents are sent as given, together with anything the binding itself
        ''' adds.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function SetCustomerBillingAgreement(ByVal request As jaldeTec.PayPalSOAP_LIVE.SetCustomerBillingAgreementRequest) As jaldeTec.PayPalSOAP_LIVE.SetCustomerBillingAgreementResponse Implements jaldeTec.PayPalSOAP_LIVE.PayPalAPIAAInterface.SetCustomerBillingAgreement
            Return MyBase.Channel.SetCustomerBillingAgreement(request)
        End Function
        
        ''' <summary>
        ''' Convenience SetCustomerBillingAgreement. The wrapper built here is discarded after the
        ''' call; only the reply's credentials and body reach the caller.
        ''' </summary>
        Public Function SetCustomerBillingAgreement(ByRef RequesterCredentials As jaldeTec.PayPalSOAP_LIVE.CustomSecurityHeaderType, ByVal SetCustomerBillingAgreementReq As jaldeTec.PayPalSOAP_LIVE.SetCustomerBillingAgreementReq) As jaldeTec.PayPalSOAP_LIVE.SetCustomerBillingAgreementResponseType
            Dim inValue As jaldeTec.PayPalSOAP_LIVE.SetCustomerBillingAgreementRequest = New jaldeTec.PayPalSOAP_LIVE.SetCustomerBillingAgreementRequest()
            inValue.RequesterCredentials = RequesterCredentials
            inValue.SetCustomerBillingAgreementReq = SetCustomerBillingAgreementReq
            Dim retVal As jaldeTec.PayPalSOAP_LIVE.SetCustomerBillingAgreementResponse = CType(Me,jaldeTec.PayPalSOAP_LIVE.PayPalAPIAAInterface).SetCustomerBillingAgreement(inValue)
            RequesterCredentials = retVal.RequesterCredentials
            Return retVal.SetCustomerBillingAgreementResponse1
        End Function
        
        ''' <summary>
        ''' Message-level GetBillingAgreementCustomerDetails. Because the call is synchronous, a UI
        ''' thread that calls it stays blocked for the whole round trip.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetBillingAgreementCustomerDetails(ByVal request As jaldeTec.PayPalSOAP_LIVE.GetBillingAgreementCustomerDetailsRequest) As jaldeTec.PayPalSOAP_LIVE.GetBillingAgreementCustomerDetailsResponse Implements jaldeTec.PayPalSOAP_LIVE.PayPalAPIAAInterface.GetBillingAgreementCustomerDetails
            Return MyBase.Channel.GetBillingAgreementCustomerDetails(request)
        End Function
        
        ''' <summary>
        ''' Convenience GetBillingAgreementCustomerDetails. The order matters: the wrapper must be
        ''' filled before the interface call and the write-back must come after it, or stale
        ''' credentials would be sent or handed back.
        ''' </summary>
        Public Function GetBillingAgreementCustomerDetails(ByRef RequesterCredentials As jaldeTec.PayPalSOAP_LIVE.CustomSecurityHeaderType, ByVal GetBillingAgreementCustomerDetailsReq As jaldeTec.PayPalSOAP_LIVE.GetBillingAgreementCustomerDetailsReq) As jaldeTec.PayPalSOAP_LIVE.GetBillingAgreementCustomerDetailsResponseType
            Dim inValue As jaldeTec.PayPalSOAP_LIVE.GetBillingAgreementCustomerDetailsRequest = New jaldeTec.PayPalSOAP_LIVE.GetBillingAgreementCustomerDetailsRequest()
            inValue.RequesterCredentials = RequesterCredentials
            inValue.GetBillingAgreementCustomerDetailsReq = GetBillingAgreementCustomerDetailsReq
            Dim retVal As jaldeTec.PayPalSOAP_LIVE.GetBillingAgreementCustomerDetailsResponse = CType(Me,jaldeTec.PayPalSOAP_LIVE.PayPalAPIAAInterface).GetBillingAgreementCustomerDetails(inValue)
            RequesterCredentials = retVal.RequesterCredentials
            Return retVal.GetBillingAgreementCustomerDetailsResponse1
        End Function
        
        ''' <summary>
        ''' Message-level CreateBillingAgreement. It returns the reply wrapper as deserialized, with
        ''' no checks on its content, so the caller must inspect the content itself.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function CreateBillingAgreement(ByVal request As jaldeTec.PayPalSOAP_LIVE.CreateBillingAgreementRequest) As jaldeTec.PayPalSOAP_LIVE.CreateBillingAgreementResponse Implements jaldeTec.PayPalSOAP_LIVE.PayPalAPIAAInterface.CreateBillingAgreement
            Return MyBase.Channel.CreateBillingAgreement(request)
        End Function
        
        ''' <summary>
        ''' Convenience CreateBillingAgreement. The credentials argument and the return value both
        ''' come from the same reply wrapper, so they always belong to the same response.
        ''' </summary>
        Public Function CreateBillingAgreement(ByRef RequesterCredentials As jaldeTec.PayPalSOAP_LIVE.CustomSecurityHeaderType, ByVal CreateBillingAgreementReq As jaldeTec.PayPalSOAP_LIVE.CreateBillingAgreementReq) As jaldeTec.PayPalSOAP_LIVE.CreateBillingAgreementResponseType
            Dim inValue As jaldeTec.PayPalSOAP_LIVE.CreateBillingAgreementRequest = New jaldeTec.PayPalSOAP_LIVE.CreateBillingAgreementRequest()
            inValue.RequesterCredentials = RequesterCredentials
            inValue.CreateBillingAgreementReq = CreateBillingAgreementReq
            Dim retVal As jaldeTec.PayPalSOAP_LIVE.CreateBillingAgreementResponse = CType(Me,jaldeTec.PayPalSOAP_LIVE.PayPalAPIAAInterface).CreateBillingAgreement(inValue)
            RequesterCredentials = retVal.RequesterCredentials
            Return retVal.CreateBillingAgreementResponse1
        End Function
        
        ''' <summary>
        ''' Message-level DoReferenceTransaction. Each call sends one request wrapper and returns
        ''' one reply wrapper; nothing is batched or queued across calls.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function DoReferenceTransaction(ByVal request As jaldeTec.PayPalSOAP_LIVE.DoReferenceTransactionRequest) As jaldeTec.PayPalSOAP_LIVE.DoReferenceTransactionResponse Implements jaldeTec.PayPalSOAP_LIVE.PayPalAPIAAInterface.DoReferenceTransaction
            Return MyBase.Channel.DoReferenceTransaction(request)
        End Function
        
        ''' <summary>
        ''' Convenience DoReferenceTransaction. No Try block surrounds the interface call, so any
        ''' exception from it propagates out of this method unchanged.
        ''' </summary>
        Public Function DoReferenceTransaction(ByRef RequesterCredentials As jaldeTec.PayPalSOAP_LIVE.CustomSecurityHeaderType, ByVal DoReferenceTransactionReq As jaldeTec.PayPalSOAP_LIVE.DoReferenceTransactionReq) As jaldeTec.PayPalSOAP_LIVE.DoReferenceTransactionResponseType
            Dim inValue As jaldeTec.PayPalSOAP_LIVE.DoReferenceTransactionRequest = New jaldeTec.PayPalSOAP_LIVE.DoReferenceTransactionRequest()
            inValue.RequesterCredentials = RequesterCredentials
            inValue.DoReferenceTransactionReq = DoReferenceTransactionReq
            Dim retVal As jaldeTec.PayPalSOAP_LIVE.DoReferenceTransactionResponse = CType(Me,jaldeTec.PayPalSOAP_LIVE.PayPalAPIAAInterface).DoReferenceTransaction(inValue)
            RequesterCredentials = retVal.RequesterCredentials
            Return retVal.DoReferenceTransactionResponse1
        End Function
        
        ''' <summary>
        ''' Message-level DoNonReferencedCredit. The channel call is the only work done here, so its
        ''' cost is the full network round trip.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function DoNonReferencedCredit(ByVal request As jaldeTec.PayPalSOAP_LIVE.DoNonReferencedCreditRequest) As jaldeTec.PayPalSOAP_LIVE.DoNonReferencedCreditResponse Implements jaldeTec.PayPalSOAP_LIVE.PayPalAPIAAInterface.DoNonReferencedCredit
            Return MyBase.Channel.DoNonReferencedCredit(request)
        End Function
        
        ''' <summary>
        ''' Convenience DoNonReferencedCredit. Adding a new operation means adding a matching
        ''' interface member and both overloads in this same shape.
        ''' </summary>
        Public Function DoNonReferencedCredit(ByRef RequesterCredentials As jaldeTec.PayPalSOAP_LIVE.CustomSecurityHeaderType, ByVal DoNonReferencedCreditReq As jaldeTec.PayPalSOAP_LIVE.DoNonReferencedCreditReq) As jaldeTec.PayPalSOAP_LIVE.DoNonReferencedCreditResponseType
            Dim inValue As jaldeTec.PayPalSOAP_LIVE.DoNonReferencedCreditRequest = New jaldeTec.PayPalSOAP_LIVE.DoNonReferencedCreditRequest()
            inValue.RequesterCredentials = RequesterCredentials
            inValue.DoNonReferencedCreditReq = DoNonReferencedCreditReq
            Dim retVal As jaldeTec.PayPalSOAP_LIVE.DoNonReferencedCreditResponse = CType(Me,jaldeTec.PayPalSOAP_LIVE.PayPalAPIAAInterface).DoNonReferencedCredit(inValue)
            RequesterCredentials = retVal.RequesterCredentials
            Return retVal.DoNonReferencedCreditResponse1
        End Function
        
        ''' <summary>
        ''' Message-level DoUATPAuthorization. It does nothing specific to this operation beyond
        ''' forwarding the wrapper to the channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function DoUATPAuthorization(ByVal request As jaldeTec.PayPalSOAP_LIVE.DoUATPAuthorizationRequest) As jaldeTec.PayPalSOAP_LIVE.DoUATPAuthorizationResponse Implements jaldeTec.PayPalSOAP_LIVE.PayPalAPIAAInterface.DoUATPAuthorization
            Return MyBase.Channel.DoUATPAuthorization(request)
        End Function
        
        ''' <summary>
        ''' Convenience DoUATPAuthorization. The result is the DoUATPAuthorizationResponse1 member
        ''' of the reply wrapper.
        ''' </summary>
        Public Function DoUATPAuthorization(ByRef RequesterCredentials As jaldeTec.PayPalSOAP_LIVE.CustomSecurityHeaderType, ByVal DoUATPAuthorizationReq As jaldeTec.PayPalSOAP_LIVE.DoUATPAuthorizationReq) As jaldeTec.PayPalSOAP_LIVE.DoUATPAuthorizationResponseType
            Dim inValue As jaldeTec.PayPalSOAP_LIVE.DoUATPAuthorizationRequest = New jaldeTec.PayPalSOAP_LIVE.DoUATPAuthorizationRequest()
            inValue.RequesterCredentials = RequesterCredentials
            inValue.DoUATPAuthorizationReq = DoUATPAuthorizationReq
            Dim retVal As jaldeTec.PayPalSOAP_LIVE.DoUATPAuthorizationResponse = CType(Me,jaldeTec.PayPalSOAP_LIVE.PayPalAPIAAInterface).DoUATPAuthorization(inValue)
            RequesterCredentials = retVal.RequesterCredentials
            Return retVal.DoUATPAuthorizationResponse1
        End Function
        
        ''' <summary>
        ''' Message-level CreateRecurringPaymentsProfile. Repeating the call sends a second,
        ''' independent request, since the client keeps no record of earlier ones.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function CreateRecurringPaymentsProfile(ByVal request As jaldeTec.PayPalSOAP_LIVE.CreateRecurringPaymentsProfileRequest) As jaldeTec.PayPalSOAP_LIVE.CreateRecurringPaymentsProfileResponse Implements jaldeTec.PayPalSOAP_LIVE.PayPalAPIAAInterface.CreateRecurringPaymentsProfile
            Return MyBase.Channel.CreateRecurringPaymentsProfile(request)
        End Function
        
        ''' <summary>
        ''' Convenience CreateRecurringPaymentsProfile. When it returns, the credentials variable
        ''' already holds the reply's object, which the next call on any operation will send unless
        ''' the caller resets it.
        ''' </summary>
        Public Function CreateRecurringPaymentsProfile(ByRef RequesterCredentials As jaldeTec.PayPalSOAP_LIVE.CustomSecurityHeaderType, ByVal CreateRecurringPaymentsProfileReq As jaldeTec.PayPalSOAP_LIVE.CreateRecurringPaymentsProfileReq) As jaldeTec.PayPalSOAP_LIVE.CreateRecurringPaymentsProfileResponseType
            Dim inValue As jaldeTec.PayPalSOAP_LIVE.CreateRecurringPaymentsProfileRequest = New jaldeTec.PayPalSOAP_LIVE.CreateRecurringPaymentsProfileRequest()
            inValue.RequesterCredentials = RequesterCredentials
            inValue.CreateRecurringPaymentsProfileReq = CreateRecurringPaymentsProfileReq
            Dim retVal As jaldeTec.PayPalSOAP_LIVE.CreateRecurringPaymentsProfileResponse = CType(Me,jaldeTec.PayPalSOAP_LIVE.PayPalAPIAAInterface).CreateRecurringPaymentsProfile(inValue)
            RequesterCredentials = retVal.RequesterCredentials
            Return retVal.CreateRecurringPaymentsProfileResponse1
        End Function
        
        ''' <summary>
        ''' Message-level GetRecurringPaymentsProfileDetails. It forwards the wrapper and returns
        ''' whatever the channel produces, unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetRecurringPaymentsProfileDetails(ByVal request As jaldeTec.PayPalSOAP_LIVE.GetRecurringPaymentsProfileDetailsRequest) As jaldeTec.PayPalSOAP_LIVE.GetRecurringPaymentsProfileDetailsResponse Implements jaldeTec.PayPalSOAP_LIVE.PayPalAPIAAInterface.GetRecurringPaymentsProfileDetails
            Return MyBase.Channel.GetRecurringPaymentsProfileDetails(request)
        End Function
        
        ''' <summary>
        ''' Convenience GetRecurringPaymentsProfileDetails. Callers pass the body built for this
        ''' operation and receive its ResponseType body.
        ''' </summary>
        Public Function GetRecurringPaymentsProfileDetails(ByRef RequesterCredentials As jaldeTec.PayPalSOAP_LIVE.CustomSecurityHeaderType, ByVal GetRecurringPaymentsProfileDetailsReq As jaldeTec.PayPalSOAP_LIVE.GetRecurringPaymentsProfileDetailsReq) As jaldeTec.PayPalSOAP_LIVE.GetRecurringPaymentsProfileDetailsResponseType
            Dim inValue As jaldeTec.PayPalSOAP_LIVE.GetRecurringPaymentsProfileDetailsRequest = New jaldeTec.PayPalSOAP_LIVE.GetRecurringPaymentsProfileDetailsRequest()
            inValue.RequesterCredentials = RequesterCredentials
            inValue.GetRecurringPaymentsProfileDetailsReq = GetRecurringPaymentsProfileDetailsReq
            Dim retVal As jaldeTec.PayPalSOAP_LIVE.GetRecurringPaymentsProfileDetailsResponse = CType(Me,jaldeTec.PayPalSOAP_LIVE.PayPalAPIAAInterface).GetRecurringPaymentsProfileDetails(inValue)
            RequesterCredentials = retVal.RequesterCredentials
            Return retVal.GetRecurringPaymentsProfileDetailsResponse1
        End Function
        
        ''' <summary>
        ''' Message-level ManageRecurringPaymentsProfileStatus. Its signature must stay in step with
        ''' the interface member named in the Implements clause, or compilation fails.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ManageRecurringPaymentsProfileStatus(ByVal request As jaldeTec.PayPalSOAP_LIVE.ManageRecurringPaymentsProfileStatusRequest) As jaldeTec.PayPalSOAP_LIVE.ManageRecurringPaymentsProfileStatusResponse Implements jaldeTec.PayPalSOAP_LIVE.PayPalAPIAAInterface.ManageRecurringPaymentsProfileStatus
            Return MyBase.Channel.ManageRecurringPaymentsProfileStatus(request)
        End Function
        
        ''' <summary>
        ''' Convenience ManageRecurringPaymentsProfileStatus. The typed reply wrapper in retVal is
        ''' read twice, once for the credentials and once for the body.
        ''' </summary>
        Public Function ManageRecurringPaymentsProfileStatus(ByRef RequesterCredentials As jaldeTec.PayPalSOAP_LIVE.CustomSecurityHeaderType, ByVal ManageRecurringPaymentsProfileStatusReq As jaldeTec.PayPalSOAP_LIVE.ManageRecurringPaymentsProfileStatusReq) As jaldeTec.PayPalSOAP_LIVE.ManageRecurringPaymentsProfileStatusResponseType
            Dim inValue As jaldeTec.PayPalSOAP_LIVE.ManageRecurringPaymentsProfileStatusRequest = New jaldeTec.PayPalSOAP_LIVE.ManageRecurringPaymentsProfileStatusRequest()
            inValue.RequesterCredentials = RequesterCredentials
            inValue.ManageRecurringPaymentsProfileStatusReq = ManageRecurringPaymentsProfileStatusReq
            Dim retVal As jaldeTec.PayPalSOAP_LIVE.ManageRecurringPaymentsProfileStatusResponse = CType(Me,jaldeTec.PayPalSOAP_LIVE.PayPalAPIAAInterface).ManageRecurringPaymentsProfileStatus(inValue)
            RequesterCredentials = retVal.RequesterCredentials
            Return retVal.ManageRecurringPaymentsProfileStatusResponse1
        End Function
        
        ''' <summary>
        ''' Message-level BillOutstandingAmount. The client must not be closed or disposed yet,
        ''' because ClientBase refuses calls once its channel is closed.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function BillOutstandingAmount(ByVal request As jaldeTec.PayPalSOAP_LIVE.BillOutstandingAmountRequest) As jaldeTec.PayPalSOAP_LIVE.BillOutstandingAmountResponse Implements jaldeTec.PayPalSOAP_LIVE.PayPalAPIAAInterface.BillOutstandingAmount
            Return MyBase.Channel.BillOutstandingAmount(request)
        End Function
        
        ''' <summary>
        ''' Convenience BillOutstandingAmount. It follows the fixed order of wrap, call, write back
        ''' and return.
        ''' </summary>
        Public Function BillOutstandingAmount(ByRef RequesterCredentials As jaldeTec.PayPalSOAP_LIVE.CustomSecurityHeaderType, ByVal BillOutstandingAmountReq As jaldeTec.PayPalSOAP_LIVE.BillOutstandingAmountReq) As jaldeTec.PayPalSOAP_LIVE.BillOutstandingAmountResponseType
            Dim inValue As jaldeTec.PayPalSOAP_LIVE.BillOutstandingAmountRequest = New jaldeTec.PayPalSOAP_LIVE.BillOutstandingAmountRequest()
            inValue.RequesterCredentials = RequesterCredentials
            inValue.BillOutstandingAmountReq = BillOutstandingAmountReq
            Dim retVal As jaldeTec.PayPalSOAP_LIVE.BillOutstandingAmountResponse = CType(Me,jaldeTec.PayPalSOAP_LIVE.PayPalAPIAAInterface).BillOutstandingAmount(inValue)
            RequesterCredentials = retVal.RequesterCredentials
            Return retVal.BillOutstandingAmountResponse1
        End Function
        
        ''' <summary>
        ''' Message-level UpdateRecurringPaymentsProfile. The wrapper passes through untouched, so
        ''' any member the caller left unset is passed on in its default state.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function UpdateRecurringPaymentsProfile(ByVal request As jaldeTec.PayPalSOAP_LIVE.UpdateRecurringPaymentsProfileRequest) As jaldeTec.PayPalSOAP_LIVE.UpdateRecurringPaymentsProfileResponse Implements jaldeTec.PayPalSOAP_LIVE.PayPalAPIAAInterface.UpdateRecurringPaymentsProfile
            Return MyBase.Channel.UpdateRecurringPaymentsProfile(request)
        End Function
        
        ''' <summary>
        ''' Convenience UpdateRecurringPaymentsProfile. The second parameter carries only the body,
        ''' so per-call data belongs there while the reusable credentials stay in the first.
        ''' </summary>
        Public Function UpdateRecurringPaymentsProfile(ByRef RequesterCredentials As jaldeTec.PayPalSOAP_LIVE.CustomSecurityHeaderType, ByVal UpdateRecurringPaymentsProfileReq As jaldeTec.PayPalSOAP_LIVE.UpdateRecurringPaymentsProfileReq) As jaldeTec.PayPalSOAP_LIVE.UpdateRecurringPaymentsProfileResponseType
            Dim inValue As jaldeTec.PayPalSOAP_LIVE.UpdateRecurringPaymentsProfileRequest = New jaldeTec.PayPalSOAP_LIVE.UpdateRecurringPaymentsProfileRequest()
            inValue.RequesterCredentials = RequesterCredentials
            inValue.UpdateRecurringPaymentsProfileReq = UpdateRecurringPaymentsProfileReq
            Dim retVal As jaldeTec.PayPalSOAP_LIVE.UpdateRecurringPaymentsProfileResponse = CType(Me,jaldeTec.PayPalSOAP_LIVE.PayPalAPIAAInterface).UpdateRecurringPaymentsProfile(inValue)
            RequesterCredentials = retVal.RequesterCredentials
            Return retVal.UpdateRecurringPaymentsProfileResponse1
        End Function
        
        ''' <summary>
        ''' Message-level ReverseTransaction. The reply wrapper returned here still carries the
        ''' credentials member that the convenience overload unpacks.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ReverseTransaction(ByVal request As jaldeTec.PayPalSOAP_LIVE.ReverseTransactionRequest) As jaldeTec.PayPalSOAP_LIVE.ReverseTransactionResponse Implements jaldeTec.PayPalSOAP_LIVE.PayPalAPIAAInterface.ReverseTransaction
            Return MyBase.Channel.ReverseTransaction(request)
        End Function
        
        ''' <summary>
        ''' Convenience ReverseTransaction. If the reply wrapper holds no credentials, the caller's
        ''' variable becomes Nothing, because the assignment copies whatever the wrapper holds.
        ''' </summary>
        Public Function ReverseTransaction(ByRef RequesterCredentials As jaldeTec.PayPalSOAP_LIVE.CustomSecurityHeaderType, ByVal ReverseTransactionReq As jaldeTec.PayPalSOAP_LIVE.ReverseTransactionReq) As jaldeTec.PayPalSOAP_LIVE.ReverseTransactionResponseType
            Dim inValue As jaldeTec.PayPalSOAP_LIVE.ReverseTransactionRequest = New jaldeTec.PayPalSOAP_LIVE.ReverseTransactionRequest()
            inValue.RequesterCredentials = RequesterCredentials
            inValue.ReverseTransactionReq = ReverseTransactionReq
            Dim retVal As jaldeTec.PayPalSOAP_LIVE.ReverseTransactionResponse = CType(Me,jaldeTec.PayPalSOAP_LIVE.PayPalAPIAAInterface).ReverseTransaction(inValue)
            RequesterCredentials = retVal.RequesterCredentials
            Return retVal.ReverseTransactionResponse1
        End Function
        
        ''' <summary>
        ''' Message-level ExternalRememberMeOptOut, the last contract member this class implements.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ExternalRememberMeOptOut(ByVal request As jaldeTec.PayPalSOAP_LIVE.ExternalRememberMeOptOutRequest) As jaldeTec.PayPalSOAP_LIVE.ExternalRememberMeOptOutResponse Implements jaldeTec.PayPalSOAP_LIVE.PayPalAPIAAInterface.ExternalRememberMeOptOut
            Return MyBase.Channel.ExternalRememberMeOptOut(request)
        End Function
        
        ''' <summary>
        ''' Convenience ExternalRememberMeOptOut. It completes the set of pairs, each matching one
        ''' interface member with one wrapper-building method.
        ''' </summary>
        Public Function ExternalRememberMeOptOut(ByRef RequesterCredentials As jaldeTec.PayPalSOAP_LIVE.CustomSecurityHeaderType, ByVal ExternalRememberMeOptOutReq As jaldeTec.PayPalSOAP_LIVE.ExternalRememberMeOptOutReq) As jaldeTec.PayPalSOAP_LIVE.ExternalRememberMeOptOutResponseType
            Dim inValue As jaldeTec.PayPalSOAP_LIVE.ExternalRememberMeOptOutRequest = New jaldeTec.PayPalSOAP_LIVE.ExternalRememberMeOptOutRequest()
            inValue.RequesterCredentials = RequesterCredentials
            inValue.ExternalRememberMeOptOutReq = ExternalRememberMeOptOutReq
            Dim retVal As jaldeTec.PayPalSOAP_LIVE.ExternalRememberMeOptOutResponse = CType(Me,jaldeTec.PayPalSOAP_LIVE.PayPalAPIAAInterface).ExternalRememberMeOptOut(inValue)
            RequesterCredentials = retVal.RequesterCredentials
            Return retVal.ExternalRememberMeOptOutResponse1
        End Function
    End Class
    
End Namespace

Namespace PayPalSOAP_LIVE
    
    ''' <summary>
    ''' Authentication kinds that XmlSerializer reads and writes under the namespace given in
    ''' XmlType. The XML carries the member names, so the numeric values 0 to 2 matter only inside
    ''' .NET.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:apis:eBLBaseComponents")>  _
    Public Enum APIAuthenticationType
        
        ''' <summary>
        ''' XmlEnum maps AuthNone to the text Auth-None, since a hyphen is not allowed in a Visual
        ''' Basic identifier. Reading Auth-None back yields AuthNone, and any unrecognised text
        ''' makes deserialization fail.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("Auth-None")>  _
        AuthNone = 0
        
        ''' <summary>
        ''' With no XmlEnum attribute, Cert is written and read as the text Cert, matching its
        ''' member name.
        ''' </summary>
        Cert = 1
        
        ''' <summary>
        ''' Sign is likewise serialized as Sign. Renaming either member changes the XML text and
        ''' breaks round trips with existing data.
        ''' </summary>
        Sign = 2
    End Enum
End Namespace
