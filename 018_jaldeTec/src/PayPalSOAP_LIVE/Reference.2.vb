' Holds data types for a SOAP XML message format, each class mapping to one XML complex type in a
' shared namespace, with public properties backed by private fields. When XmlSerializer reads a
' document it creates each object and fills it through the property setters, and when it writes it
' walks the same properties in the sequence their Order attributes give. Every setter stores its
' value and then calls the class's own RaisePropertyChanged, so INotifyPropertyChanged listeners
' see each change. Some classes hold others by reference, so a response becomes a tree of these
' objects that share no state beyond those references.
Namespace PayPalSOAP_LIVE
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:apis:eBLBaseComponents")>  _
    Public Class PaymentTransactionSearchResultType
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The Order values on the ten properties below fix the sequence of child elements the
        ''' serializer writes, 0 through 9. Once one element member of a type has an Order,
        ''' XmlSerializer requires every element member to have one, so any new property added here
        ''' needs its own Order value.
        ''' </summary>
        Private timestampField As Date
        
        ''' <summary>
        ''' The time zone is kept as plain text, and nothing here parses it or relates it to the
        ''' Timestamp value.
        ''' </summary>
        Private timezoneField As String
        
        Private typeField As String
        
        Private payerField As String
        
        Private payerDisplayNameField As String
        
        ''' <summary>
        ''' The transaction ID is stored as given, with no check for format or uniqueness.
        ''' </summary>
        Private transactionIDField As String
        
        Private statusField As String
        
        ''' <summary>
        ''' The three amounts are held by reference as separate objects, and nothing here relates
        ''' gross, fee and net to one another.
        ''' </summary>
        Private grossAmountField As BasicAmountType
        
        Private feeAmountField As BasicAmountType
        
        Private netAmountField As BasicAmountType
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property Timestamp() As Date
            Get
                ' Timestamp is a non-nullable Date with no matching Specified flag, so the
                ' serializer writes it every time. An object whose Timestamp was never set writes
                ' Date's default value, midnight of year 1.
                Return Me.timestampField
            End Get
            Set
                Me.timestampField = value
                ' The name passed here must match the property name, because listeners compare it
                ' to find which property changed. Renaming the property without this literal
                ' leaves listeners waiting on a name that never fires. With no ElementName given,
                ' the XML element name also comes from the property name, so a rename changes the
                ' wire format too.
                Me.RaisePropertyChanged("Timestamp")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property Timezone() As String
            Get
                Return Me.timezoneField
            End Get
            Set
                Me.timezoneField = value
                Me.RaisePropertyChanged("Timezone")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property [Type]() As String
            Get
                Return Me.typeField
            End Get
            Set
                Me.typeField = value
                Me.RaisePropertyChanged("Type")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property Payer() As String
            Get
                Return Me.payerField
            End Get
            Set
                Me.payerField = value
                Me.RaisePropertyChanged("Payer")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property PayerDisplayName() As String
            Get
                Return Me.payerDisplayNameField
            End Get
            Set
                Me.payerDisplayNameField = value
                Me.RaisePropertyChanged("PayerDisplayName")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>  _
        Public Property TransactionID() As String
            Get
                Return Me.transactionIDField
            End Get
            Set
                Me.transactionIDField = value
                Me.RaisePropertyChanged("TransactionID")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=6)>  _
        Public Property Status() As String
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
                Me.RaisePropertyChanged("Status")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=7)>  _
        Public Property GrossAmount() As BasicAmountType
            Get
                Return Me.grossAmountField
            End Get
            Set
                ' Assigning a new amount object raises GrossAmount here. Changes made later inside
                ' that same amount object do not pass through this setter, so they raise nothing
                ' on this row.
                Me.grossAmountField = value
                Me.RaisePropertyChanged("GrossAmount")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=8)>  _
        Public Property FeeAmount() As BasicAmountType
            Get
                Return Me.feeAmountField
            End Get
            Set
                Me.feeAmountField = value
                Me.RaisePropertyChanged("FeeAmount")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=9)>  _
        Public Property NetAmount() As BasicAmountType
            Get
                Return Me.netAmountField
            End Get
            Set
                Me.netAmountField = value
                Me.RaisePropertyChanged("NetAmount")
            End Set
        End Property
        
        ''' <summary>
        ''' VB backs this event with a hidden delegate field named PropertyChangedEvent, which
        ''' RaisePropertyChanged reads directly. That field stays Nothing until the first handler is
        ''' added.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Protected so that a subclass can notify for its own properties, since an event can only
        ''' be raised from inside the class that declares it.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' The delegate is copied into a local before it is tested. If another thread removes
            ' the last handler between the test and the call, the local still holds the list that
            ' was tested, so the call cannot hit a null reference.
            Dim propertyChangedHandler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            ' With no subscribers the method does nothing. This is the normal state while the
            ' serializer is filling a new object, because outside code cannot attach a handler
            ' before the object exists.
            If (Not (propertyChangedHandler) Is Nothing) Then
                ' The event fires on every set, even when the new value equals the old one,
                ' because no setter compares values first. A handler that writes the same value
                ' back into the property will therefore be called again.
                propertyChangedHandler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:apis:eBLBaseComponents")>  _
    Public Class MerchantPullInfoType
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Merchant-pull details are written as seven child elements, Order 0 to 6, using the same
        ''' field, property and event layout as the search result type above.
        ''' </summary>
        Private mpStatusField As MerchantPullStatusCodeType
        
        Private mpMaxField As BasicAmountType
        
        ''' <summary>
        ''' XmlSerializer skips a string left as Nothing on output but writes an empty element for
        ''' an empty string. Nothing and "" therefore produce different XML, and when read back an
        ''' absent element leaves the property as Nothing.
        ''' </summary>
        Private mpCustomField As String
        
        Private descField As String
        
        Private invoiceField As String
        
        Private customField As String
        
        ''' <summary>
        ''' PaymentSourceID is last in Order, so it is written after Custom, matching the sequence
        ''' the schema type expects.
        ''' </summary>
        Private paymentSourceIDField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property MpStatus() As MerchantPullStatusCodeType
            Get
                Return Me.mpStatusField
            End Get
            Set
                Me.mpStatusField = value
                Me.RaisePropertyChanged("MpStatus")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property MpMax() As BasicAmountType
            Get
                Return Me.mpMaxField
            End Get
            Set
                Me.mpMaxField = value
                Me.RaisePropertyChanged("MpMax")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property MpCustom() As String
            Get
                Return Me.mpCustomField
            End Get
            Set
                Me.mpCustomField = value
                Me.RaisePropertyChanged("MpCustom")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property Desc() As String
            Get
                Return Me.descField
            End Get
            Set
                Me.descField = value
                Me.RaisePropertyChanged("Desc")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property Invoice() As String
            Get
                Return Me.invoiceField
            End Get
            Set
                Me.invoiceField = value
                Me.RaisePropertyChanged("Invoice")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>  _
        Public Property Custom() As String
            Get
                Return Me.customField
            End Get
            Set
                Me.customField = value
                Me.RaisePropertyChanged("Custom")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=6)>  _
        Public Property PaymentSourceID() As String
            Get
                Return Me.paymentSourceIDField
            End Get
            Set
                Me.paymentSourceIDField = value
                Me.RaisePropertyChanged("PaymentSourceID")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChangedHandler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChangedHandler) Is Nothing) Then
                propertyChangedHandler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:apis:eBLBaseComponents")>  _
    Public Class MerchantPullPaymentResponseType
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' This response wrapper joins three nested objects in Order 0 to 2. Each property holds a
        ''' reference, so the same PayerInfoType instance can be shared with other objects, and
        ''' edits made through either path are seen by both.
        ''' </summary>
        Private payerInfoField As PayerInfoType
        
        Private paymentInfoField As PaymentInfoType
        
        Private merchantPullInfoField As MerchantPullInfoType
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property PayerInfo() As PayerInfoType
            Get
                Return Me.payerInfoField
            End Get
            Set
                ' Replacing the nested object is the only change this wrapper reports. Any
                ' notification for changes inside PayerInfo has to come from that object, so a
                ' listener on the wrapper does not see them.
                Me.payerInfoField = value
                Me.RaisePropertyChanged("PayerInfo")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property PaymentInfo() As PaymentInfoType
            Get
                Return Me.paymentInfoField
            End Get
            Set
                Me.paymentInfoField = value
                Me.RaisePropertyChanged("PaymentInfo")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property MerchantPullInfo() As MerchantPullInfoType
            Get
                Return Me.merchantPullInfoField
            End Get
            Set
                Me.merchantPullInfoField = value
                Me.RaisePropertyChanged("MerchantPullInfo")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChangedHandler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChangedHandler) Is Nothing) Then
                propertyChangedHandler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:apis:eBLBaseComponents")>  _
    Public Class ThreeDSecureResponseType
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Both values are kept as text exactly as read or assigned, with no check of their format
        ''' or length.
        ''' </summary>
        Private vpasField As String
        
        Private eciSubmitted3DSField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property Vpas() As String
            Get
                Return Me.vpasField
            End Get
            Set
                Me.vpasField = value
                Me.RaisePropertyChanged("Vpas")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property EciSubmitted3DS() As String
            Get
                Return Me.eciSubmitted3DSField
            End Get
            Set
                Me.eciSubmitted3DSField = value
                Me.RaisePropertyChanged("EciSubmitted3DS")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChangedHandler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChangedHandler) Is Nothing) Then
                propertyChangedHandler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:apis:eBLBaseComponents")>  _
    Public Class ThreeDSecureInfoType
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Pairs a ThreeDSecureRequestType with a ThreeDSecureResponseType. Either may be Nothing:
        ''' on output that element is then left out, and on input an absent element leaves the
        ''' property as Nothing.
        ''' </summary>
        Private threeDSecureRequestField As ThreeDSecureRequestType
        
        Private threeDSecureResponseField As ThreeDSecureResponseType
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property ThreeDSecureRequest() As ThreeDSecureRequestType
            Get
                Return Me.threeDSecureRequestField
            End Get
            Set
                ' The request has Order 0, so its element is written ahead of the response
                ' element.
                Me.threeDSecureRequestField = value
                Me.RaisePropertyChanged("ThreeDSecureRequest")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property ThreeDSecureResponse() As ThreeDSecureResponseType
            Get
                Return Me.threeDSecureResponseField
            End Get
            Set
                Me.threeDSecureResponseField = value
                Me.RaisePropertyChanged("ThreeDSecureResponse")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChangedHandler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChangedHandler) Is Nothing) Then
                propertyChangedHandler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:apis:eBLBaseComponents")>  _
    Public Class OfferCouponInfoType
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Coupon details are kept entirely as strings, including the amount, so no numeric value
        ''' is parsed or validated here. A caller that needs a number must convert Amount itself and
        ''' pair it with AmountCurrency.
        ''' </summary>
        Private typeField As String
        
        Private idField As String
        
        Private amountField As String
        
        ''' <summary>
        ''' Unlike the other classes here, which hold amounts as BasicAmountType objects, this class
        ''' keeps the currency in its own sibling element, written after Amount.
        ''' </summary>
        Private amountCurrencyField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property [Type]() As String
            Get
                Return Me.typeField
            End Get
            Set
                Me.typeField = value
                ' The brackets on the property are needed only because Type is a VB keyword; the
                ' event name and the XML element name are plain "Type".
                Me.RaisePropertyChanged("Type")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property ID() As String
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
                Me.RaisePropertyChanged("ID")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property Amount() As String
            Get
                Return Me.amountField
            End Get
            Set
                ' The text is stored unchanged, so "12.50" and "12.5" count as different values,
                ' both to listeners and in the written XML.
                Me.amountField = value
                Me.RaisePropertyChanged("Amount")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property AmountCurrency() As String
            Get
                Return Me.amountCurrencyField
            End Get
            Set
                Me.amountCurrencyField = value
                Me.RaisePropertyChanged("AmountCurrency")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChangedHandler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChangedHandler) Is Nothing) Then
                propertyChangedHandler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:apis:eBLBaseComponents")>  _
    Public Class AuctionInfoType
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' BuyerID and ClosingDate are child elements with Order 0 and 1, while multiItem is
        ''' written as an attribute on this type's own element and so takes no Order.
        ''' </summary>
        Private buyerIDField As String
        
        Private closingDateField As Date
        
        ''' <summary>
        ''' ClosingDate is a non-nullable Date, so this flag stands in for absence. By convention
        ''' XmlSerializer pairs a Boolean named after a member plus "Specified" with that member. It
        ''' writes ClosingDate only while the flag is True and sets the flag to True when reading
        ''' finds the element.
        ''' </summary>
        Private closingDateFieldSpecified As Boolean
        
        Private multiItemField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property BuyerID() As String
            Get
                Return Me.buyerIDField
            End Get
            Set
                Me.buyerIDField = value
                Me.RaisePropertyChanged("BuyerID")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property ClosingDate() As Date
            Get
                Return Me.closingDateField
            End Get
            Set
                ' Setting ClosingDate does not set ClosingDateSpecified. For example, if
                ' ClosingDate is assigned a date while the flag is still False, no ClosingDate
                ' element is written at all, so a caller must set the flag to True as well.
                Me.closingDateField = value
                Me.RaisePropertyChanged("ClosingDate")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ClosingDateSpecified() As Boolean
            Get
                ' XmlIgnore keeps the flag from being written as an element of its own, while the
                ' serializer still uses it through the Specified naming rule.
                Return Me.closingDateFieldSpecified
            End Get
            Set
                ' The flag raises its own change event, separate from ClosingDate's, so a caller
                ' who sets both produces two notifications.
                Me.closingDateFieldSpecified = value
                Me.RaisePropertyChanged("ClosingDateSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property multiItem() As String
            Get
                ' The lower-case name is used as is for the XML attribute name, so this exact
                ' spelling and case must be kept to match the wire format. A Nothing value leaves
                ' the attribute out.
                Return Me.multiItemField
            End Get
            Set
                Me.multiItemField = value
                ' Listeners must compare against "multiItem" with a lower-case first letter,
                ' because the event name follows the property name exactly.
                Me.RaisePropertyChanged("multiItem")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChangedHandler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChangedHandler) Is Nothing) Then
                propertyChangedHandler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:apis:eBLBaseComponents")>  _
    Public Class SubscriptionTermsType
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Subscription terms are one Amount child element plus a period attribute on the
        ''' containing element.
        ''' </summary>
        Private amountField As BasicAmountType
        
        Private periodField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property Amount() As BasicAmountType
            Get
                Return Me.amountField
            End Get
            Set
                Me.amountField = value
                Me.RaisePropertyChanged("Amount")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property period() As String
            Get
                ' As with multiItem, a Nothing period is left out of the output rather than
                ' written as an empty attribute.
                Return Me.periodField
            End Get
            Set
                Me.periodField = value
                ' The event name here is lower-case to match the property, so listeners must look
                ' for "period", not "Period".
                Me.RaisePropertyChanged("period")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChangedHandler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChangedHandler) Is Nothing) Then
                ' Each of the eight classes carries its own copy of this event and raiser rather
                ' than sharing a base class, since each inherits Object directly. Any change to
                ' how notification works has to be repeated in every class.
                propertyChangedHandler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
End Namespace
