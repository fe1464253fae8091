Option Strict Off
Option Explicit On


Namespace PayPalSOAP_LIVE
    
    ''' <summary>
    ''' Service contract of PayPalAPIInterface. Every operation sends its Req element as the single body part and the
    ''' RequesterCredentials header, both in urn:ebay:api:PayPalAPI, with XmlSerializer; the SOAPAction is empty.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute([Namespace]:="urn:ebay:api:PayPalAPI", ConfigurationName:="PayPalSOAP_LIVE.PayPalAPIInterface")>  _
    Public Interface PayPalAPIInterface
        
        ''' <summary>
        ''' RefundTransaction blocks until the reply arrives. ReplyAction "*" accepts that reply
        ''' whatever action it carries, and SupportFaults sends fault details through XmlSerializer.
        ''' A SOAP fault from the service reaches the caller as a FaultException; ConfigurationName
        ''' on this interface selects the endpoint entry in the configuration.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function RefundTransaction(ByVal request As RefundTransactionRequest) As RefundTransactionResponse
        
        ''' <summary>
        ''' InitiateRecoup takes InitiateRecoupRequest and returns InitiateRecoupResponse, whose
        ''' body lands in InitiateRecoupResponse1.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function InitiateRecoup(ByVal request As InitiateRecoupRequest) As InitiateRecoupResponse
        
        ''' <summary>
        ''' CompleteRecoup exchanges CompleteRecoupRequest for CompleteRecoupResponse; faults
        ''' surface as exceptions, not as a Nothing result.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function CompleteRecoup(ByVal request As CompleteRecoupRequest) As CompleteRecoupResponse
        
        ''' <summary>
        ''' CancelRecoup sends CancelRecoupRequest and returns CancelRecoupResponse once the reply
        ''' is read.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function CancelRecoup(ByVal request As CancelRecoupRequest) As CancelRecoupResponse
        
        ''' <summary>
        ''' GetTransactionDetails sends GetTransactionDetailsReq wrapping a TransactionID; the
        ''' details come back in GetTransactionDetailsResponse1.PaymentTransactionDetails.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetTransactionDetails(ByVal request As GetTransactionDetailsRequest) As GetTransactionDetailsResponse
        
        ''' <summary>
        ''' BMCreateButton sends BMCreateButtonRequest; the reply body is read into
        ''' BMCreateButtonResponse1.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function BMCreateButton(ByVal request As BMCreateButtonRequest) As BMCreateButtonResponse
        
        ''' <summary>
        ''' BMUpdateButton exchanges BMUpdateButtonRequest for BMUpdateButtonResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function BMUpdateButton(ByVal request As BMUpdateButtonRequest) As BMUpdateButtonResponse
        
        ''' <summary>
        ''' BMManageButtonStatus sends BMManageButtonStatusRequest and blocks for
        ''' BMManageButtonStatusResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function BMManageButtonStatus(ByVal request As BMManageButtonStatusRequest) As BMManageButtonStatusResponse
        
        ''' <summary>
        ''' BMGetButtonDetails returns BMGetButtonDetailsResponse, filled from the reply element of
        ''' the same name.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function BMGetButtonDetails(ByVal request As BMGetButtonDetailsRequest) As BMGetButtonDetailsResponse
        
        ''' <summary>
        ''' BMSetInventory sends BMSetInventoryRequest; the result body sits in
        ''' BMSetInventoryResponse1.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function BMSetInventory(ByVal request As BMSetInventoryRequest) As BMSetInventoryResponse
        
        ''' <summary>
        ''' BMGetInventory exchanges BMGetInventoryRequest for BMGetInventoryResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function BMGetInventory(ByVal request As BMGetInventoryRequest) As BMGetInventoryResponse
        
        ''' <summary>
        ''' BMButtonSearch sends BMButtonSearchRequest and returns BMButtonSearchResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function BMButtonSearch(ByVal request As BMButtonSearchRequest) As BMButtonSearchResponse
        
        ''' <summary>
        ''' BillUser sends BillUserRequest; the reply body goes to BillUserResponse1.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function BillUser(ByVal request As BillUserRequest) As BillUserResponse
        
        ''' <summary>
        ''' TransactionSearch sends TransactionSearchReq with its StartDate and optional EndDate and
        ''' TransactionClass; results come back as the PaymentTransactions array in
        ''' TransactionSearchResponse1.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function TransactionSearch(ByVal request As TransactionSearchRequest) As TransactionSearchResponse
        
        ''' <summary>
        ''' MassPay exchanges MassPayRequest for MassPayResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function MassPay(ByVal request As MassPayRequest) As MassPayResponse
        
        ''' <summary>
        ''' BillAgreementUpdate returns its body in the field BAUpdateResponse, read from the
        ''' element BAUpdateResponse, not from one named after the operation.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function BillAgreementUpdate(ByVal request As BillAgreementUpdateRequest) As BillAgreementUpdateResponse
        
        ''' <summary>
        ''' AddressVerify sends AddressVerifyRequest and returns AddressVerifyResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function AddressVerify(ByVal request As AddressVerifyRequest) As AddressVerifyResponse
        
        ''' <summary>
        ''' EnterBoarding exchanges EnterBoardingRequest for EnterBoardingResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function EnterBoarding(ByVal request As EnterBoardingRequest) As EnterBoardingResponse
        
        ''' <summary>
        ''' GetBoardingDetails sends GetBoardingDetailsRequest; the body is read into
        ''' GetBoardingDetailsResponse1.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetBoardingDetails(ByVal request As GetBoardingDetailsRequest) As GetBoardingDetailsResponse
        
        ''' <summary>
        ''' CreateMobilePayment sends CreateMobilePaymentRequest and blocks for
        ''' CreateMobilePaymentResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function CreateMobilePayment(ByVal request As CreateMobilePaymentRequest) As CreateMobilePaymentResponse
        
        ''' <summary>
        ''' GetMobileStatus exchanges GetMobileStatusRequest for GetMobileStatusResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetMobileStatus(ByVal request As GetMobileStatusRequest) As GetMobileStatusResponse
        
        ''' <summary>
        ''' SetMobileCheckout sends SetMobileCheckoutRequest and returns SetMobileCheckoutResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SetMobileCheckout(ByVal request As SetMobileCheckoutRequest) As SetMobileCheckoutResponse
        
        ''' <summary>
        ''' DoMobileCheckoutPayment exchanges DoMobileCheckoutPaymentRequest for
        ''' DoMobileCheckoutPaymentResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function DoMobileCheckoutPayment(ByVal request As DoMobileCheckoutPaymentRequest) As DoMobileCheckoutPaymentResponse
        
        ''' <summary>
        ''' GetBalance sends GetBalanceRequest; the reply body fills GetBalanceResponse1.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetBalance(ByVal request As GetBalanceRequest) As GetBalanceResponse
        
        ''' <summary>
        ''' GetPalDetails exchanges GetPalDetailsRequest for GetPalDetailsResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetPalDetails(ByVal request As GetPalDetailsRequest) As GetPalDetailsResponse
        
    End Interface
    
    ''' <summary>
    ''' Service contract of PayPalAPIAAInterface. Every operation sends its Req element as the single body part and the
    ''' RequesterCredentials header, both in urn:ebay:api:PayPalAPI, with XmlSerializer; the SOAPAction is empty.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute([Namespace]:="urn:ebay:api:PayPalAPI", ConfigurationName:="PayPalSOAP_LIVE.PayPalAPIAAInterface")>  _
    Public Interface PayPalAPIAAInterface
        
        ''' <summary>
        ''' DoExpressCheckoutPayment belongs to the second contract, so a client for it uses the
        ''' endpoint configured as PayPalSOAP_LIVE.PayPalAPIAAInterface; the call blocks until the
        ''' reply and raises a FaultException on a SOAP fault.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function DoExpressCheckoutPayment(ByVal request As DoExpressCheckoutPaymentRequest) As DoExpressCheckoutPaymentResponse
        
        ''' <summary>
        ''' DoUATPExpressCheckoutPayment exchanges DoUATPExpressCheckoutPaymentRequest for
        ''' DoUATPExpressCheckoutPaymentResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function DoUATPExpressCheckoutPayment(ByVal request As DoUATPExpressCheckoutPaymentRequest) As DoUATPExpressCheckoutPaymentResponse
        
        ''' <summary>
        ''' SetAuthFlowParam sends SetAuthFlowParamRequest and returns SetAuthFlowParamResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SetAuthFlowParam(ByVal request As SetAuthFlowParamRequest) As SetAuthFlowParamResponse
        
        ''' <summary>
        ''' GetAuthDetails exchanges GetAuthDetailsRequest for GetAuthDetailsResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetAuthDetails(ByVal request As GetAuthDetailsRequest) As GetAuthDetailsResponse
        
        ''' <summary>
        ''' SetAccessPermissions sends SetAccessPermissionsRequest; the reply body fills
        ''' SetAccessPermissionsResponse1.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SetAccessPermissions(ByVal request As SetAccessPermissionsRequest) As SetAccessPermissionsResponse
        
        ''' <summary>
        ''' UpdateAccessPermissions exchanges UpdateAccessPermissionsRequest for
        ''' UpdateAccessPermissionsResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function UpdateAccessPermissions(ByVal request As UpdateAccessPermissionsRequest) As UpdateAccessPermissionsResponse
        
        ''' <summary>
        ''' GetAccessPermissionDetails sends GetAccessPermissionDetailsRequest and returns
        ''' GetAccessPermissionDetailsResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetAccessPermissionDetails(ByVal request As GetAccessPermissionDetailsRequest) As GetAccessPermissionDetailsResponse
        
        ''' <summary>
        ''' GetIncentiveEvaluation exchanges GetIncentiveEvaluationRequest for
        ''' GetIncentiveEvaluationResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetIncentiveEvaluation(ByVal request As GetIncentiveEvaluationRequest) As GetIncentiveEvaluationResponse
        
        ''' <summary>
        ''' SetExpressCheckout sends SetExpressCheckoutRequest; the reply body goes to
        ''' SetExpressCheckoutResponse1.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SetExpressCheckout(ByVal request As SetExpressCheckoutRequest) As SetExpressCheckoutResponse
        
        ''' <summary>
        ''' ExecuteCheckoutOperations exchanges ExecuteCheckoutOperationsRequest for
        ''' ExecuteCheckoutOperationsResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function ExecuteCheckoutOperations(ByVal request As ExecuteCheckoutOperationsRequest) As ExecuteCheckoutOperationsResponse
        
        ''' <summary>
        ''' GetExpressCheckoutDetails sends GetExpressCheckoutDetailsRequest and returns
        ''' GetExpressCheckoutDetailsResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetExpressCheckoutDetails(ByVal request As GetExpressCheckoutDetailsRequest) As GetExpressCheckoutDetailsResponse
        
        ''' <summary>
        ''' DoDirectPayment exchanges DoDirectPaymentRequest for DoDirectPaymentResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function DoDirectPayment(ByVal request As DoDirectPaymentRequest) As DoDirectPaymentResponse
        
        ''' <summary>
        ''' ManagePendingTransactionStatus sends ManagePendingTransactionStatusRequest and returns
        ''' ManagePendingTransactionStatusResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function ManagePendingTransactionStatus(ByVal request As ManagePendingTransactionStatusRequest) As ManagePendingTransactionStatusResponse
        
        ''' <summary>
        ''' DoCancel exchanges DoCancelRequest for DoCancelResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function DoCancel(ByVal request As DoCancelRequest) As DoCancelResponse
        
        ''' <summary>
        ''' DoCapture sends DoCaptureRequest; the reply body fills DoCaptureResponse1.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function DoCapture(ByVal request As DoCaptureRequest) As DoCaptureResponse
        
        ''' <summary>
        ''' DoReauthorization exchanges DoReauthorizationRequest for DoReauthorizationResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function DoReauthorization(ByVal request As DoReauthorizationRequest) As DoReauthorizationResponse
        
        ''' <summary>
        ''' DoVoid sends DoVoidRequest and returns DoVoidResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function DoVoid(ByVal request As DoVoidRequest) As DoVoidResponse
        
        ''' <summary>
        ''' DoAuthorization exchanges DoAuthorizationRequest for DoAuthorizationResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function DoAuthorization(ByVal request As DoAuthorizationRequest) As DoAuthorizationResponse
        
        ''' <summary>
        ''' UpdateAuthorization sends UpdateAuthorizationRequest and returns
        ''' UpdateAuthorizationResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function UpdateAuthorization(ByVal request As UpdateAuthorizationRequest) As UpdateAuthorizationResponse
        
        ''' <summary>
        ''' SetCustomerBillingAgreement exchanges SetCustomerBillingAgreementRequest for
        ''' SetCustomerBillingAgreementResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SetCustomerBillingAgreement(ByVal request As SetCustomerBillingAgreementRequest) As SetCustomerBillingAgreementResponse
        
        ''' <summary>
        ''' GetBillingAgreementCustomerDetails sends GetBillingAgreementCustomerDetailsRequest and
        ''' returns the matching response message.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetBillingAgreementCustomerDetails(ByVal request As GetBillingAgreementCustomerDetailsRequest) As GetBillingAgreementCustomerDetailsResponse
        
        ''' <summary>
        ''' CreateBillingAgreement exchanges CreateBillingAgreementRequest for
        ''' CreateBillingAgreementResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function CreateBillingAgreement(ByVal request As CreateBillingAgreementRequest) As CreateBillingAgreementResponse
        
        ''' <summary>
        ''' DoReferenceTransaction sends DoReferenceTransactionRequest; the reply body fills
        ''' DoReferenceTransactionResponse1.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function DoReferenceTransaction(ByVal request As DoReferenceTransactionRequest) As DoReferenceTransactionResponse
        
        ''' <summary>
        ''' DoNonReferencedCredit exchanges DoNonReferencedCreditRequest for
        ''' DoNonReferencedCreditResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function DoNonReferencedCredit(ByVal request As DoNonReferencedCreditRequest) As DoNonReferencedCreditResponse
        
        ''' <summary>
        ''' DoUATPAuthorization sends DoUATPAuthorizationRequest and returns
        ''' DoUATPAuthorizationResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function DoUATPAuthorization(ByVal request As DoUATPAuthorizationRequest) As DoUATPAuthorizationResponse
        
        ''' <summary>
        ''' CreateRecurringPaymentsProfile exchanges CreateRecurringPaymentsProfileRequest for
        ''' CreateRecurringPaymentsProfileResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function CreateRecurringPaymentsProfile(ByVal request As CreateRecurringPaymentsProfileRequest) As CreateRecurringPaymentsProfileResponse
        
        ''' <summary>
        ''' GetRecurringPaymentsProfileDetails sends GetRecurringPaymentsProfileDetailsRequest and
        ''' returns the matching response message.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetRecurringPaymentsProfileDetails(ByVal request As GetRecurringPaymentsProfileDetailsRequest) As GetRecurringPaymentsProfileDetailsResponse
        
        ''' <summary>
        ''' ManageRecurringPaymentsProfileStatus exchanges its request message for
        ''' ManageRecurringPaymentsProfileStatusResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function ManageRecurringPaymentsProfileStatus(ByVal request As ManageRecurringPaymentsProfileStatusRequest) As ManageRecurringPaymentsProfileStatusResponse
        
        ''' <summary>
        ''' BillOutstandingAmount sends BillOutstandingAmountRequest; the reply body fills
        ''' BillOutstandingAmountResponse1.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function BillOutstandingAmount(ByVal request As BillOutstandingAmountRequest) As BillOutstandingAmountResponse
        
        ''' <summary>
        ''' UpdateRecurringPaymentsProfile exchanges UpdateRecurringPaymentsProfileRequest for
        ''' UpdateRecurringPaymentsProfileResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function UpdateRecurringPaymentsProfile(ByVal request As UpdateRecurringPaymentsProfileRequest) As UpdateRecurringPaymentsProfileResponse
        
        ''' <summary>
        ''' ReverseTransaction sends ReverseTransactionRequest and returns
        ''' ReverseTransactionResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function ReverseTransaction(ByVal request As ReverseTransactionRequest) As ReverseTransactionResponse
        
        ''' <summary>
        ''' ExternalRememberMeOptOut exchanges ExternalRememberMeOptOutRequest for
        ''' ExternalRememberMeOptOutResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function ExternalRememberMeOptOut(ByVal request As ExternalRememberMeOptOutRequest) As ExternalRememberMeOptOutResponse
        
    End Interface
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class RefundTransactionRequest
        ''' <summary>
        ''' The caller fills this before the call; WCF writes it as a SOAP header element named
        ''' RequesterCredentials in urn:ebay:api:PayPalAPI, separate from the body.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' With IsWrapped False, no wrapper element surrounds the body, and since no Name is given
        ''' the element takes the field name, RefundTransactionReq, as the whole SOAP Body content.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public RefundTransactionReq As RefundTransactionReq
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class RefundTransactionResponse
        ''' <summary>
        ''' Filled from a RequesterCredentials header in the reply if the service sends one;
        ''' otherwise it stays Nothing.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Name maps the reply element RefundTransactionResponse onto this field, whose name ends
        ''' in 1; its content is deserialized as RefundTransactionResponseType.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="RefundTransactionResponse", [Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public RefundTransactionResponse1 As RefundTransactionResponseType
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class InitiateRecoupRequest
        ''' <summary>
        ''' Set by the caller; it goes out as the RequesterCredentials header of the InitiateRecoup
        ''' call.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Written unwrapped as the element InitiateRecoupReq, the only body part.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public InitiateRecoupReq As InitiateRecoupReq
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class InitiateRecoupResponse
        ''' <summary>
        ''' Read from the InitiateRecoup reply's RequesterCredentials header, if present.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Receives the reply element InitiateRecoupResponse through Name; the field carries a
        ''' trailing 1.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="InitiateRecoupResponse", [Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public InitiateRecoupResponse1 As InitiateRecoupResponseType
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class CompleteRecoupRequest
        ''' <summary>
        ''' Header for CompleteRecoup, written as RequesterCredentials.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Body element CompleteRecoupReq, named after the field.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public CompleteRecoupReq As CompleteRecoupReq
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class CompleteRecoupResponse
        ''' <summary>
        ''' Taken from the CompleteRecoup reply header when one is present.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Maps reply element CompleteRecoupResponse to this field.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="CompleteRecoupResponse", [Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public CompleteRecoupResponse1 As CompleteRecoupResponseType
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class CancelRecoupRequest
        ''' <summary>
        ''' Header for CancelRecoup; the caller sets it on each request object.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Body element CancelRecoupReq, sent without a wrapper.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public CancelRecoupReq As CancelRecoupReq
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class CancelRecoupResponse
        ''' <summary>
        ''' Holds the reply's RequesterCredentials header, Nothing if absent.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Maps reply element CancelRecoupResponse to CancelRecoupResponseType.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="CancelRecoupResponse", [Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public CancelRecoupResponse1 As CancelRecoupResponseType
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class GetTransactionDetailsRequest
        ''' <summary>
        ''' Header for GetTransactionDetails, written next to a body that holds only the
        ''' TransactionID request.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Body element GetTransactionDetailsReq, whose class carries an XmlRoot in the same
        ''' namespace so formatters that read the type find the same name.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public GetTransactionDetailsReq As GetTransactionDetailsReq
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class GetTransactionDetailsResponse
        ''' <summary>
        ''' The reply's header for GetTransactionDetails, if the service returns one.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' The Name GetTransactionDetailsResponse equals the XmlRoot name of
        ''' GetTransactionDetailsResponseType, so body-by-member and body-by-type reading agree.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetTransactionDetailsResponse", [Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public GetTransactionDetailsResponse1 As GetTransactionDetailsResponseType
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class BMCreateButtonRequest
        ''' <summary>
        ''' Header for BMCreateButton.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Body element BMCreateButtonReq, named after the field.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public BMCreateButtonReq As BMCreateButtonReq
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class BMCreateButtonResponse
        ''' <summary>
        ''' Reply header for BMCreateButton, Nothing when absent.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Maps reply element BMCreateButtonResponse to this field.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="BMCreateButtonResponse", [Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public BMCreateButtonResponse1 As BMCreateButtonResponseType
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class BMUpdateButtonRequest
        ''' <summary>
        ''' Header for BMUpdateButton.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Body element BMUpdateButtonReq.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public BMUpdateButtonReq As BMUpdateButtonReq
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class BMUpdateButtonResponse
        ''' <summary>
        ''' Reply header for BMUpdateButton.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Maps reply element BMUpdateButtonResponse to BMUpdateButtonResponseType.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="BMUpdateButtonResponse", [Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public BMUpdateButtonResponse1 As BMUpdateButtonResponseType
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class BMManageButtonStatusRequest
        ''' <summary>
        ''' Header for BMManageButtonStatus.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Body element BMManageButtonStatusReq.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public BMManageButtonStatusReq As BMManageButtonStatusReq
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class BMManageButtonStatusResponse
        ''' <summary>
        ''' Reply header for BMManageButtonStatus.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Maps reply element BMManageButtonStatusResponse to this field.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="BMManageButtonStatusResponse", [Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public BMManageButtonStatusResponse1 As BMManageButtonStatusResponseType
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class BMGetButtonDetailsRequest
        ''' <summary>
        ''' Header for BMGetButtonDetails.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Body element BMGetButtonDetailsReq.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public BMGetButtonDetailsReq As BMGetButtonDetailsReq
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class BMGetButtonDetailsResponse
        ''' <summary>
        ''' Reply header for BMGetButtonDetails.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Maps reply element BMGetButtonDetailsResponse to this field.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="BMGetButtonDetailsResponse", [Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public BMGetButtonDetailsResponse1 As BMGetButtonDetailsResponseType
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class BMSetInventoryRequest
        ''' <summary>
        ''' Header for BMSetInventory.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Body element BMSetInventoryReq.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public BMSetInventoryReq As BMSetInventoryReq
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class BMSetInventoryResponse
        ''' <summary>
        ''' Reply header for BMSetInventory.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Maps reply element BMSetInventoryResponse to this field.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="BMSetInventoryResponse", [Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public BMSetInventoryResponse1 As BMSetInventoryResponseType
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class BMGetInventoryRequest
        ''' <summary>
        ''' Header for BMGetInventory.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Body element BMGetInventoryReq.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public BMGetInventoryReq As BMGetInventoryReq
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class BMGetInventoryResponse
        ''' <summary>
        ''' Reply header for BMGetInventory.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Maps reply element BMGetInventoryResponse to this field.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="BMGetInventoryResponse", [Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public BMGetInventoryResponse1 As BMGetInventoryResponseType
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class BMButtonSearchRequest
        ''' <summary>
        ''' Header for BMButtonSearch.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Body element BMButtonSearchReq.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public BMButtonSearchReq As BMButtonSearchReq
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class BMButtonSearchResponse
        ''' <summary>
        ''' Reply header for BMButtonSearch.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Maps reply element BMButtonSearchResponse to this field.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="BMButtonSearchResponse", [Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public BMButtonSearchResponse1 As BMButtonSearchResponseType
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class BillUserRequest
        ''' <summary>
        ''' Header for BillUser.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Body element BillUserReq.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public BillUserReq As BillUserReq
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class BillUserResponse
        ''' <summary>
        ''' Reply header for BillUser.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Maps reply element BillUserResponse to BillUserResponseType.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="BillUserResponse", [Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public BillUserResponse1 As BillUserResponseType
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class TransactionSearchRequest
        ''' <summary>
        ''' Header for TransactionSearch; it travels beside the search window in the body.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Body element TransactionSearchReq; its class's XmlRoot gives the same element name and
        ''' namespace.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public TransactionSearchReq As TransactionSearchReq
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class TransactionSearchResponse
        ''' <summary>
        ''' Reply header for TransactionSearch, Nothing when absent.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Maps reply element TransactionSearchResponse, the same name as the XmlRoot of
        ''' TransactionSearchResponseType, to this field.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="TransactionSearchResponse", [Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public TransactionSearchResponse1 As TransactionSearchResponseType
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class MassPayRequest
        ''' <summary>
        ''' Header for MassPay.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Body element MassPayReq.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public MassPayReq As MassPayReq
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class MassPayResponse
        ''' <summary>
        ''' Reply header for MassPay.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Maps reply element MassPayResponse to this field.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="MassPayResponse", [Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public MassPayResponse1 As MassPayResponseType
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class BillAgreementUpdateRequest
        ''' <summary>
        ''' Header for BillAgreementUpdate.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Body element BillAgreementUpdateReq; unlike the reply, the request keeps the operation's
        ''' full name.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public BillAgreementUpdateReq As BillAgreementUpdateReq
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class BillAgreementUpdateResponse
        ''' <summary>
        ''' Reply header for BillAgreementUpdate.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Unlike the other replies, the element is BAUpdateResponse and the field has the same
        ''' name with no trailing 1; renaming it would break the mapping only if Name were removed.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="BAUpdateResponse", [Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public BAUpdateResponse As BAUpdateResponseType
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class AddressVerifyRequest
        ''' <summary>
        ''' Header for AddressVerify.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Body element AddressVerifyReq.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public AddressVerifyReq As AddressVerifyReq
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class AddressVerifyResponse
        ''' <summary>
        ''' Reply header for AddressVerify.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Maps reply element AddressVerifyResponse to this field.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="AddressVerifyResponse", [Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public AddressVerifyResponse1 As AddressVerifyResponseType
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class EnterBoardingRequest
        ''' <summary>
        ''' Header for EnterBoarding.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Body element EnterBoardingReq.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public EnterBoardingReq As EnterBoardingReq
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class EnterBoardingResponse
        ''' <summary>
        ''' Reply header for EnterBoarding.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Maps reply element EnterBoardingResponse to this field.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="EnterBoardingResponse", [Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public EnterBoardingResponse1 As EnterBoardingResponseType
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class GetBoardingDetailsRequest
        ''' <summary>
        ''' Header for GetBoardingDetails.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Body element GetBoardingDetailsReq.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public GetBoardingDetailsReq As GetBoardingDetailsReq
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class GetBoardingDetailsResponse
        ''' <summary>
        ''' Reply header for GetBoardingDetails.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Maps reply element GetBoardingDetailsResponse to this field.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetBoardingDetailsResponse", [Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public GetBoardingDetailsResponse1 As GetBoardingDetailsResponseType
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class CreateMobilePaymentRequest
        ''' <summary>
        ''' Header for CreateMobilePayment.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Body element CreateMobilePaymentReq.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public CreateMobilePaymentReq As CreateMobilePaymentReq
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class CreateMobilePaymentResponse
        ''' <summary>
        ''' Reply header for CreateMobilePayment.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Maps reply element CreateMobilePaymentResponse to this field.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="CreateMobilePaymentResponse", [Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public CreateMobilePaymentResponse1 As CreateMobilePaymentResponseType
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class GetMobileStatusRequest
        ''' <summary>
        ''' Header for GetMobileStatus.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Body element GetMobileStatusReq.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public GetMobileStatusReq As GetMobileStatusReq
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class GetMobileStatusResponse
        ''' <summary>
        ''' Reply header for GetMobileStatus.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Maps reply element GetMobileStatusResponse to this field.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetMobileStatusResponse", [Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public GetMobileStatusResponse1 As GetMobileStatusResponseType
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class SetMobileCheckoutRequest
        ''' <summary>
        ''' Header for SetMobileCheckout.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Body element SetMobileCheckoutReq.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public SetMobileCheckoutReq As SetMobileCheckoutReq
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class SetMobileCheckoutResponse
        ''' <summary>
        ''' Reply header for SetMobileCheckout.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Maps reply element SetMobileCheckoutResponse to this field.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="SetMobileCheckoutResponse", [Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public SetMobileCheckoutResponse1 As SetMobileCheckoutResponseType
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class DoMobileCheckoutPaymentRequest
        ''' <summary>
        ''' Header for DoMobileCheckoutPayment.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Body element DoMobileCheckoutPaymentReq.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public DoMobileCheckoutPaymentReq As DoMobileCheckoutPaymentReq
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class DoMobileCheckoutPaymentResponse
        ''' <summary>
        ''' Reply header for DoMobileCheckoutPayment.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Maps reply element DoMobileCheckoutPaymentResponse to this field.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="DoMobileCheckoutPaymentResponse", [Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public DoMobileCheckoutPaymentResponse1 As DoMobileCheckoutPaymentResponseType
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class GetBalanceRequest
        ''' <summary>
        ''' Header for GetBalance.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Body element GetBalanceReq.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public GetBalanceReq As GetBalanceReq
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class GetBalanceResponse
        ''' <summary>
        ''' Reply header for GetBalance.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Maps reply element GetBalanceResponse to this field.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetBalanceResponse", [Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public GetBalanceResponse1 As GetBalanceResponseType
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class GetPalDetailsRequest
        ''' <summary>
        ''' Header for GetPalDetails.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Body element GetPalDetailsReq.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public GetPalDetailsReq As GetPalDetailsReq
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class GetPalDetailsResponse
        ''' <summary>
        ''' Reply header for GetPalDetails.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Maps reply element GetPalDetailsResponse to this field.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetPalDetailsResponse", [Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public GetPalDetailsResponse1 As GetPalDetailsResponseType
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class DoExpressCheckoutPaymentRequest
        ''' <summary>
        ''' Header for DoExpressCheckoutPayment; the message classes of the second contract use the
        ''' same header layout as the first.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Body element DoExpressCheckoutPaymentReq.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public DoExpressCheckoutPaymentReq As DoExpressCheckoutPaymentReq
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class DoExpressCheckoutPaymentResponse
        ''' <summary>
        ''' Reply header for DoExpressCheckoutPayment.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Maps reply element DoExpressCheckoutPaymentResponse to this field.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="DoExpressCheckoutPaymentResponse", [Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public DoExpressCheckoutPaymentResponse1 As DoExpressCheckoutPaymentResponseType
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class DoUATPExpressCheckoutPaymentRequest
        ''' <summary>
        ''' Header for DoUATPExpressCheckoutPayment.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Body element DoUATPExpressCheckoutPaymentReq.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public DoUATPExpressCheckoutPaymentReq As DoUATPExpressCheckoutPaymentReq
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class DoUATPExpressCheckoutPaymentResponse
        ''' <summary>
        ''' Reply header for DoUATPExpressCheckoutPayment.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Maps reply element DoUATPExpressCheckoutPaymentResponse to this field.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="DoUATPExpressCheckoutPaymentResponse", [Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public DoUATPExpressCheckoutPaymentResponse1 As DoUATPExpressCheckoutPaymentResponseType
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class SetAuthFlowParamRequest
        ''' <summary>
        ''' Header for SetAuthFlowParam.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Body element SetAuthFlowParamReq.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public SetAuthFlowParamReq As SetAuthFlowParamReq
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class SetAuthFlowParamResponse
        ''' <summary>
        ''' Reply header for SetAuthFlowParam.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Maps reply element SetAuthFlowParamResponse to this field.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="SetAuthFlowParamResponse", [Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public SetAuthFlowParamResponse1 As SetAuthFlowParamResponseType
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class GetAuthDetailsRequest
        ''' <summary>
        ''' Header for GetAuthDetails.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Body element GetAuthDetailsReq.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public GetAuthDetailsReq As GetAuthDetailsReq
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class GetAuthDetailsResponse
        ''' <summary>
        ''' Reply header for GetAuthDetails.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Maps reply element GetAuthDetailsResponse to this field.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetAuthDetailsResponse", [Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public GetAuthDetailsResponse1 As GetAuthDetailsResponseType
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class SetAccessPermissionsRequest
        ''' <summary>
        ''' Header for SetAccessPermissions.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Body element SetAccessPermissionsReq.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public SetAccessPermissionsReq As SetAccessPermissionsReq
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class SetAccessPermissionsResponse
        ''' <summary>
        ''' Reply header for SetAccessPermissions.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Maps reply element SetAccessPermissionsResponse to this field.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="SetAccessPermissionsResponse", [Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public SetAccessPermissionsResponse1 As SetAccessPermissionsResponseType
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class UpdateAccessPermissionsRequest
        ''' <summary>
        ''' Header for UpdateAccessPermissions.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Body element UpdateAccessPermissionsReq.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public UpdateAccessPermissionsReq As UpdateAccessPermissionsReq
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class UpdateAccessPermissionsResponse
        ''' <summary>
        ''' Reply header for UpdateAccessPermissions.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Maps reply element UpdateAccessPermissionsResponse to this field.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="UpdateAccessPermissionsResponse", [Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public UpdateAccessPermissionsResponse1 As UpdateAccessPermissionsResponseType
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class GetAccessPermissionDetailsRequest
        ''' <summary>
        ''' Header for GetAccessPermissionDetails.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Body element GetAccessPermissionDetailsReq.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public GetAccessPermissionDetailsReq As GetAccessPermissionDetailsReq
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class GetAccessPermissionDetailsResponse
        ''' <summary>
        ''' Reply header for GetAccessPermissionDetails.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Maps reply element GetAccessPermissionDetailsResponse to this field.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetAccessPermissionDetailsResponse", [Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public GetAccessPermissionDetailsResponse1 As GetAccessPermissionDetailsResponseType
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class GetIncentiveEvaluationRequest
        ''' <summary>
        ''' Header for GetIncentiveEvaluation.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Body element GetIncentiveEvaluationReq.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public GetIncentiveEvaluationReq As GetIncentiveEvaluationReq
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class GetIncentiveEvaluationResponse
        ''' <summary>
        ''' Reply header for GetIncentiveEvaluation.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Maps reply element GetIncentiveEvaluationResponse to this field.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetIncentiveEvaluationResponse", [Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public GetIncentiveEvaluationResponse1 As GetIncentiveEvaluationResponseType
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class SetExpressCheckoutRequest
        ''' <summary>
        ''' Header for SetExpressCheckout.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Body element SetExpressCheckoutReq.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public SetExpressCheckoutReq As SetExpressCheckoutReq
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class SetExpressCheckoutResponse
        ''' <summary>
        ''' Reply header for SetExpressCheckout.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Maps reply element SetExpressCheckoutResponse to this field.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="SetExpressCheckoutResponse", [Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public SetExpressCheckoutResponse1 As SetExpressCheckoutResponseType
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class ExecuteCheckoutOperationsRequest
        ''' <summary>
        ''' Header for ExecuteCheckoutOperations.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Body element ExecuteCheckoutOperationsReq.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public ExecuteCheckoutOperationsReq As ExecuteCheckoutOperationsReq
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class ExecuteCheckoutOperationsResponse
        ''' <summary>
        ''' Reply header for ExecuteCheckoutOperations.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Maps reply element ExecuteCheckoutOperationsResponse to this field.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="ExecuteCheckoutOperationsResponse", [Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public ExecuteCheckoutOperationsResponse1 As ExecuteCheckoutOperationsResponseType
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class GetExpressCheckoutDetailsRequest
        ''' <summary>
        ''' Header for GetExpressCheckoutDetails.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Body element GetExpressCheckoutDetailsReq.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public GetExpressCheckoutDetailsReq As GetExpressCheckoutDetailsReq
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class GetExpressCheckoutDetailsResponse
        ''' <summary>
        ''' Reply header for GetExpressCheckoutDetails.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Maps reply element GetExpressCheckoutDetailsResponse to this field.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetExpressCheckoutDetailsResponse", [Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public GetExpressCheckoutDetailsResponse1 As GetExpressCheckoutDetailsResponseType
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class DoDirectPaymentRequest
        ''' <summary>
        ''' Header for DoDirectPayment.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Body element DoDirectPaymentReq.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public DoDirectPaymentReq As DoDirectPaymentReq
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class DoDirectPaymentResponse
        ''' <summary>
        ''' Reply header for DoDirectPayment.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Maps reply element DoDirectPaymentResponse to this field.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="DoDirectPaymentResponse", [Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public DoDirectPaymentResponse1 As DoDirectPaymentResponseType
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class ManagePendingTransactionStatusRequest
        ''' <summary>
        ''' Header for ManagePendingTransactionStatus.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Body element ManagePendingTransactionStatusReq.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public ManagePendingTransactionStatusReq As ManagePendingTransactionStatusReq
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class ManagePendingTransactionStatusResponse
        ''' <summary>
        ''' Reply header for ManagePendingTransactionStatus.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Maps reply element ManagePendingTransactionStatusResponse to this field.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="ManagePendingTransactionStatusResponse", [Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public ManagePendingTransactionStatusResponse1 As ManagePendingTransactionStatusResponseType
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class DoCancelRequest
        ''' <summary>
        ''' Header for DoCancel.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Body element DoCancelReq.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public DoCancelReq As DoCancelReq
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class DoCancelResponse
        ''' <summary>
        ''' Reply header for DoCancel.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Maps reply element DoCancelResponse to this field.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="DoCancelResponse", [Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public DoCancelResponse1 As DoCancelResponseType
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class DoCaptureRequest
        ''' <summary>
        ''' Header for DoCapture.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Body element DoCaptureReq.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public DoCaptureReq As DoCaptureReq
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class DoCaptureResponse
        ''' <summary>
        ''' Reply header for DoCapture.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Maps reply element DoCaptureResponse to this field.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="DoCaptureResponse", [Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public DoCaptureResponse1 As DoCaptureResponseType
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class DoReauthorizationRequest
        ''' <summary>
        ''' Header for DoReauthorization.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Body element DoReauthorizationReq.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public DoReauthorizationReq As DoReauthorizationReq
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class DoReauthorizationResponse
        ''' <summary>
        ''' Reply header for DoReauthorization.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Maps reply element DoReauthorizationResponse to this field.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="DoReauthorizationResponse", [Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public DoReauthorizationResponse1 As DoReauthorizationResponseType
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class DoVoidRequest
        ''' <summary>
        ''' Header for DoVoid.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Body element DoVoidReq.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public DoVoidReq As DoVoidReq
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class DoVoidResponse
        ''' <summary>
        ''' Reply header for DoVoid.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Maps reply element DoVoidResponse to this field.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="DoVoidResponse", [Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public DoVoidResponse1 As DoVoidResponseType
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class DoAuthorizationRequest
        ''' <summary>
        ''' Header for DoAuthorization.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Body element DoAuthorizationReq.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public DoAuthorizationReq As DoAuthorizationReq
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class DoAuthorizationResponse
        ''' <summary>
        ''' Reply header for DoAuthorization.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Maps reply element DoAuthorizationResponse to this field.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="DoAuthorizationResponse", [Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public DoAuthorizationResponse1 As DoAuthorizationResponseType
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class UpdateAuthorizationRequest
        ''' <summary>
        ''' Header for UpdateAuthorization.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Body element UpdateAuthorizationReq.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public UpdateAuthorizationReq As UpdateAuthorizationReq
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class UpdateAuthorizationResponse
        ''' <summary>
        ''' Reply header for UpdateAuthorization.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Maps reply element UpdateAuthorizationResponse to this field.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="UpdateAuthorizationResponse", [Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public UpdateAuthorizationResponse1 As UpdateAuthorizationResponseType
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class SetCustomerBillingAgreementRequest
        ''' <summary>
        ''' Header for SetCustomerBillingAgreement.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Body element SetCustomerBillingAgreementReq.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public SetCustomerBillingAgreementReq As SetCustomerBillingAgreementReq
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class SetCustomerBillingAgreementResponse
        ''' <summary>
        ''' Reply header for SetCustomerBillingAgreement.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Maps reply element SetCustomerBillingAgreementResponse to this field.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="SetCustomerBillingAgreementResponse", [Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public SetCustomerBillingAgreementResponse1 As SetCustomerBillingAgreementResponseType
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class GetBillingAgreementCustomerDetailsRequest
        ''' <summary>
        ''' Header for GetBillingAgreementCustomerDetails.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Body element GetBillingAgreementCustomerDetailsReq.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public GetBillingAgreementCustomerDetailsReq As GetBillingAgreementCustomerDetailsReq
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class GetBillingAgreementCustomerDetailsResponse
        ''' <summary>
        ''' Reply header for GetBillingAgreementCustomerDetails.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Maps reply element GetBillingAgreementCustomerDetailsResponse to this field.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetBillingAgreementCustomerDetailsResponse", [Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public GetBillingAgreementCustomerDetailsResponse1 As GetBillingAgreementCustomerDetailsResponseType
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class CreateBillingAgreementRequest
        ''' <summary>
        ''' Header for CreateBillingAgreement.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Body element CreateBillingAgreementReq.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public CreateBillingAgreementReq As CreateBillingAgreementReq
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class CreateBillingAgreementResponse
        ''' <summary>
        ''' Reply header for CreateBillingAgreement.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Maps reply element CreateBillingAgreementResponse to this field.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="CreateBillingAgreementResponse", [Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public CreateBillingAgreementResponse1 As CreateBillingAgreementResponseType
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class DoReferenceTransactionRequest
        ''' <summary>
        ''' Header for DoReferenceTransaction.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Body element DoReferenceTransactionReq.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public DoReferenceTransactionReq As DoReferenceTransactionReq
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class DoReferenceTransactionResponse
        ''' <summary>
        ''' Reply header for DoReferenceTransaction.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Maps reply element DoReferenceTransactionResponse to this field.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="DoReferenceTransactionResponse", [Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public DoReferenceTransactionResponse1 As DoReferenceTransactionResponseType
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class DoNonReferencedCreditRequest
        ''' <summary>
        ''' Header for DoNonReferencedCredit.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Body element DoNonReferencedCreditReq.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public DoNonReferencedCreditReq As DoNonReferencedCreditReq
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class DoNonReferencedCreditResponse
        ''' <summary>
        ''' Reply header for DoNonReferencedCredit.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Maps reply element DoNonReferencedCreditResponse to this field.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="DoNonReferencedCreditResponse", [Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public DoNonReferencedCreditResponse1 As DoNonReferencedCreditResponseType
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class DoUATPAuthorizationRequest
        ''' <summary>
        ''' Header for DoUATPAuthorization.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Body element DoUATPAuthorizationReq.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public DoUATPAuthorizationReq As DoUATPAuthorizationReq
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class DoUATPAuthorizationResponse
        ''' <summary>
        ''' Reply header for DoUATPAuthorization.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Maps reply element DoUATPAuthorizationResponse to this field.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="DoUATPAuthorizationResponse", [Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public DoUATPAuthorizationResponse1 As DoUATPAuthorizationResponseType
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class CreateRecurringPaymentsProfileRequest
        ''' <summary>
        ''' Header for CreateRecurringPaymentsProfile.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Body element CreateRecurringPaymentsProfileReq.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public CreateRecurringPaymentsProfileReq As CreateRecurringPaymentsProfileReq
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class CreateRecurringPaymentsProfileResponse
        ''' <summary>
        ''' Reply header for CreateRecurringPaymentsProfile.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Maps reply element CreateRecurringPaymentsProfileResponse to this field.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="CreateRecurringPaymentsProfileResponse", [Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public CreateRecurringPaymentsProfileResponse1 As CreateRecurringPaymentsProfileResponseType
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class GetRecurringPaymentsProfileDetailsRequest
        ''' <summary>
        ''' Header for GetRecurringPaymentsProfileDetails.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Body element GetRecurringPaymentsProfileDetailsReq.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public GetRecurringPaymentsProfileDetailsReq As GetRecurringPaymentsProfileDetailsReq
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class GetRecurringPaymentsProfileDetailsResponse
        ''' <summary>
        ''' Reply header for GetRecurringPaymentsProfileDetails.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Maps reply element GetRecurringPaymentsProfileDetailsResponse to this field.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetRecurringPaymentsProfileDetailsResponse", [Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public GetRecurringPaymentsProfileDetailsResponse1 As GetRecurringPaymentsProfileDetailsResponseType
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class ManageRecurringPaymentsProfileStatusRequest
        ''' <summary>
        ''' Header for ManageRecurringPaymentsProfileStatus.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Body element ManageRecurringPaymentsProfileStatusReq.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public ManageRecurringPaymentsProfileStatusReq As ManageRecurringPaymentsProfileStatusReq
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class ManageRecurringPaymentsProfileStatusResponse
        ''' <summary>
        ''' Reply header for ManageRecurringPaymentsProfileStatus.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Maps reply element ManageRecurringPaymentsProfileStatusResponse to this field.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="ManageRecurringPaymentsProfileStatusResponse", [Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public ManageRecurringPaymentsProfileStatusResponse1 As ManageRecurringPaymentsProfileStatusResponseType
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class BillOutstandingAmountRequest
        ''' <summary>
        ''' Header for BillOutstandingAmount.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Body element BillOutstandingAmountReq.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public BillOutstandingAmountReq As BillOutstandingAmountReq
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class BillOutstandingAmountResponse
        ''' <summary>
        ''' Reply header for BillOutstandingAmount.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Maps reply element BillOutstandingAmountResponse to this field.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="BillOutstandingAmountResponse", [Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public BillOutstandingAmountResponse1 As BillOutstandingAmountResponseType
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class UpdateRecurringPaymentsProfileRequest
        ''' <summary>
        ''' Header for UpdateRecurringPaymentsProfile.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Body element UpdateRecurringPaymentsProfileReq.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public UpdateRecurringPaymentsProfileReq As UpdateRecurringPaymentsProfileReq
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class UpdateRecurringPaymentsProfileResponse
        ''' <summary>
        ''' Reply header for UpdateRecurringPaymentsProfile.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Maps reply element UpdateRecurringPaymentsProfileResponse to this field.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="UpdateRecurringPaymentsProfileResponse", [Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public UpdateRecurringPaymentsProfileResponse1 As UpdateRecurringPaymentsProfileResponseType
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class ReverseTransactionRequest
        ''' <summary>
        ''' Header for ReverseTransaction.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Body element ReverseTransactionReq.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public ReverseTransactionReq As ReverseTransactionReq
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class ReverseTransactionResponse
        ''' <summary>
        ''' Reply header for ReverseTransaction.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Maps reply element ReverseTransactionResponse to this field.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="ReverseTransactionResponse", [Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public ReverseTransactionResponse1 As ReverseTransactionResponseType
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class ExternalRememberMeOptOutRequest
        ''' <summary>
        ''' Header for ExternalRememberMeOptOut.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Body element ExternalRememberMeOptOutReq.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public ExternalRememberMeOptOutReq As ExternalRememberMeOptOutReq
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class ExternalRememberMeOptOutResponse
        ''' <summary>
        ''' Reply header for ExternalRememberMeOptOut, Nothing when the reply carries none.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
        Public RequesterCredentials As CustomSecurityHeaderType
        ''' <summary>
        ''' Maps reply element ExternalRememberMeOptOutResponse to
        ''' ExternalRememberMeOptOutResponseType through Name.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="ExternalRememberMeOptOutResponse", [Namespace]:="urn:ebay:api:PayPalAPI", Order:=0)>  _
        Public ExternalRememberMeOptOutResponse1 As ExternalRememberMeOptOutResponseType
    End Class
    
End Namespace
