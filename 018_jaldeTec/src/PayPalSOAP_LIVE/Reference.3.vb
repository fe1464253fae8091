Option Strict On
Option Explicit On


Namespace PayPalSOAP_LIVE
    
    ''' <summary>
    ''' XmlSerializer recognizes only the derived types that an XmlInclude names here. A reply whose
    ''' xsi:type names an unlisted class fails to deserialize wherever AbstractResponseType is the
    ''' declared type, so every new reply class needs its own line in this list.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:apis:eBLBaseComponents"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ExternalRememberMeOptOutResponseType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ReverseTransactionResponseType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(GetPalDetailsResponseType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(UpdateRecurringPaymentsProfileResponseType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(BillOutstandingAmountResponseType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ManageRecurringPaymentsProfileStatusResponseType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(GetRecurringPaymentsProfileDetailsResponseType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(CreateRecurringPaymentsProfileResponseType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(DoNonReferencedCreditResponseType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(DoReferenceTransactionResponseType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(CreateBillingAgreementResponseType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(GetBillingAgreementCustomerDetailsResponseType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(SetCustomerBillingAgreementResponseType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(GetBalanceResponseType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(DoMobileCheckoutPaymentResponseType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(SetMobileCheckoutResponseType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(GetMobileStatusResponseType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(CreateMobilePaymentResponseType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(UpdateAuthorizationResponseType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(DoAuthorizationResponseType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(DoUATPAuthorizationResponseType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(DoVoidResponseType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(DoReauthorizationResponseType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(DoCaptureResponseType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(DoCancelResponseType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(DoDirectPaymentResponseType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ManagePendingTransactionStatusResponseType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(DoExpressCheckoutPaymentResponseType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(DoUATPExpressCheckoutPaymentResponseType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(GetExpressCheckoutDetailsResponseType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ExecuteCheckoutOperationsResponseType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(SetExpressCheckoutResponseType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(GetIncentiveEvaluationResponseType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(GetAccessPermissionDetailsResponseType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(UpdateAccessPermissionsResponseType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(SetAccessPermissionsResponseType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(GetAuthDetailsResponseType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(SetAuthFlowParamResponseType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(GetBoardingDetailsResponseType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(EnterBoardingResponseType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(AddressVerifyResponseType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(BAUpdateResponseType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(MassPayResponseType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(TransactionSearchResponseType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(BillUserResponseType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(GetTransactionDetailsResponseType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(CancelRecoupResponseType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(CompleteRecoupResponseType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(InitiateRecoupResponseType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(RefundTransactionResponseType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(BMButtonSearchResponseType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(BMGetInventoryResponseType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(BMSetInventoryResponseType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(BMGetButtonDetailsResponseType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(BMManageButtonStatusResponseType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(BMUpdateButtonResponseType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(BMCreateButtonResponseType))>  _
    Public MustInherit Class AbstractResponseType
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Backing store for Timestamp. It keeps the default Date until the Timestamp setter
        ''' assigns it, whether the caller assigns it in code or XmlSerializer assigns it while
        ''' reading a Timestamp element.
        ''' </summary>
        Private timestampField As Date
        
        ''' <summary>
        ''' Starts False, so a reply object built in code writes no Timestamp element until
        ''' TimestampSpecified is set True. This flag and timestampField are changed separately, and
        ''' nothing here keeps them in step.
        ''' </summary>
        Private timestampFieldSpecified As Boolean
        
        ''' <summary>
        ''' Stores the Ack value. Ack has no Specified companion, so whether its element is written
        ''' depends on nothing but this field.
        ''' </summary>
        Private ackField As AckCodeType
        
        ''' <summary>
        ''' Holds the CorrelationID text exactly as received. A reply without that element leaves it
        ''' Nothing, and a Nothing string is left out when the object is written back out.
        ''' </summary>
        Private correlationIDField As String
        
        ''' <summary>
        ''' Holds the Errors array as one reference. The property hands out this same array, so
        ''' changing an entry in place raises no PropertyChanged; only assigning a whole new array
        ''' does.
        ''' </summary>
        Private errorsField() As ErrorType
        
        ''' <summary>
        ''' Version and Build are plain strings with no format check. Whatever text the reply
        ''' carries is stored as given, and an absent element leaves Nothing.
        ''' </summary>
        Private versionField As String
        
        Private buildField As String
        
        ''' <summary>
        ''' Holds the single unmatched element captured through Any, or Nothing when the reply
        ''' carried none.
        ''' </summary>
        Private anyField As System.Xml.XmlElement
        
        ''' <summary>
        ''' Order fixes each element's place in the sequence, and once one element member of a class
        ''' uses it, every element member must. Base members come before a subclass's members, which
        ''' is why each subclass numbers its own elements from 0 again.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property Timestamp() As Date
            Get
                ' While TimestampSpecified is False this returns the default Date (year 1, January
                ' 1), not a received value, so check the flag before using it.
                Return Me.timestampField
            End Get
            Set
                ' Assigning Timestamp does not touch TimestampSpecified, so a value set in code is
                ' not written until the flag is also set True. The two assignments can come in
                ' either order, as long as both happen before serializing.
                Me.timestampField = value
                ' The field is stored before the event is raised, so a handler that reads the
                ' property back sees the new value. Every setter in these classes keeps this
                ' order.
                Me.RaisePropertyChanged("Timestamp")
            End Set
        End Property
        
        ''' <summary>
        ''' XmlSerializer pairs this flag with Timestamp by name. Timestamp is written only while
        ''' this is True, and reading a reply sets it True only when a Timestamp element was
        ''' present. Date is a value type, so this flag is the only way to tell a missing timestamp
        ''' from a default Date. Renaming either property breaks the pairing.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property TimestampSpecified() As Boolean
            Get
                Return Me.timestampFieldSpecified
            End Get
            Set
                ' Setting this True while Timestamp still holds its default writes that default
                ' Date, year 1, January 1, as the Timestamp element.
                Me.timestampFieldSpecified = value
                ' The event names TimestampSpecified, not Timestamp, so a view bound only to
                ' Timestamp is not told when the flag changes.
                Me.RaisePropertyChanged("TimestampSpecified")
            End Set
        End Property
        
        ''' <summary>
        ''' Ack is the second element of the base sequence, after Timestamp and before
        ''' CorrelationID. No Namespace is set here, so it takes the eBLBaseComponents namespace of
        ''' the class that declares it, even inside a PayPalAPI subclass.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property Ack() As AckCodeType
            Get
                Return Me.ackField
            End Get
            Set
                Me.ackField = value
                Me.RaisePropertyChanged("Ack")
            End Set
        End Property
        
        ''' <summary>
        ''' CorrelationID is third in the base sequence. Like the other base members, it stays in
        ''' eBLBaseComponents whichever subclass the reply actually is.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property CorrelationID() As String
            Get
                Return Me.correlationIDField
            End Get
            Set
                Me.correlationIDField = value
                Me.RaisePropertyChanged("CorrelationID")
            End Set
        End Property
        
        ''' <summary>
        ''' A named XmlElement on an array makes each error a separate Errors element directly
        ''' inside the reply, with no wrapper element around the list.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("Errors", Order:=3)>  _
        Public Property Errors() As ErrorType()
            Get
                ' Returns the stored array itself, not a copy, so a caller that writes into it
                ' changes this reply's data. A reply object built in code starts with Nothing
                ' here, so check for Nothing before reading Length or looping.
                Return Me.errorsField
            End Get
            Set
                ' Assigning Nothing or an empty array both write no Errors elements at all, so the
                ' two cases look the same in the written XML.
                Me.errorsField = value
                Me.RaisePropertyChanged("Errors")
            End Set
        End Property
        
        ''' <summary>
        ''' Version is the fifth element of the base sequence, between the Errors elements and
        ''' Build.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property Version() As String
            Get
                Return Me.versionField
            End Get
            Set
                Me.versionField = value
                Me.RaisePropertyChanged("Version")
            End Set
        End Property
        
        ''' <summary>
        ''' Build follows Version. Both are read as text, so a reply that leaves out either one
        ''' gives Nothing rather than an empty string.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>  _
        Public Property Build() As String
            Get
                Return Me.buildField
            End Get
            Set
                Me.buildField = value
                Me.RaisePropertyChanged("Build")
            End Set
        End Property
        
        ''' <summary>
        ''' Catches an unqualified element that matches no other member of the reply. The property
        ''' holds a single XmlElement, not an array, so only one such element can be kept.
        ''' </summary>
        <System.Xml.Serialization.XmlAnyElementAttribute([Namespace]:="", Order:=6)>  _
        Public Property Any() As System.Xml.XmlElement
            Get
                ' Returns Nothing when no unmatched unqualified element arrived. An unmatched
                ' element in some other namespace is not stored here at all, because the attribute
                ' restricts capture to the empty namespace.
                Return Me.anyField
            End Get
            Set
                ' An element assigned here is written as the last element of the base sequence. If
                ' a second unmatched element arrives while reading, this single property cannot
                ' hold both.
                Me.anyField = value
                Me.RaisePropertyChanged("Any")
            End Set
        End Property
        
        ''' <summary>
        ''' Handlers run on whichever thread assigns the property. Nothing here moves the call to a
        ''' UI thread.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Raised on every assignment, even one that stores the same value. It also fires while
        ''' XmlSerializer fills a new object through these setters, though no handler can be
        ''' attached at that point.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' The name must match the property exactly, because bound views compare this string; a
            ' misspelled name updates nothing.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Declares no elements of its own, so this reply carries only the common fields of
    ''' AbstractResponseType, such as Ack and Errors.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Public Class ExternalRememberMeOptOutResponseType
        Inherits AbstractResponseType
    End Class
    
    ''' <summary>
    ''' Adds one details element to the common base fields. XmlType puts this class in the PayPalAPI
    ''' namespace, so an xsi:type that names it must use that namespace, while its inherited base
    ''' elements stay in eBLBaseComponents.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Public Class ReverseTransactionResponseType
        Inherits AbstractResponseType
        
        ''' <summary>
        ''' Stays Nothing until it is assigned or the details element is read. A reply without that
        ''' element, for instance one carrying only Errors, leaves it Nothing, so check Ack and
        ''' Errors before using it.
        ''' </summary>
        Private reverseTransactionResponseDetailsField As ReverseTransactionResponseDetailsType
        
        ''' <summary>
        ''' This element is in the eBLBaseComponents namespace while the class is in PayPalAPI. An
        ''' element that arrives in any other namespace is not matched, and the property stays
        ''' Nothing without an error.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute([Namespace]:="urn:ebay:apis:eBLBaseComponents", Order:=0)>  _
        Public Property ReverseTransactionResponseDetails() As ReverseTransactionResponseDetailsType
            Get
                ' Returns the stored object itself. Changing one of its members does not pass
                ' through this setter, so no PropertyChanged for ReverseTransactionResponseDetails
                ' is raised on this reply.
                Return Me.reverseTransactionResponseDetailsField
            End Get
            Set
                Me.reverseTransactionResponseDetailsField = value
                Me.RaisePropertyChanged("ReverseTransactionResponseDetails")
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Adds two text elements to the base fields, Pal and then Locale. Neither sets a Namespace, so
    ''' both are matched in the class's own PayPalAPI namespace.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Public Class GetPalDetailsResponseType
        Inherits AbstractResponseType
        
        ''' <summary>
        ''' Pal text as received, with no trimming or checking.
        ''' </summary>
        Private palField As String
        
        ''' <summary>
        ''' Locale text as received. Nothing here maps or validates it, so any string the reply
        ''' sends is kept.
        ''' </summary>
        Private localeField As String
        
        ''' <summary>
        ''' A missing Pal or Locale element leaves Nothing, and an empty element gives an empty
        ''' string, so callers have to handle both.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property Pal() As String
            Get
                Return Me.palField
            End Get
            Set
                Me.palField = value
                Me.RaisePropertyChanged("Pal")
            End Set
        End Property
        
        ''' <summary>
        ''' Order 1 writes Locale after Pal. Both follow every inherited base element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property Locale() As String
            Get
                Return Me.localeField
            End Get
            Set
                Me.localeField = value
                Me.RaisePropertyChanged("Locale")
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Same shape as ReverseTransactionResponseType: one details element in eBLBaseComponents,
    ''' written after the base fields, where Nothing means the element was absent.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Public Class UpdateRecurringPaymentsProfileResponseType
        Inherits AbstractResponseType
        
        Private updateRecurringPaymentsProfileResponseDetailsField As UpdateRecurringPaymentsProfileResponseDetailsType
        
        ''' <summary>
        ''' The Namespace must match the reply exactly. An
        ''' UpdateRecurringPaymentsProfileResponseDetails element in the class's own PayPalAPI
        ''' namespace would not bind to this property.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute([Namespace]:="urn:ebay:apis:eBLBaseComponents", Order:=0)>  _
        Public Property UpdateRecurringPaymentsProfileResponseDetails() As UpdateRecurringPaymentsProfileResponseDetailsType
            Get
                Return Me.updateRecurringPaymentsProfileResponseDetailsField
            End Get
            Set
                Me.updateRecurringPaymentsProfileResponseDetailsField = value
                ' The event fires only when the whole details object is replaced, not when a
                ' member inside it changes.
                Me.RaisePropertyChanged("UpdateRecurringPaymentsProfileResponseDetails")
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Carries a single details element in eBLBaseComponents on top of the base fields. Nothing in
    ''' the property means the reply had no such element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Public Class BillOutstandingAmountResponseType
        Inherits AbstractResponseType
        
        Private billOutstandingAmountResponseDetailsField As BillOutstandingAmountResponseDetailsType
        
        <System.Xml.Serialization.XmlElementAttribute([Namespace]:="urn:ebay:apis:eBLBaseComponents", Order:=0)>  _
        Public Property BillOutstandingAmountResponseDetails() As BillOutstandingAmountResponseDetailsType
            Get
                ' Returns the same details object on every call until it is replaced, so callers
                ' share one instance.
                Return Me.billOutstandingAmountResponseDetailsField
            End Get
            Set
                Me.billOutstandingAmountResponseDetailsField = value
                Me.RaisePropertyChanged("BillOutstandingAmountResponseDetails")
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' One details element in eBLBaseComponents is its only addition to the base fields. Its setter
    ''' raises PropertyChanged only when the whole details object is swapped.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Public Class ManageRecurringPaymentsProfileStatusResponseType
        Inherits AbstractResponseType
        
        Private manageRecurringPaymentsProfileStatusResponseDetailsField As ManageRecurringPaymentsProfileStatusResponseDetailsType
        
        <System.Xml.Serialization.XmlElementAttribute([Namespace]:="urn:ebay:apis:eBLBaseComponents", Order:=0)>  _
        Public Property ManageRecurringPaymentsProfileStatusResponseDetails() As ManageRecurringPaymentsProfileStatusResponseDetailsType
            Get
                ' Nothing here unless the reply contained
                ' ManageRecurringPaymentsProfileStatusResponseDetails in the eBLBaseComponents
                ' namespace.
                Return Me.manageRecurringPaymentsProfileStatusResponseDetailsField
            End Get
            Set
                Me.manageRecurringPaymentsProfileStatusResponseDetailsField = value
                Me.RaisePropertyChanged("ManageRecurringPaymentsProfileStatusResponseDetails")
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Adds a single details element to the base fields, matched in eBLBaseComponents rather than
    ''' in the class's PayPalAPI namespace.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Public Class GetRecurringPaymentsProfileDetailsResponseType
        Inherits AbstractResponseType
        
        Private getRecurringPaymentsProfileDetailsResponseDetailsField As GetRecurringPaymentsProfileDetailsResponseDetailsType
        
        <System.Xml.Serialization.XmlElementAttribute([Namespace]:="urn:ebay:apis:eBLBaseComponents", Order:=0)>  _
        Public Property GetRecurringPaymentsProfileDetailsResponseDetails() As GetRecurringPaymentsProfileDetailsResponseDetailsType
            Get
                ' Returns the stored reference. Check it for Nothing first, because a reply that
                ' lacks the details element still deserializes without error.
                Return Me.getRecurringPaymentsProfileDetailsResponseDetailsField
            End Get
            Set
                Me.getRecurringPaymentsProfileDetailsResponseDetailsField = value
                Me.RaisePropertyChanged("GetRecurringPaymentsProfileDetailsResponseDetails")
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' One details element in eBLBaseComponents, written after the base fields. A reply object
    ''' built in code writes no details element while this stays Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Public Class CreateRecurringPaymentsProfileResponseType
        Inherits AbstractResponseType
        
        Private createRecurringPaymentsProfileResponseDetailsField As CreateRecurringPaymentsProfileResponseDetailsType
        
        <System.Xml.Serialization.XmlElementAttribute([Namespace]:="urn:ebay:apis:eBLBaseComponents", Order:=0)>  _
        Public Property CreateRecurringPaymentsProfileResponseDetails() As CreateRecurringPaymentsProfileResponseDetailsType
            Get
                ' Hands back the stored details object itself; edits made through it are not
                ' reported by PropertyChanged on this reply.
                Return Me.createRecurringPaymentsProfileResponseDetailsField
            End Get
            Set
                Me.createRecurringPaymentsProfileResponseDetailsField = value
                Me.RaisePropertyChanged("CreateRecurringPaymentsProfileResponseDetails")
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Adds a single details element in eBLBaseComponents to the base fields. It has no other
    ''' members of its own.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Public Class DoNonReferencedCreditResponseType
        Inherits AbstractResponseType
        
        Private doNonReferencedCreditResponseDetailsField As DoNonReferencedCreditResponseDetailsType
        
        <System.Xml.Serialization.XmlElementAttribute([Namespace]:="urn:ebay:apis:eBLBaseComponents", Order:=0)>  _
        Public Property DoNonReferencedCreditResponseDetails() As DoNonReferencedCreditResponseDetailsType
            Get
                ' Nothing when the reply had no DoNonReferencedCreditResponseDetails element in
                ' the expected namespace.
                Return Me.doNonReferencedCreditResponseDetailsField
            End Get
            Set
                Me.doNonReferencedCreditResponseDetailsField = value
                Me.RaisePropertyChanged("DoNonReferencedCreditResponseDetails")
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Adds two elements: the details element in eBLBaseComponents, then FMFDetails in PayPalAPI.
    ''' The class mixes the two namespaces, so each element must arrive in its own namespace to
    ''' bind.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Public Class DoReferenceTransactionResponseType
        Inherits AbstractResponseType
        
        Private doReferenceTransactionResponseDetailsField As DoReferenceTransactionResponseDetailsType
        
        ''' <summary>
        ''' With no Namespace given, this element takes the class's PayPalAPI namespace. The details
        ''' element before it is in eBLBaseComponents.
        ''' </summary>
        Private fMFDetailsField As FMFDetailsType
        
        ''' <summary>
        ''' Order 0 puts the details element first among this class's own elements, ahead of
        ''' FMFDetails.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute([Namespace]:="urn:ebay:apis:eBLBaseComponents", Order:=0)>  _
        Public Property DoReferenceTransactionResponseDetails() As DoReferenceTransactionResponseDetailsType
            Get
                Return Me.doReferenceTransactionResponseDetailsField
            End Get
            Set
                Me.doReferenceTransactionResponseDetailsField = value
                Me.RaisePropertyChanged("DoReferenceTransactionResponseDetails")
            End Set
        End Property
        
        ''' <summary>
        ''' Order 1 writes FMFDetails after the details element. Either property may be Nothing on
        ''' its own, because each element is matched separately.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property FMFDetails() As FMFDetailsType
            Get
                Return Me.fMFDetailsField
            End Get
            Set
                Me.fMFDetailsField = value
                Me.RaisePropertyChanged("FMFDetails")
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Adds one text element, BillingAgreementID, in the class's PayPalAPI namespace.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Public Class CreateBillingAgreementResponseType
        Inherits AbstractResponseType
        
        Private billingAgreementIDField As String
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property BillingAgreementID() As String
            Get
                ' Nothing when the reply had no BillingAgreementID element; an empty element gives
                ' an empty string instead.
                Return Me.billingAgreementIDField
            End Get
            Set
                Me.billingAgreementIDField = value
                Me.RaisePropertyChanged("BillingAgreementID")
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' A single details element in eBLBaseComponents is this class's only addition to the base
    ''' fields.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Public Class GetBillingAgreementCustomerDetailsResponseType
        Inherits AbstractResponseType
        
        Private getBillingAgreementCustomerDetailsResponseDetailsField As GetBillingAgreementCustomerDetailsResponseDetailsType
        
        <System.Xml.Serialization.XmlElementAttribute([Namespace]:="urn:ebay:apis:eBLBaseComponents", Order:=0)>  _
        Public Property GetBillingAgreementCustomerDetailsResponseDetails() As GetBillingAgreementCustomerDetailsResponseDetailsType
            Get
                ' Returns the stored reference, which is Nothing until assigned or read from the
                ' reply.
                Return Me.getBillingAgreementCustomerDetailsResponseDetailsField
            End Get
            Set
                Me.getBillingAgreementCustomerDetailsResponseDetailsField = value
                Me.RaisePropertyChanged("GetBillingAgreementCustomerDetailsResponseDetails")
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Adds one Token text element in PayPalAPI. SetMobileCheckoutResponseType has a Token of the
    ''' same shape, but the two classes share no code below AbstractResponseType.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Public Class SetCustomerBillingAgreementResponseType
        Inherits AbstractResponseType
        
        Private tokenField As String
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property Token() As String
            Get
                ' Token text as received; Nothing when the reply carried none.
                Return Me.tokenField
            End Get
            Set
                Me.tokenField = value
                Me.RaisePropertyChanged("Token")
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Adds Balance, BalanceTimeStamp and repeated BalanceHoldings elements to the base fields, in
    ''' that order and all in PayPalAPI.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Public Class GetBalanceResponseType
        Inherits AbstractResponseType
        
        ''' <summary>
        ''' Nothing when the reply had no Balance element, so check it before reading its members.
        ''' </summary>
        Private balanceField As BasicAmountType
        
        ''' <summary>
        ''' Starts as the default Date and keeps that value when the reply omits BalanceTimeStamp.
        ''' </summary>
        Private balanceTimeStampField As Date
        
        ''' <summary>
        ''' Holds the BalanceHoldings array as one reference. It starts as Nothing on an object
        ''' built in code.
        ''' </summary>
        Private balanceHoldingsField() As BasicAmountType
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property Balance() As BasicAmountType
            Get
                ' Returns the stored Balance object itself. Changing its members does not raise
                ' PropertyChanged here.
                Return Me.balanceField
            End Get
            Set
                Me.balanceField = value
                Me.RaisePropertyChanged("Balance")
            End Set
        End Property
        
        ''' <summary>
        ''' Unlike Timestamp, this Date has no Specified companion. It is always written, and a
        ''' reply without it leaves the default Date, so a missing balance time cannot be told
        ''' apart.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property BalanceTimeStamp() As Date
            Get
                Return Me.balanceTimeStampField
            End Get
            Set
                Me.balanceTimeStampField = value
                Me.RaisePropertyChanged("BalanceTimeStamp")
            End Set
        End Property
        
        ''' <summary>
        ''' Each holding arrives as a repeated BalanceHoldings element with no wrapper, the same
        ''' layout as Errors.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("BalanceHoldings", Order:=2)>  _
        Public Property BalanceHoldings() As BasicAmountType()
            Get
                ' Returns the stored array, not a copy. Writing into it changes this reply's data
                ' without any event.
                Return Me.balanceHoldingsField
            End Get
            Set
                ' Assigning Nothing or an empty array both write no BalanceHoldings elements.
                Me.balanceHoldingsField = value
                Me.RaisePropertyChanged("BalanceHoldings")
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Adds a single details element in eBLBaseComponents to the base fields.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Public Class DoMobileCheckoutPaymentResponseType
        Inherits AbstractResponseType
        
        Private doMobileCheckoutPaymentResponseDetailsField As DoMobileCheckoutPaymentResponseDetailsType
        
        <System.Xml.Serialization.XmlElementAttribute([Namespace]:="urn:ebay:apis:eBLBaseComponents", Order:=0)>  _
        Public Property DoMobileCheckoutPaymentResponseDetails() As DoMobileCheckoutPaymentResponseDetailsType
            Get
                ' Nothing until assigned or read from a DoMobileCheckoutPaymentResponseDetails
                ' element in eBLBaseComponents.
                Return Me.doMobileCheckoutPaymentResponseDetailsField
            End Get
            Set
                Me.doMobileCheckoutPaymentResponseDetailsField = value
                Me.RaisePropertyChanged("DoMobileCheckoutPaymentResponseDetails")
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Adds one Token text element in PayPalAPI. It has the same shape as the Token on
    ''' SetCustomerBillingAgreementResponseType, but the two are kept separately.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Public Class SetMobileCheckoutResponseType
        Inherits AbstractResponseType
        
        Private tokenField As String
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property Token() As String
            Get
                ' Token text as received; Nothing when the reply carried none.
                Return Me.tokenField
            End Get
            Set
                Me.tokenField = value
                Me.RaisePropertyChanged("Token")
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Adds three elements declared as xs:integer: IsActivated, IsPasswordSet and PaymentPending,
    ''' written in that order. All three are held as strings.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Public Class GetMobileStatusResponseType
        Inherits AbstractResponseType
        
        ''' <summary>
        ''' Each of these three fields keeps the received text or Nothing. None is converted to a
        ''' number here.
        ''' </summary>
        Private isActivatedField As String
        
        Private isPasswordSetField As String
        
        Private paymentPendingField As String
        
        ''' <summary>
        ''' The element is xs:integer, which has no size limit, so XmlSerializer maps it to String.
        ''' The received digits are kept as text and never parsed here. Callers convert them
        ''' themselves and must handle Nothing when the element is absent.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="integer", Order:=0)>  _
        Public Property IsActivated() As String
            Get
                Return Me.isActivatedField
            End Get
            Set
                Me.isActivatedField = value
                Me.RaisePropertyChanged("IsActivated")
            End Set
        End Property
        
        ''' <summary>
        ''' IsPasswordSet uses the same xs:integer-as-text mapping as IsActivated, so callers parse
        ''' it themselves and must handle Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="integer", Order:=1)>  _
        Public Property IsPasswordSet() As String
            Get
                Return Me.isPasswordSetField
            End Get
            Set
                Me.isPasswordSetField = value
                Me.RaisePropertyChanged("IsPasswordSet")
            End Set
        End Property
        
        ''' <summary>
        ''' PaymentPending is the last of the three integer-as-text elements, at Order 2.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="integer", Order:=2)>  _
        Public Property PaymentPending() As String
            Get
                Return Me.paymentPendingField
            End Get
            Set
                Me.paymentPendingField = value
                Me.RaisePropertyChanged("PaymentPending")
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Like ExternalRememberMeOptOutResponseType, this reply consists only of the common base
    ''' fields.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Public Class CreateMobilePaymentResponseType
        Inherits AbstractResponseType
    End Class
    
    ''' <summary>
    ''' Holds the same TransactionID and AuthorizationInfo elements as DoAuthorizationResponseType,
    ''' but the two classes share nothing below AbstractResponseType. A change to one does not reach
    ''' the other.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Public Class UpdateAuthorizationResponseType
        Inherits AbstractResponseType
        
        ''' <summary>
        ''' TransactionID is stored as plain text. AuthorizationInfo holds a reference to the object
        ''' read from the reply, or Nothing.
        ''' </summary>
        Private transactionIDField As String
        
        Private authorizationInfoField As AuthorizationInfoType
        
        ''' <summary>
        ''' No Namespace is set, so TransactionID is matched in the class's PayPalAPI namespace,
        ''' while AuthorizationInfo after it is in eBLBaseComponents.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property TransactionID() As String
            Get
                Return Me.transactionIDField
            End Get
            Set
                Me.transactionIDField = value
                Me.RaisePropertyChanged("TransactionID")
            End Set
        End Property
        
        ''' <summary>
        ''' Order 1 writes AuthorizationInfo after TransactionID. Each may be Nothing on its own
        ''' when its element is absent.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute([Namespace]:="urn:ebay:apis:eBLBaseComponents", Order:=1)>  _
        Public Property AuthorizationInfo() As AuthorizationInfoType
            Get
                Return Me.authorizationInfoField
            End Get
            Set
                Me.authorizationInfoField = value
                Me.RaisePropertyChanged("AuthorizationInfo")
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' The XmlInclude here is what lets XmlSerializer accept DoUATPAuthorizationResponseType where
    ''' this class is the declared type. That type is also listed on AbstractResponseType for the
    ''' base-typed case.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:api:PayPalAPI"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(DoUATPAuthorizationResponseType))>  _
    Public Class DoAuthorizationResponseType
        Inherits AbstractResponseType
        
        ''' <summary>
        ''' Backs four elements, TransactionID, Amount, AuthorizationInfo and MsgSubID. Through the
        ''' XmlInclude, a DoUATPAuthorizationResponseType reply also carries these members, because
        ''' that type must derive from this class.
        ''' </summary>
        Private transactionIDField As String
        
        Private amountField As BasicAmountType
        
        Private authorizationInfoField As AuthorizationInfoType
        
        Private msgSubIDField As String
        
        ''' <summary>
        ''' TransactionID comes first among this class's own elements and is matched in PayPalAPI.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property TransactionID() As String
            Get
                Return Me.transactionIDField
            End Get
            Set
                Me.transactionIDField = value
                Me.RaisePropertyChanged("TransactionID")
            End Set
        End Property
        
        ''' <summary>
        ''' Amount is a BasicAmountType object in PayPalAPI. It is Nothing when the reply has no
        ''' Amount element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property Amount() As BasicAmountType
            Get
                Return Me.amountField
            End Get
            Set
                Me.amountField = value
                Me.RaisePropertyChanged("Amount")
            End Set
        End Property
        
        ''' <summary>
        ''' Only AuthorizationInfo sets eBLBaseComponents. The other three elements of this class
        ''' stay in PayPalAPI, so a reply must use both namespaces.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute([Namespace]:="urn:ebay:apis:eBLBaseComponents", Order:=2)>  _
        Public Property AuthorizationInfo() As AuthorizationInfoType
            Get
                Return Me.authorizationInfoField
            End Get
            Set
                Me.authorizationInfoField = value
                Me.RaisePropertyChanged("AuthorizationInfo")
            End Set
        End Property
        
        ''' <summary>
        ''' MsgSubID has Order 3 and is this class's last element. It is text as received, or
        ''' Nothing when absent.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property MsgSubID() As String
            Get
                Return Me.msgSubIDField
            End Get
            Set
                Me.msgSubIDField = value
                Me.RaisePropertyChanged("MsgSubID")
            End Set
        End Property
    End Class
    
End Namespace
