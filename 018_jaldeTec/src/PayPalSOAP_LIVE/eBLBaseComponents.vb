Option Strict Off
Option Explicit On


Namespace PayPalSOAP_LIVE
    
    ''' <summary>
    ''' Base of every request type. Only Version is sent; the service answers in the API version named here.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:apis:eBLBaseComponents")>  _
    Public MustInherit Class AbstractRequestType
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds the API version text. It stays Nothing until set, and a Nothing string is left out
        ''' of the written XML entirely, so a request built without assigning Version carries no
        ''' Version element.
        ''' </summary>
        Private versionField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property Version() As String
            Get
                Return Me.versionField
            End Get
            Set
                ' The field is written before the event is raised, so a handler that reads Version
                ' already sees the new value. No comparison with the old value is made, so
                ' assigning the same string again still raises PropertyChanged.
                Me.versionField = value
                Me.RaisePropertyChanged("Version")
            End Set
        End Property
        
        ''' <summary>
        ''' Declaring this event makes Visual Basic create a hidden delegate field named
        ''' PropertyChangedEvent. RaisePropertyChanged reads that field directly, and handlers added
        ''' with AddHandler are combined into it.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Protected so that derived request types can notify changes to their own properties
        ''' through the same event. The name passed must match the property name exactly, as every
        ''' setter here does, because bindings match on that string.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' The delegate is copied to a local before the test. If another thread removes the
            ' last handler between the test and the call, the invocation still runs on the copied
            ' list and never on Nothing.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            ' With no subscribers the field is Nothing and the sub does nothing. XmlSerializer
            ' constructs the object itself before calling setters, so no handler can be attached
            ' yet, and reading a message raises nothing observable.
            If (Not (propertyChanged) Is Nothing) Then
                ' The sender is Me, so one handler shared by many objects can tell which one
                ' changed. An exception thrown by a handler propagates out through the property
                ' setter that called this.
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    ''' <summary>
    ''' Details of one transaction. Only the parts the client reads are declared, and without Order, so the service's
    ''' other elements (PayerInfo, OfferCouponInfo ...) are skipped wherever they stand: with Order, Mono's XmlSerializer
    ''' stops reading a sequence at its first undeclared element. The same holds for the three info types below.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:apis:eBLBaseComponents")>  _
    Public Class PaymentTransactionType
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Stays Nothing when the response has no ReceiverInfo element, because the serializer
        ''' calls a setter only for elements it actually finds. Code reading ReceiverInfo.Receiver
        ''' must therefore test each level for Nothing.
        ''' </summary>
        Private receiverInfoField As ReceiverInfoType
        
        ''' <summary>
        ''' Also Nothing when PaymentInfo is absent. ParentTransactionID is reachable only through
        ''' this object, so a missing element and a missing parent ID look the same to a caller who
        ''' checks only the inner value.
        ''' </summary>
        Private paymentInfoField As PaymentInfoType
        
        ''' <summary>
        ''' Any property added here or in the three info types must also go without Order.
        ''' XmlSerializer refuses to build a serializer for a type in which some members carry Order
        ''' and others do not.
        ''' </summary>
        Private paymentItemInfoField As PaymentItemInfoType
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute()>  _
        Public Property ReceiverInfo() As ReceiverInfoType
            Get
                Return Me.receiverInfoField
            End Get
            Set
                ' Replacing the whole nested object raises ReceiverInfo here. Changing Receiver on
                ' the nested object later raises only that object's own event and not this one, so
                ' listeners on this object miss such inner edits.
                Me.receiverInfoField = value
                Me.RaisePropertyChanged("ReceiverInfo")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute()>  _
        Public Property PaymentInfo() As PaymentInfoType
            Get
                Return Me.paymentInfoField
            End Get
            Set
                ' Assigning Nothing also raises the event. Listeners must therefore expect
                ' PaymentInfo to become Nothing after a change notification, not only to be
                ' replaced by another object.
                Me.paymentInfoField = value
                Me.RaisePropertyChanged("PaymentInfo")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute()>  _
        Public Property PaymentItemInfo() As PaymentItemInfoType
            Get
                Return Me.paymentItemInfoField
            End Get
            Set
                ' Only the reference is stored. An object assigned here and also held elsewhere is
                ' shared, so edits made through either reference show up in both places.
                Me.paymentItemInfoField = value
                Me.RaisePropertyChanged("PaymentItemInfo")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            ' The same copy-then-test guard as in the request base class, repeated because each
            ' class declares its own event and its own hidden delegate field.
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
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:apis:eBLBaseComponents")>  _
    Public Class ReceiverInfoType
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The text of the Receiver element is stored as sent, with no format check. An empty
        ''' element yields an empty string, while a missing element leaves the field Nothing.
        ''' </summary>
        Private receiverField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute()>  _
        Public Property Receiver() As String
            Get
                Return Me.receiverField
            End Get
            Set
                Me.receiverField = value
                ' The string passed matches the property name, so a bound control refreshes
                ' Receiver alone and not the whole object.
                Me.RaisePropertyChanged("Receiver")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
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
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:apis:eBLBaseComponents")>  _
    Public Class PaymentInfoType
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Nothing when the element is absent, and an empty string when it is present but empty. A
        ''' caller asking whether a parent transaction exists should treat both cases as "no
        ''' parent", for example with String.IsNullOrEmpty.
        ''' </summary>
        Private parentTransactionIDField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute()>  _
        Public Property ParentTransactionID() As String
            Get
                Return Me.parentTransactionIDField
            End Get
            Set
                Me.parentTransactionIDField = value
                ' Raised after the store, like the other setters. No validation happens here, so
                ' any text, including whitespace, is accepted as an ID.
                Me.RaisePropertyChanged("ParentTransactionID")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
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
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:apis:eBLBaseComponents")>  _
    Public Class PaymentItemInfoType
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The invoice reference is kept exactly as the service wrote it, with no length or format
        ''' check. Comparisons against local invoice numbers are therefore ordinal text comparisons
        ''' unless the caller normalises first.
        ''' </summary>
        Private invoiceIDField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute()>  _
        Public Property InvoiceID() As String
            Get
                Return Me.invoiceIDField
            End Get
            Set
                Me.invoiceIDField = value
                ' Raising the event with the literal property name keeps bindings on InvoiceID in
                ' step with the stored text.
                Me.RaisePropertyChanged("InvoiceID")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    ''' <summary>
    ''' An amount as text with a dot as decimal separator, e.g. <GrossAmount currencyID="EUR">-12.50</GrossAmount>.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:apis:eBLBaseComponents")>  _
    Public Class BasicAmountType
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' An enum field starts at its first member, so an amount whose currencyID is never set is
        ''' written as currencyID="AED" rather than with the attribute left out. On reading, a code
        ''' that is not a member makes XmlSerializer throw instead of falling back to CustomCode.
        ''' </summary>
        Private currencyIDField As CurrencyCodeType
        
        ''' <summary>
        ''' The amount stays text, so nothing is rounded or converted here. Parse it with
        ''' CultureInfo.InvariantCulture: under a culture whose decimal mark is a comma, "-12.50"
        ''' treats the dot as a group separator and Decimal.Parse gives -1250.
        ''' </summary>
        Private valueField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property currencyID() As CurrencyCodeType
            Get
                Return Me.currencyIDField
            End Get
            Set
                Me.currencyIDField = value
                ' The name is passed in lower camel case to match the property exactly. Handlers
                ' that compare names case-sensitively must use "currencyID".
                Me.RaisePropertyChanged("currencyID")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlTextAttribute()>  _
        Public Property Value() As String
            Get
                ' Value is the element's character content, next to the currencyID attribute.
                ' Setting it to Nothing writes an element that carries only the attribute, and an
                ' empty element reads back as an empty string.
                Return Me.valueField
            End Get
            Set
                Me.valueField = value
                ' Changing the amount text and changing the currency raise two separate events. A
                ' listener that needs both to be consistent must wait until both setters have run.
                Me.RaisePropertyChanged("Value")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                ' The sender is the amount object itself. A parent holding several amounts can
                ' only tell them apart by reference.
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:apis:eBLBaseComponents")>  _
    Public Class ErrorType
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The Order values 0 to 4 on these five properties fix the element sequence for both
        ''' writing and reading. A new member needs an Order of its own, because XmlSerializer
        ''' rejects a type in which only some members carry one.
        ''' </summary>
        Private shortMessageField As String
        
        ''' <summary>
        ''' Stays Nothing if the service sends no LongMessage. Code that displays errors should fall
        ''' back to ShortMessage in that case.
        ''' </summary>
        Private longMessageField As String
        
        ''' <summary>
        ''' Kept as a String, so codes compare as text. "10004" and "010004" are different values
        ''' here, even though they are equal as numbers.
        ''' </summary>
        Private errorCodeField As String
        
        ''' <summary>
        ''' Defaults to Warning, the first member of SeverityCodeType, when no SeverityCode element
        ''' is read. A missing severity therefore cannot be told apart from a real Warning.
        ''' </summary>
        Private severityCodeField As SeverityCodeType
        
        ''' <summary>
        ''' Each ErrorParameters child element becomes one array item, in document order, with no
        ''' wrapping element around them. Each item is an ErrorParameterType, which declares no
        ''' members, so the parameters' content is not kept.
        ''' </summary>
        Private errorParametersField As ErrorParameterType()
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property ShortMessage() As String
            Get
                Return Me.shortMessageField
            End Get
            Set
                Me.shortMessageField = value
                Me.RaisePropertyChanged("ShortMessage")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property LongMessage() As String
            Get
                Return Me.longMessageField
            End Get
            Set
                Me.longMessageField = value
                Me.RaisePropertyChanged("LongMessage")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property ErrorCode() As String
            Get
                Return Me.errorCodeField
            End Get
            Set
                Me.errorCodeField = value
                Me.RaisePropertyChanged("ErrorCode")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property SeverityCode() As SeverityCodeType
            Get
                Return Me.severityCodeField
            End Get
            Set
                Me.severityCodeField = value
                Me.RaisePropertyChanged("SeverityCode")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("ErrorParameters", Order:=4)>  _
        Public Property ErrorParameters() As ErrorParameterType()
            Get
                Return Me.errorParametersField
            End Get
            Set
                ' The event fires only when the whole array is replaced. Writing into a single
                ' slot of the array changes the data without any notification.
                Me.errorParametersField = value
                Me.RaisePropertyChanged("ErrorParameters")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                ' The sender is the error entry itself. A handler watching a list of errors can
                ' locate the changed one by reference.
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    ''' <summary>
    ''' Declares no members. When an element of this type is read, XmlSerializer creates an empty
    ''' instance and passes every child element to its unknown-element handling, so none of that
    ''' data is retained.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:apis:eBLBaseComponents")>  _
    Public Class AddressType
    End Class
    
    ''' <summary>
    ''' Like AddressType, it has only the implicit public parameterless constructor that
    ''' XmlSerializer needs. Unlike the classes above, it is not marked Serializable and raises no
    ''' change events.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:apis:eBLBaseComponents")>  _
    Public Class AuthorizationInfoType
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:apis:eBLBaseComponents")>  _
    Public Class BillOutstandingAmountResponseDetailsType
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:apis:eBLBaseComponents")>  _
    Public Class BillingPeriodDetailsType
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:apis:eBLBaseComponents")>  _
    Public Class CreateRecurringPaymentsProfileResponseDetailsType
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:apis:eBLBaseComponents")>  _
    Public Class CreditCardDetailsType
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:apis:eBLBaseComponents")>  _
    Public Class DoMobileCheckoutPaymentResponseDetailsType
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:apis:eBLBaseComponents")>  _
    Public Class DoNonReferencedCreditResponseDetailsType
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:apis:eBLBaseComponents")>  _
    Public Class DoReferenceTransactionResponseDetailsType
    End Class
    
    ''' <summary>
    ''' ErrorType.ErrorParameters holds items of this type. Because it declares nothing, an error's
    ''' parameters are counted in that array but carry no readable values.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:apis:eBLBaseComponents")>  _
    Public Class ErrorParameterType
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:apis:eBLBaseComponents")>  _
    Public Class FMFDetailsType
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:apis:eBLBaseComponents")>  _
    Public Class GetBillingAgreementCustomerDetailsResponseDetailsType
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:apis:eBLBaseComponents")>  _
    Public Class GetRecurringPaymentsProfileDetailsResponseDetailsType
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:apis:eBLBaseComponents")>  _
    Public Class ManageRecurringPaymentsProfileStatusResponseDetailsType
    End Class
    
    ''' <summary>
    ''' An element typed as PayerInfoType deserializes to an empty object. Whatever details the
    ''' service sends under it are dropped during reading.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:apis:eBLBaseComponents")>  _
    Public Class PayerInfoType
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:apis:eBLBaseComponents")>  _
    Public Class PaymentDetailsItemType
    End Class
    
    ''' <summary>
    ''' No members are declared, so writing an instance produces an empty element in the
    ''' eBLBaseComponents namespace, and reading one discards its children.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:apis:eBLBaseComponents")>  _
    Public Class PaymentDetailsType
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:apis:eBLBaseComponents")>  _
    Public Class PaymentItemType
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:apis:eBLBaseComponents")>  _
    Public Class PersonNameType
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:apis:eBLBaseComponents")>  _
    Public Class RecurringPaymentsProfileDetailsType
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:apis:eBLBaseComponents")>  _
    Public Class SubscriptionInfoType
    End Class
    
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:apis:eBLBaseComponents")>  _
    Public Class ThreeDSecureRequestType
    End Class
    
    ''' <summary>
    ''' Like every memberless type in this group, it maps only the type name to the
    ''' eBLBaseComponents namespace. Adding properties here changes what is read and written for the
    ''' elements that use it.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:apis:eBLBaseComponents")>  _
    Public Class UserSelectedOptionType
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:apis:eBLBaseComponents")>  _
    Public Enum AckCodeType
        
        '''<remarks/>
        Success
        
        '''<remarks/>
        Failure
        
        '''<remarks/>
        Warning
        
        '''<remarks/>
        SuccessWithWarning
        
        '''<remarks/>
        FailureWithWarning
        
        '''<remarks/>
        PartialSuccess
        
        '''<remarks/>
        CustomCode
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:apis:eBLBaseComponents")>  _
    Public Enum SeverityCodeType
        
        '''<remarks/>
        Warning
        
        '''<remarks/>
        [Error]
        
        '''<remarks/>
        PartialFailure
        
        '''<remarks/>
        CustomCode
    End Enum
    
    ''' <summary>
    ''' ISO 4217 codes; the member name is the text on the wire (currencyID="EUR").
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:apis:eBLBaseComponents")>  _
    Public Enum CurrencyCodeType
        
        '''<remarks/>
        AED
        
        '''<remarks/>
        AFN
        
        '''<remarks/>
        ALL
        
        '''<remarks/>
        AMD
        
        '''<remarks/>
        ARS
        
        '''<remarks/>
        AUD
        
        '''<remarks/>
        AZN
        
        '''<remarks/>
        BAM
        
        '''<remarks/>
        BDT
        
        '''<remarks/>
        BGN
        
        '''<remarks/>
        BHD
        
        '''<remarks/>
        BND
        
        '''<remarks/>
        BOB
        
        '''<remarks/>
        BRL
        
        '''<remarks/>
        BWP
        
        '''<remarks/>
        BYN
        
        '''<remarks/>
        BZD
        
        '''<remarks/>
        CAD
        
        '''<remarks/>
        CDF
        
        '''<remarks/>
        CHF
        
        '''<remarks/>
        CLP
        
        '''<remarks/>
        CNY
        
        '''<remarks/>
        COP
        
        '''<remarks/>
        CRC
        
        '''<remarks/>
        CUP
        
        '''<remarks/>
        CZK
        
        '''<remarks/>
        DKK
        
        '''<remarks/>
        DOP
        
        '''<remarks/>
        DZD
        
        '''<remarks/>
        EGP
        
        '''<remarks/>
        ERN
        
        '''<remarks/>
        ETB
        
        '''<remarks/>
        EUR
        
        '''<remarks/>
        GBP
        
        '''<remarks/>
        GEL
        
        '''<remarks/>
        GTQ
        
        '''<remarks/>
        HKD
        
        '''<remarks/>
        HNL
        
        '''<remarks/>
        HRK
        
        '''<remarks/>
        HTG
        
        '''<remarks/>
        HUF
        
        '''<remarks/>
        IDR
        
        '''<remarks/>
        ILS
        
        '''<remarks/>
        INR
        
        '''<remarks/>
        IQD
        
        '''<remarks/>
        IRR
        
        '''<remarks/>
        ISK
        
        '''<remarks/>
        JMD
        
        '''<remarks/>
        JOD
        
        '''<remarks/>
        JPY
        
        '''<remarks/>
        KES
        
        '''<remarks/>
        KGS
        
        '''<remarks/>
        KHR
        
        '''<remarks/>
        KRW
        
        '''<remarks/>
        KWD
        
        '''<remarks/>
        KZT
        
        '''<remarks/>
        LAK
        
        '''<remarks/>
        LBP
        
        '''<remarks/>
        LKR
        
        '''<remarks/>
        LYD
        
        '''<remarks/>
        MAD
        
        '''<remarks/>
        MDL
        
        '''<remarks/>
        MKD
        
        '''<remarks/>
        MMK
        
        '''<remarks/>
        MNT
        
        '''<remarks/>
        MOP
        
        '''<remarks/>
        MXN
        
        '''<remarks/>
        MYR
        
        '''<remarks/>
        NGN
        
        '''<remarks/>
        NIO
        
        '''<remarks/>
        NOK
        
        '''<remarks/>
        NPR
        
        '''<remarks/>
        NZD
        
        '''<remarks/>
        OMR
        
        '''<remarks/>
        PAB
        
        '''<remarks/>
        PEN
        
        '''<remarks/>
        PHP
        
        '''<remarks/>
        PKR
        
        '''<remarks/>
        PLN
        
        '''<remarks/>
        PYG
        
        '''<remarks/>
        QAR
        
        '''<remarks/>
        RON
        
        '''<remarks/>
        RSD
        
        '''<remarks/>
        RUB
        
        '''<remarks/>
        RWF
        
        '''<remarks/>
        SAR
        
        '''<remarks/>
        SEK
        
        '''<remarks/>
        SGD
        
        '''<remarks/>
        SOS
        
        '''<remarks/>
        SYP
        
        '''<remarks/>
        THB
        
        '''<remarks/>
        TJS
        
        '''<remarks/>
        TMT
        
        '''<remarks/>
        TND
        
        '''<remarks/>
        [TRY]
        
        '''<remarks/>
        TTD
        
        '''<remarks/>
        TWD
        
        '''<remarks/>
        UAH
        
        '''<remarks/>
        USD
        
        '''<remarks/>
        UYU
        
        '''<remarks/>
        UZS
        
        '''<remarks/>
        VEF
        
        '''<remarks/>
        VND
        
        '''<remarks/>
        XAF
        
        '''<remarks/>
        XOF
        
        '''<remarks/>
        YER
        
        '''<remarks/>
        ZAR
        
        '''<remarks/>
        CustomCode
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:apis:eBLBaseComponents")>  _
    Public Enum PaymentTransactionClassCodeType
        
        '''<remarks/>
        All
        
        '''<remarks/>
        Sent
        
        '''<remarks/>
        Received
        
        '''<remarks/>
        MassPay
        
        '''<remarks/>
        MoneyRequest
        
        '''<remarks/>
        FundsAdded
        
        '''<remarks/>
        FundsWithdrawn
        
        '''<remarks/>
        Referral
        
        '''<remarks/>
        Fee
        
        '''<remarks/>
        Subscription
        
        '''<remarks/>
        Dividend
        
        '''<remarks/>
        Billpay
        
        '''<remarks/>
        Refund
        
        '''<remarks/>
        CurrencyConversions
        
        '''<remarks/>
        BalanceTransfer
        
        '''<remarks/>
        Reversal
        
        '''<remarks/>
        Shipping
        
        '''<remarks/>
        BalanceAffecting
        
        '''<remarks/>
        ECheck
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:apis:eBLBaseComponents")>  _
    Public Enum AutoBillType
        
        '''<remarks/>
        NoAutoBill
        
        '''<remarks/>
        AddToNextBilling
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:apis:eBLBaseComponents")>  _
    Public Enum FailedPaymentActionType
        
        '''<remarks/>
        CancelOnFailure
        
        '''<remarks/>
        ContinueOnFailure
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:apis:eBLBaseComponents")>  _
    Public Enum MerchantPullStatusCodeType
        
        '''<remarks/>
        Active
        
        '''<remarks/>
        Canceled
        
        '''<remarks/>
        Suspended
        
        '''<remarks/>
        Pending
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:apis:eBLBaseComponents")>  _
    Public Enum MobilePaymentCodeType
        
        '''<remarks/>
        P2P
        
        '''<remarks/>
        HardGoods
        
        '''<remarks/>
        Donation
        
        '''<remarks/>
        TransferToBank
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:apis:eBLBaseComponents")>  _
    Public Enum MobileRecipientCodeType
        
        '''<remarks/>
        PhoneNumber
        
        '''<remarks/>
        EmailAddress
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:apis:eBLBaseComponents")>  _
    Public Enum PaymentActionCodeType
        
        '''<remarks/>
        None
        
        '''<remarks/>
        Authorization
        
        '''<remarks/>
        Sale
        
        '''<remarks/>
        Order
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:apis:eBLBaseComponents")>  _
    Public Enum StatusChangeActionType
        
        '''<remarks/>
        Cancel
        
        '''<remarks/>
        Suspend
        
        '''<remarks/>
        Reactivate
    End Enum
    
End Namespace
