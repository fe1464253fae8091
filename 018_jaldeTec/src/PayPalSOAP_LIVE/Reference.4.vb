' Defines request data classes that the XML serializer writes to and reads from SOAP elements in
' the namespace given by each XmlType attribute. The classes cover a mobile checkout setup, a
' phone number, a mobile status query, a mobile payment, a key/value pair and a direct card
' payment. The phone number class is nested inside three of the others. Amount, address, payment
' detail, card and code types are used here but declared elsewhere in the namespace. Every class
' keeps each value in a private field, and each setter raises PropertyChanged with the property's
' name, while the Order values fix element order on the wire.
Option Strict On
Option Explicit On

Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace PayPalSOAP_LIVE
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:apis:eBLBaseComponents")>  _
    Public Class SetMobileCheckoutRequestDetailsType
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Backing field for BuyerPhone. It stays Nothing until assigned, and while it is Nothing
        ''' the serializer leaves the BuyerPhone element out of the request.
        ''' </summary>
        Private buyerPhoneField As PhoneNumberType
        
        ''' <summary>
        ''' Item amount, tax and shipping use the same amount type. They are written as three
        ''' separate elements at Order 1, 2 and 3, right after BuyerPhone.
        ''' </summary>
        Private itemAmountField As BasicAmountType
        
        Private taxField As BasicAmountType
        
        Private shippingField As BasicAmountType
        
        ''' <summary>
        ''' String fields become element text. Nothing omits the element, while an empty string
        ''' still writes an empty element, so the two are not interchangeable for the receiver.
        ''' </summary>
        Private itemNameField As String
        
        Private itemNumberField As String
        
        Private customField As String
        
        Private invoiceIDField As String
        
        ''' <summary>
        ''' The return and cancel URLs are plain strings. No format check is made on them, so any
        ''' text is sent as it stands.
        ''' </summary>
        Private returnURLField As String
        
        Private cancelURLField As String
        
        ''' <summary>
        ''' An Integer defaults to 0, which can't be told apart from an explicit 0. The paired
        ''' Specified flag therefore decides whether this value is sent at all.
        ''' </summary>
        Private addressDisplayOptionsField As Integer
        
        ''' <summary>
        ''' Callers must set this True for AddressDisplayOptions to appear in the XML. When reading,
        ''' the serializer sets it True if the element was present.
        ''' </summary>
        Private addressDisplayOptionsFieldSpecified As Boolean
        
        ''' <summary>
        ''' Same pattern as AddressDisplayOptions: this default 0 is only sent when
        ''' sharePhoneFieldSpecified is True.
        ''' </summary>
        Private sharePhoneField As Integer
        
        Private sharePhoneFieldSpecified As Boolean
        
        ''' <summary>
        ''' Nested address object written at Order 12. When it is Nothing, no ShipToAddress element
        ''' is produced.
        ''' </summary>
        Private shipToAddressField As AddressType
        
        ''' <summary>
        ''' Last element of the checkout request (Order 13). Changing any Order value here changes
        ''' where elements sit in the XML and what order the reader expects.
        ''' </summary>
        Private buyerEmailField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property BuyerPhone() As PhoneNumberType
            Get
                Return Me.buyerPhoneField
            End Get
            Set
                ' Each setter stores the value first and then raises the event, so a handler that
                ' reads the property already sees the new value. No equality check is made, so
                ' assigning the same value again still raises PropertyChanged.
                Me.buyerPhoneField = value
                Me.RaisePropertyChanged("BuyerPhone")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property ItemAmount() As BasicAmountType
            Get
                Return Me.itemAmountField
            End Get
            Set
                Me.itemAmountField = value
                Me.RaisePropertyChanged("ItemAmount")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property Tax() As BasicAmountType
            Get
                Return Me.taxField
            End Get
            Set
                Me.taxField = value
                Me.RaisePropertyChanged("Tax")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property Shipping() As BasicAmountType
            Get
                Return Me.shippingField
            End Get
            Set
                Me.shippingField = value
                Me.RaisePropertyChanged("Shipping")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property ItemName() As String
            Get
                Return Me.itemNameField
            End Get
            Set
                Me.itemNameField = value
                Me.RaisePropertyChanged("ItemName")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>  _
        Public Property ItemNumber() As String
            Get
                Return Me.itemNumberField
            End Get
            Set
                Me.itemNumberField = value
                Me.RaisePropertyChanged("ItemNumber")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=6)>  _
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
        <System.Xml.Serialization.XmlElementAttribute(Order:=7)>  _
        Public Property InvoiceID() As String
            Get
                Return Me.invoiceIDField
            End Get
            Set
                Me.invoiceIDField = value
                Me.RaisePropertyChanged("InvoiceID")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=8)>  _
        Public Property ReturnURL() As String
            Get
                Return Me.returnURLField
            End Get
            Set
                Me.returnURLField = value
                Me.RaisePropertyChanged("ReturnURL")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=9)>  _
        Public Property CancelURL() As String
            Get
                Return Me.cancelURLField
            End Get
            Set
                Me.cancelURLField = value
                Me.RaisePropertyChanged("CancelURL")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=10)>  _
        Public Property AddressDisplayOptions() As Integer
            Get
                Return Me.addressDisplayOptionsField
            End Get
            Set
                ' Setting this does not touch AddressDisplayOptionsSpecified. Without also setting
                ' that flag True, a value such as 2 stays in memory but no AddressDisplayOptions
                ' element is written.
                Me.addressDisplayOptionsField = value
                Me.RaisePropertyChanged("AddressDisplayOptions")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property AddressDisplayOptionsSpecified() As Boolean
            Get
                Return Me.addressDisplayOptionsFieldSpecified
            End Get
            Set
                ' Example: AddressDisplayOptions = 1 with this flag True writes the
                ' AddressDisplayOptions element with text 1 between CancelURL and SharePhone. With
                ' the flag False the element is skipped, and the receiver sees it as absent.
                Me.addressDisplayOptionsFieldSpecified = value
                Me.RaisePropertyChanged("AddressDisplayOptionsSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=11)>  _
        Public Property SharePhone() As Integer
            Get
                Return Me.sharePhoneField
            End Get
            Set
                ' As with AddressDisplayOptions, storing a value here alone does not send it.
                ' SharePhoneSpecified must be True as well.
                Me.sharePhoneField = value
                Me.RaisePropertyChanged("SharePhone")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property SharePhoneSpecified() As Boolean
            Get
                Return Me.sharePhoneFieldSpecified
            End Get
            Set
                ' XmlIgnore keeps this flag itself out of the XML. It only controls whether
                ' SharePhone is written, and when reading it reports whether SharePhone was there.
                Me.sharePhoneFieldSpecified = value
                Me.RaisePropertyChanged("SharePhoneSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=12)>  _
        Public Property ShipToAddress() As AddressType
            Get
                Return Me.shipToAddressField
            End Get
            Set
                Me.shipToAddressField = value
                Me.RaisePropertyChanged("ShipToAddress")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=13)>  _
        Public Property BuyerEmail() As String
            Get
                Return Me.buyerEmailField
            End Get
            Set
                Me.buyerEmailField = value
                Me.RaisePropertyChanged("BuyerEmail")
            End Set
        End Property
        
        ''' <summary>
        ''' Handlers receive the instance as sender and a property name that matches the property
        ''' exactly. The Specified flags count too, so a handler can filter on names such as
        ''' "SharePhoneSpecified".
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Protected, so a derived class can raise notifications for its own properties through the
        ''' same event.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' RaiseEvent with no subscribers does nothing, so neither this method nor the setters
            ' need a null check before raising.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:apis:eBLBaseComponents")>  _
    Public Class PhoneNumberType
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Country code, number and extension are separate strings written in that order. None of
        ''' them is parsed or validated here, so formatting rules are left to whoever fills them in.
        ''' </summary>
        Private countryCodeField As String
        
        Private phoneNumberField As String
        
        Private extensionField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property CountryCode() As String
            Get
                Return Me.countryCodeField
            End Get
            Set
                Me.countryCodeField = value
                Me.RaisePropertyChanged("CountryCode")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property PhoneNumber() As String
            Get
                Return Me.phoneNumberField
            End Get
            Set
                Me.phoneNumberField = value
                Me.RaisePropertyChanged("PhoneNumber")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property Extension() As String
            Get
                Return Me.extensionField
            End Get
            Set
                ' An extension left as Nothing is simply omitted, so a number without an extension
                ' needs no special handling.
                Me.extensionField = value
                Me.RaisePropertyChanged("Extension")
            End Set
        End Property
        
        ''' <summary>
        ''' Shares the notification pattern of the other classes. The serializer also sets
        ''' properties through these setters when reading, so handlers attached before
        ''' deserialization will see the events fire.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:apis:eBLBaseComponents")>  _
    Public Class GetMobileStatusRequestDetailsType
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The only value of the status query. If left Nothing, the serialized request carries no
        ''' Phone element at all.
        ''' </summary>
        Private phoneField As PhoneNumberType
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property Phone() As PhoneNumberType
            Get
                Return Me.phoneField
            End Get
            Set
                Me.phoneField = value
                ' Replacing the whole phone object raises "Phone". Later edits to the nested
                ' object's own properties raise events only on that PhoneNumberType instance, not
                ' here.
                Me.RaisePropertyChanged("Phone")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:apis:eBLBaseComponents")>  _
    Public Class CreateMobilePaymentRequestDetailsType
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' This enum field has no Specified companion, so the serializer writes PaymentType on
        ''' every request. It uses the field's default value when never assigned.
        ''' </summary>
        Private paymentTypeField As MobilePaymentCodeType
        
        ''' <summary>
        ''' Also always written for the same reason, as are RecipientType below and PaymentAction in
        ''' the direct payment class.
        ''' </summary>
        Private paymentActionField As PaymentActionCodeType
        
        ''' <summary>
        ''' The sender and recipient phones are separate PhoneNumberType values at Order 2 and 5,
        ''' with RecipientType and RecipientEmail between them.
        ''' </summary>
        Private senderPhoneField As PhoneNumberType
        
        Private recipientTypeField As MobileRecipientCodeType
        
        ''' <summary>
        ''' RecipientEmail and RecipientPhone are independent properties. Nothing here requires
        ''' either one or checks that it agrees with RecipientType.
        ''' </summary>
        Private recipientEmailField As String
        
        Private recipientPhoneField As PhoneNumberType
        
        Private itemAmountField As BasicAmountType
        
        Private taxField As BasicAmountType
        
        Private shippingField As BasicAmountType
        
        Private itemNameField As String
        
        Private itemNumberField As String
        
        ''' <summary>
        ''' Note and CustomID are free text written at Order 11 and 12, after the item fields.
        ''' </summary>
        Private noteField As String
        
        Private customIDField As String
        
        ''' <summary>
        ''' Held as a string but written as xs:integer because of the DataType on its property, so
        ''' it should hold integer text such as "1". The string form avoids tying the value to the
        ''' range of a .NET Integer.
        ''' </summary>
        Private sharePhoneNumberField As String
        
        ''' <summary>
        ''' Same xs:integer mapping as SharePhoneNumber, written last at Order 14.
        ''' </summary>
        Private shareHomeAddressField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property PaymentType() As MobilePaymentCodeType
            Get
                Return Me.paymentTypeField
            End Get
            Set
                Me.paymentTypeField = value
                Me.RaisePropertyChanged("PaymentType")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property PaymentAction() As PaymentActionCodeType
            Get
                Return Me.paymentActionField
            End Get
            Set
                Me.paymentActionField = value
                Me.RaisePropertyChanged("PaymentAction")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property SenderPhone() As PhoneNumberType
            Get
                Return Me.senderPhoneField
            End Get
            Set
                Me.senderPhoneField = value
                Me.RaisePropertyChanged("SenderPhone")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property RecipientType() As MobileRecipientCodeType
            Get
                Return Me.recipientTypeField
            End Get
            Set
                Me.recipientTypeField = value
                Me.RaisePropertyChanged("RecipientType")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property RecipientEmail() As String
            Get
                Return Me.recipientEmailField
            End Get
            Set
                Me.recipientEmailField = value
                Me.RaisePropertyChanged("RecipientEmail")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>  _
        Public Property RecipientPhone() As PhoneNumberType
            Get
                Return Me.recipientPhoneField
            End Get
            Set
                Me.recipientPhoneField = value
                Me.RaisePropertyChanged("RecipientPhone")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=6)>  _
        Public Property ItemAmount() As BasicAmountType
            Get
                Return Me.itemAmountField
            End Get
            Set
                Me.itemAmountField = value
                Me.RaisePropertyChanged("ItemAmount")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=7)>  _
        Public Property Tax() As BasicAmountType
            Get
                Return Me.taxField
            End Get
            Set
                Me.taxField = value
                Me.RaisePropertyChanged("Tax")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=8)>  _
        Public Property Shipping() As BasicAmountType
            Get
                Return Me.shippingField
            End Get
            Set
                Me.shippingField = value
                Me.RaisePropertyChanged("Shipping")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=9)>  _
        Public Property ItemName() As String
            Get
                Return Me.itemNameField
            End Get
            Set
                Me.itemNameField = value
                Me.RaisePropertyChanged("ItemName")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=10)>  _
        Public Property ItemNumber() As String
            Get
                Return Me.itemNumberField
            End Get
            Set
                Me.itemNumberField = value
                Me.RaisePropertyChanged("ItemNumber")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=11)>  _
        Public Property Note() As String
            Get
                Return Me.noteField
            End Get
            Set
                Me.noteField = value
                Me.RaisePropertyChanged("Note")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=12)>  _
        Public Property CustomID() As String
            Get
                Return Me.customIDField
            End Get
            Set
                Me.customIDField = value
                Me.RaisePropertyChanged("CustomID")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="integer", Order:=13)>  _
        Public Property SharePhoneNumber() As String
            Get
                Return Me.sharePhoneNumberField
            End Get
            Set
                ' The setter stores any text without checking that it is an integer, so a wrong
                ' value only surfaces once the request is serialized or read by the receiver.
                Me.sharePhoneNumberField = value
                Me.RaisePropertyChanged("SharePhoneNumber")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="integer", Order:=14)>  _
        Public Property ShareHomeAddress() As String
            Get
                Return Me.shareHomeAddressField
            End Get
            Set
                Me.shareHomeAddressField = value
                Me.RaisePropertyChanged("ShareHomeAddress")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Raises one event per setter call, so assigning several properties in a row produces
            ' one notification for each.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:apis:eBLBaseComponents")>  _
    Public Class TupleType
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Key and Value are plain strings written as Key then Value. Nothing in the class ties
        ''' them together or checks either one, so empty or Nothing entries are accepted.
        ''' </summary>
        Private keyField As String
        
        Private valueField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property Key() As String
            Get
                Return Me.keyField
            End Get
            Set
                Me.keyField = value
                Me.RaisePropertyChanged("Key")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property Value() As String
            Get
                Return Me.valueField
            End Get
            Set
                ' Inside the setter, the lower case value is the implicit setter parameter, not
                ' the Value property. This line therefore writes the field and does not call
                ' itself.
                Me.valueField = value
                Me.RaisePropertyChanged("Value")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:apis:eBLBaseComponents")>  _
    Public Class DoDirectPaymentRequestDetailsType
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' No Specified companion, so PaymentAction is always written at Order 0, using the field's
        ''' default when never set.
        ''' </summary>
        Private paymentActionField As PaymentActionCodeType
        
        ''' <summary>
        ''' The payment details and card details are nested objects at Order 1 and 2. Each is
        ''' omitted from the XML while it is Nothing.
        ''' </summary>
        Private paymentDetailsField As PaymentDetailsType
        
        Private creditCardField As CreditCardDetailsType
        
        ''' <summary>
        ''' Plain string with no address format check.
        ''' </summary>
        Private iPAddressField As String
        
        ''' <summary>
        ''' Written at Order 4. Like the other strings, it is left out when Nothing.
        ''' </summary>
        Private merchantSessionIdField As String
        
        ''' <summary>
        ''' A Boolean defaults to False, and it is sent only when ReturnFMFDetailsSpecified is True.
        ''' Leaving that flag False and setting True here still sends nothing.
        ''' </summary>
        Private returnFMFDetailsField As Boolean
        
        Private returnFMFDetailsFieldSpecified As Boolean
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property PaymentAction() As PaymentActionCodeType
            Get
                Return Me.paymentActionField
            End Get
            Set
                Me.paymentActionField = value
                Me.RaisePropertyChanged("PaymentAction")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property PaymentDetails() As PaymentDetailsType
            Get
                Return Me.paymentDetailsField
            End Get
            Set
                Me.paymentDetailsField = value
                Me.RaisePropertyChanged("PaymentDetails")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property CreditCard() As CreditCardDetailsType
            Get
                Return Me.creditCardField
            End Get
            Set
                Me.creditCardField = value
                Me.RaisePropertyChanged("CreditCard")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property IPAddress() As String
            Get
                Return Me.iPAddressField
            End Get
            Set
                Me.iPAddressField = value
                Me.RaisePropertyChanged("IPAddress")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property MerchantSessionId() As String
            Get
                Return Me.merchantSessionIdField
            End Get
            Set
                Me.merchantSessionIdField = value
                Me.RaisePropertyChanged("MerchantSessionId")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>  _
        Public Property ReturnFMFDetails() As Boolean
            Get
                Return Me.returnFMFDetailsField
            End Get
            Set
                ' Example: ReturnFMFDetails = True together with ReturnFMFDetailsSpecified = True
                ' writes the element with text true after MerchantSessionId. XML booleans are
                ' written in lower case.
                Me.returnFMFDetailsField = value
                Me.RaisePropertyChanged("ReturnFMFDetails")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ReturnFMFDetailsSpecified() As Boolean
            Get
                Return Me.returnFMFDetailsFieldSpecified
            End Get
            Set
                ' Set True by the serializer when the element appears in input. When building a
                ' request, the caller is responsible for setting it.
                Me.returnFMFDetailsFieldSpecified = value
                Me.RaisePropertyChanged("ReturnFMFDetailsSpecified")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Same event pattern as the other classes. The sender is the request object, so a
            ' handler shared across several instances can tell them apart.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
End Namespace
