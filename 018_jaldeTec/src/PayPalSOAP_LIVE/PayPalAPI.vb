Option Strict Off
Option Explicit On


Namespace PayPalSOAP_LIVE
    
    ''' <summary>
    ''' Body of TransactionSearch, the element TransactionSearchReq in urn:ebay:api:PayPalAPI. XmlRoot gives the element
    ''' its namespace where the formatter takes the body element from the type (Mono's WCF).
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="urn:ebay:api:PayPalAPI"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="urn:ebay:api:PayPalAPI", IsNullable:=false)>  _
    Partial Public Class TransactionSearchReq
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds the TransactionSearchRequestType written as the child element
        ''' TransactionSearchRequest; while it is Nothing, XmlSerializer writes no such child, and
        ''' the Req element goes out with no content.
        ''' </summary>
        Private transactionSearchRequestField As TransactionSearchRequestType
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property TransactionSearchRequest() As TransactionSearchRequestType
            Get
                ' A plain read with no event and no lazy creation, so a new TransactionSearchReq
                ' returns Nothing here until a request object is assigned.
                Return Me.transactionSearchRequestField
            End Get
            Set
                ' Stores first and notifies second, so a PropertyChanged handler that reads the
                ' property back sees the new value; there is no equality check, so assigning the
                ' same instance again still raises the event.
                Me.transactionSearchRequestField = value
                ' The name is a literal string; renaming the property without changing this text
                ' makes listeners receive a name that no longer exists on the class.
                Me.RaisePropertyChanged("TransactionSearchRequest")
            End Set
        End Property
        
        ''' <summary>
        ''' VB backs this event with the hidden field PropertyChangedEvent, which
        ''' RaisePropertyChanged reads; that field stays Nothing until a handler is added.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Every setter of this class calls this with its own name after storing the value;
        ''' Protected, so only this class and derived classes can raise the event.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Reads the delegate once into a local, so a handler removed on another thread between
            ' the test and the call cannot leave a Nothing delegate to invoke.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            ' Not binds more loosely than Is, so this reads Not ((propertyChanged) Is Nothing);
            ' with no subscribers the method returns without creating event args.
            If (Not (propertyChanged) Is Nothing) Then
                ' Calls the subscribers in the delegate's invocation list in turn, with this
                ' instance as sender; an exception thrown by a handler propagates into the setter
                ' that raised it.
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    ''' <summary>
    ''' Search window in UTC: a time without zone is read as UTC by the service. EndDate and TransactionClass
    ''' are written only when their Specified partner is True.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Public Class TransactionSearchRequestType
        Inherits AbstractRequestType
        
        ''' <summary>
        ''' StartDate has no Specified partner, so it is serialized on every request; left unset it
        ''' goes out as Date's default value, midnight of 1 January of year 1.
        ''' </summary>
        Private startDateField As Date
        
        ''' <summary>
        ''' Example: EndDate set to a date while EndDateSpecified stays False sends a search bounded
        ''' only by StartDate, because the value alone never reaches the XML.
        ''' </summary>
        Private endDateField As Date
        
        ''' <summary>
        ''' Starts False, Boolean's default, so a new request omits EndDate; XmlSerializer pairs
        ''' this flag with EndDate through the public property name EndDateSpecified.
        ''' </summary>
        Private endDateFieldSpecified As Boolean
        
        ''' <summary>
        ''' Enum-typed, so it always holds some value; only transactionClassFieldSpecified decides
        ''' whether that value is sent.
        ''' </summary>
        Private transactionClassField As PaymentTransactionClassCodeType
        
        ''' <summary>
        ''' False by default, which keeps TransactionClass out of the request until a caller turns
        ''' it on.
        ''' </summary>
        Private transactionClassFieldSpecified As Boolean
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property StartDate() As Date
            Get
                Return Me.startDateField
            End Get
            Set
                Me.startDateField = value
                ' Same store-then-notify order as in TransactionSearchReq; StartDate is Order 0,
                ' so it is written first among this class's own elements.
                Me.RaisePropertyChanged("StartDate")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property EndDate() As Date
            Get
                ' Order 1 places EndDate after StartDate (0) and before TransactionClass (2); once
                ' one member of a class uses Order, XmlSerializer requires it on all of that
                ' class's serialized elements.
                Return Me.endDateField
            End Get
            Set
                ' Does not touch endDateFieldSpecified: callers set EndDateSpecified themselves,
                ' and the two setters raise separate PropertyChanged events.
                Me.endDateField = value
                Me.RaisePropertyChanged("EndDate")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property EndDateSpecified() As Boolean
            Get
                ' XmlSerializer reads this while writing to decide whether EndDate is emitted;
                ' XmlIgnore keeps the flag itself from becoming an element.
                Return Me.endDateFieldSpecified
            End Get
            Set
                ' When a document containing EndDate is deserialized, XmlSerializer sets this to
                ' True, so a read-back object keeps the flag.
                Me.endDateFieldSpecified = value
                Me.RaisePropertyChanged("EndDateSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property TransactionClass() As PaymentTransactionClassCodeType
            Get
                Return Me.transactionClassField
            End Get
            Set
                ' As with EndDate, assigning a class here leaves TransactionClassSpecified
                ' unchanged; both must be set for the element to appear.
                Me.transactionClassField = value
                Me.RaisePropertyChanged("TransactionClass")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property TransactionClassSpecified() As Boolean
            Get
                ' Consulted by XmlSerializer while writing; False suppresses the TransactionClass
                ' element whatever its value.
                Return Me.transactionClassFieldSpecified
            End Get
            Set
                ' Raises its own PropertyChanged, separate from the one for TransactionClass.
                Me.transactionClassFieldSpecified = value
                Me.RaisePropertyChanged("TransactionClassSpecified")
            End Set
        End Property
        
    End Class
    
    ''' <summary>
    ''' One PaymentTransactions element per transaction found, at most 100; beyond that Ack is SuccessWithWarning
    ''' with the single error 11002. XmlRoot names the body element for a formatter that reads the body by type (Mono's WCF).
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:api:PayPalAPI"),  _
     System.Xml.Serialization.XmlRootAttribute("TransactionSearchResponse", [Namespace]:="urn:ebay:api:PayPalAPI", IsNullable:=false)>  _
    Public Class TransactionSearchResponseType
        Inherits AbstractResponseType
        
        ''' <summary>
        ''' Read without a wrapper element: each PaymentTransactions element, in namespace
        ''' urn:ebay:apis:eBLBaseComponents rather than the response's namespace, becomes one array
        ''' item in document order; check for Nothing before iterating.
        ''' </summary>
        Private paymentTransactionsField As PaymentTransactionSearchResultType()
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("PaymentTransactions", [Namespace]:="urn:ebay:apis:eBLBaseComponents", Order:=0)>  _
        Public Property PaymentTransactions() As PaymentTransactionSearchResultType()
            Get
                ' Returns the stored array itself, so changing its items changes the response
                ' object without raising PropertyChanged.
                Return Me.paymentTransactionsField
            End Get
            Set
                ' Replacing the whole array is the only change that notifies listeners.
                Me.paymentTransactionsField = value
                Me.RaisePropertyChanged("PaymentTransactions")
            End Set
        End Property
        
    End Class
    
    ''' <summary>
    ''' Body of GetTransactionDetails, the element GetTransactionDetailsReq in urn:ebay:api:PayPalAPI (XmlRoot as above).
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="urn:ebay:api:PayPalAPI"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="urn:ebay:api:PayPalAPI", IsNullable:=false)>  _
    Partial Public Class GetTransactionDetailsReq
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds the GetTransactionDetailsRequestType written as the child element
        ''' GetTransactionDetailsRequest; Nothing leaves the Req element empty.
        ''' </summary>
        Private getTransactionDetailsRequestField As GetTransactionDetailsRequestType
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property GetTransactionDetailsRequest() As GetTransactionDetailsRequestType
            Get
                ' A plain read; a new GetTransactionDetailsReq returns Nothing until a request
                ' object is assigned.
                Return Me.getTransactionDetailsRequestField
            End Get
            Set
                ' Stores, then notifies, with no equality check, as in TransactionSearchReq.
                Me.getTransactionDetailsRequestField = value
                Me.RaisePropertyChanged("GetTransactionDetailsRequest")
            End Set
        End Property
        
        ''' <summary>
        ''' A separate event and raise helper from TransactionSearchReq's, because this class
        ''' derives directly from Object and shares no base with it.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Same pattern as TransactionSearchReq: the delegate is copied to a local, tested, then
        ''' invoked with this instance as sender.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Public Class GetTransactionDetailsRequestType
        Inherits AbstractRequestType
        
        ''' <summary>
        ''' TransactionID is this class's only own element; a Nothing string leaves it out of the
        ''' request.
        ''' </summary>
        Private transactionIDField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property TransactionID() As String
            Get
                Return Me.transactionIDField
            End Get
            Set
                ' Any string is accepted as it stands; nothing here checks its format or trims it.
                Me.transactionIDField = value
                Me.RaisePropertyChanged("TransactionID")
            End Set
        End Property
        
    End Class
    
    ''' <summary>
    ''' XmlRoot as for TransactionSearchResponseType.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:api:PayPalAPI"),  _
     System.Xml.Serialization.XmlRootAttribute("GetTransactionDetailsResponse", [Namespace]:="urn:ebay:api:PayPalAPI", IsNullable:=false)>  _
    Public Class GetTransactionDetailsResponseType
        Inherits AbstractResponseType
        
        ''' <summary>
        ''' A single details object read from namespace urn:ebay:apis:eBLBaseComponents; it stays
        ''' Nothing when the reply has no PaymentTransactionDetails element.
        ''' </summary>
        Private paymentTransactionDetailsField As PaymentTransactionType
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Namespace]:="urn:ebay:apis:eBLBaseComponents", Order:=0)>  _
        Public Property PaymentTransactionDetails() As PaymentTransactionType
            Get
                ' Returns the stored object, so callers can change its members without raising
                ' PropertyChanged here.
                Return Me.paymentTransactionDetailsField
            End Get
            Set
                Me.paymentTransactionDetailsField = value
                Me.RaisePropertyChanged("PaymentTransactionDetails")
            End Set
        End Property
        
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Partial Public Class AddressVerifyReq
    End Class
    
    ''' <summary>
    ''' Declares no members here, so an AddressVerifyResponse body fills only what
    ''' AbstractResponseType defines; XmlSerializer skips other child elements.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Public Class AddressVerifyResponseType
        Inherits AbstractResponseType
    End Class
    
    ''' <summary>
    ''' Body of BillAgreementUpdateResponse, read from the element BAUpdateResponse rather than one
    ''' named after the operation; only inherited members are filled.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Public Class BAUpdateResponseType
        Inherits AbstractResponseType
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Partial Public Class BMButtonSearchReq
    End Class
    
    ''' <summary>
    ''' Used for the BMButtonSearchResponse body; with no members of its own, only inherited values
    ''' are read.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Public Class BMButtonSearchResponseType
        Inherits AbstractResponseType
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Partial Public Class BMCreateButtonReq
    End Class
    
    ''' <summary>
    ''' Target of BMCreateButtonResponse1; its own members are empty, so the reply gives only the
    ''' base response values.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Public Class BMCreateButtonResponseType
        Inherits AbstractResponseType
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Partial Public Class BMGetButtonDetailsReq
    End Class
    
    ''' <summary>
    ''' Content of the BMGetButtonDetailsResponse element; inherited members only.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Public Class BMGetButtonDetailsResponseType
        Inherits AbstractResponseType
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Partial Public Class BMGetInventoryReq
    End Class
    
    ''' <summary>
    ''' Read from BMGetInventoryResponse; reply content beyond the base type's members is not kept.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Public Class BMGetInventoryResponseType
        Inherits AbstractResponseType
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Partial Public Class BMManageButtonStatusReq
    End Class
    
    ''' <summary>
    ''' Body type for BMManageButtonStatusResponse, holding only what AbstractResponseType declares.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Public Class BMManageButtonStatusResponseType
        Inherits AbstractResponseType
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Partial Public Class BMSetInventoryReq
    End Class
    
    ''' <summary>
    ''' Receives the BMSetInventoryResponse element; no extra members here.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Public Class BMSetInventoryResponseType
        Inherits AbstractResponseType
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Partial Public Class BMUpdateButtonReq
    End Class
    
    ''' <summary>
    ''' Used by BMUpdateButtonResponse1; only inherited members are populated.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Public Class BMUpdateButtonResponseType
        Inherits AbstractResponseType
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Partial Public Class BillAgreementUpdateReq
    End Class
    
    ''' <summary>
    ''' A request type with no own members: an instance serializes only the members of
    ''' AbstractRequestType.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Public Class BillOutstandingAmountRequestType
        Inherits AbstractRequestType
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Partial Public Class BillUserReq
    End Class
    
    ''' <summary>
    ''' Body of BillUserResponse; only the base response members are read.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Public Class BillUserResponseType
        Inherits AbstractResponseType
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Partial Public Class CancelRecoupReq
    End Class
    
    ''' <summary>
    ''' Holds the CancelRecoupResponse reply with inherited members only.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Public Class CancelRecoupResponseType
        Inherits AbstractResponseType
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Partial Public Class CompleteRecoupReq
    End Class
    
    ''' <summary>
    ''' Content of CompleteRecoupResponse; nothing beyond AbstractResponseType is read.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Public Class CompleteRecoupResponseType
        Inherits AbstractResponseType
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Partial Public Class CreateBillingAgreementReq
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Partial Public Class CreateMobilePaymentReq
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Partial Public Class CreateRecurringPaymentsProfileReq
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Partial Public Class DoAuthorizationReq
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Partial Public Class DoCancelReq
    End Class
    
    ''' <summary>
    ''' Body type for DoCancelResponse; only base members are filled.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Public Class DoCancelResponseType
        Inherits AbstractResponseType
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Partial Public Class DoCaptureReq
    End Class
    
    ''' <summary>
    ''' Receives DoCaptureResponse; other reply elements are skipped.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Public Class DoCaptureResponseType
        Inherits AbstractResponseType
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Partial Public Class DoDirectPaymentReq
    End Class
    
    ''' <summary>
    ''' Read from the DoDirectPaymentResponse element; inherited members only.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Public Class DoDirectPaymentResponseType
        Inherits AbstractResponseType
    End Class
    
    ''' <summary>
    ''' Request type with no own members; only AbstractRequestType's members serialize from it.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Public Class DoExpressCheckoutPaymentRequestType
        Inherits AbstractRequestType
    End Class
    
    ''' <summary>
    ''' Body of DoExpressCheckoutPaymentResponse; holds only base response values.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Public Class DoExpressCheckoutPaymentResponseType
        Inherits AbstractResponseType
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Partial Public Class DoMobileCheckoutPaymentReq
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Partial Public Class DoNonReferencedCreditReq
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Partial Public Class DoReauthorizationReq
    End Class
    
    ''' <summary>
    ''' Target of DoReauthorizationResponse1; inherited members only.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Public Class DoReauthorizationResponseType
        Inherits AbstractResponseType
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Partial Public Class DoReferenceTransactionReq
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Partial Public Class DoUATPAuthorizationReq
    End Class
    
    ''' <summary>
    ''' Content of DoUATPAuthorizationResponse with no members of its own.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Public Class DoUATPAuthorizationResponseType
        Inherits AbstractResponseType
    End Class
    
    ''' <summary>
    ''' Request type with no own members; an instance sends only the inherited request members.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Public Class DoUATPExpressCheckoutPaymentRequestType
        Inherits AbstractRequestType
    End Class
    
    ''' <summary>
    ''' Body type for DoUATPExpressCheckoutPaymentResponse; only base values are read.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Public Class DoUATPExpressCheckoutPaymentResponseType
        Inherits AbstractResponseType
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Partial Public Class DoVoidReq
    End Class
    
    ''' <summary>
    ''' Receives the DoVoidResponse element; inherited members only.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Public Class DoVoidResponseType
        Inherits AbstractResponseType
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Partial Public Class EnterBoardingReq
    End Class
    
    ''' <summary>
    ''' Used by EnterBoardingResponse1; nothing beyond the base type is kept.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Public Class EnterBoardingResponseType
        Inherits AbstractResponseType
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Partial Public Class ExecuteCheckoutOperationsReq
    End Class
    
    ''' <summary>
    ''' Body of ExecuteCheckoutOperationsResponse with inherited members only.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Public Class ExecuteCheckoutOperationsResponseType
        Inherits AbstractResponseType
    End Class
    
    ''' <summary>
    ''' Request type with no own members, serializing only what AbstractRequestType declares.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Public Class ExternalRememberMeOptOutRequestType
        Inherits AbstractRequestType
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Partial Public Class GetAccessPermissionDetailsReq
    End Class
    
    ''' <summary>
    ''' Content of GetAccessPermissionDetailsResponse; only base response members are filled.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Public Class GetAccessPermissionDetailsResponseType
        Inherits AbstractResponseType
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Partial Public Class GetAuthDetailsReq
    End Class
    
    ''' <summary>
    ''' Read from GetAuthDetailsResponse; no members of its own.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Public Class GetAuthDetailsResponseType
        Inherits AbstractResponseType
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Partial Public Class GetBalanceReq
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Partial Public Class GetBillingAgreementCustomerDetailsReq
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Partial Public Class GetBoardingDetailsReq
    End Class
    
    ''' <summary>
    ''' Body type for GetBoardingDetailsResponse; inherited members only.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Public Class GetBoardingDetailsResponseType
        Inherits AbstractResponseType
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Partial Public Class GetExpressCheckoutDetailsReq
    End Class
    
    ''' <summary>
    ''' Receives GetExpressCheckoutDetailsResponse; other reply elements are skipped.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Public Class GetExpressCheckoutDetailsResponseType
        Inherits AbstractResponseType
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Partial Public Class GetIncentiveEvaluationReq
    End Class
    
    ''' <summary>
    ''' Target of GetIncentiveEvaluationResponse1 with only base members.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Public Class GetIncentiveEvaluationResponseType
        Inherits AbstractResponseType
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Partial Public Class GetMobileStatusReq
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Partial Public Class GetPalDetailsReq
    End Class
    
    ''' <summary>
    ''' Request type with no own members; only inherited request members are written.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Public Class GetRecurringPaymentsProfileDetailsRequestType
        Inherits AbstractRequestType
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Partial Public Class InitiateRecoupReq
    End Class
    
    ''' <summary>
    ''' Body of InitiateRecoupResponse; inherited members only.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Public Class InitiateRecoupResponseType
        Inherits AbstractResponseType
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Partial Public Class ManagePendingTransactionStatusReq
    End Class
    
    ''' <summary>
    ''' Content of ManagePendingTransactionStatusResponse, holding only base values.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Public Class ManagePendingTransactionStatusResponseType
        Inherits AbstractResponseType
    End Class
    
    ''' <summary>
    ''' Request type with no own members; it carries only what AbstractRequestType declares.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Public Class ManageRecurringPaymentsProfileStatusRequestType
        Inherits AbstractRequestType
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Partial Public Class MassPayReq
    End Class
    
    ''' <summary>
    ''' Read from MassPayResponse; inherited members only.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Public Class MassPayResponseType
        Inherits AbstractResponseType
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Partial Public Class RefundTransactionReq
    End Class
    
    ''' <summary>
    ''' Body type for RefundTransactionResponse; nothing beyond the base type is kept.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Public Class RefundTransactionResponseType
        Inherits AbstractResponseType
    End Class
    
    ''' <summary>
    ''' Request type with no own members of its own to send.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Public Class ReverseTransactionRequestType
        Inherits AbstractRequestType
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Partial Public Class SetAccessPermissionsReq
    End Class
    
    ''' <summary>
    ''' Receives SetAccessPermissionsResponse; only base members are read.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Public Class SetAccessPermissionsResponseType
        Inherits AbstractResponseType
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Partial Public Class SetAuthFlowParamReq
    End Class
    
    ''' <summary>
    ''' Content of SetAuthFlowParamResponse with inherited members only.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Public Class SetAuthFlowParamResponseType
        Inherits AbstractResponseType
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Partial Public Class SetCustomerBillingAgreementReq
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Partial Public Class SetExpressCheckoutReq
    End Class
    
    ''' <summary>
    ''' Body of SetExpressCheckoutResponse; only AbstractResponseType's members are filled.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Public Class SetExpressCheckoutResponseType
        Inherits AbstractResponseType
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Partial Public Class SetMobileCheckoutReq
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Partial Public Class UpdateAccessPermissionsReq
    End Class
    
    ''' <summary>
    ''' Target of UpdateAccessPermissionsResponse1; inherited members only.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Public Class UpdateAccessPermissionsResponseType
        Inherits AbstractResponseType
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Partial Public Class UpdateAuthorizationReq
    End Class
    
    ''' <summary>
    ''' Request type with no own members; only inherited request members serialize.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Public Class UpdateRecurringPaymentsProfileRequestType
        Inherits AbstractRequestType
    End Class
    
End Namespace
