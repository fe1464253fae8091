' Defines request-detail shapes that the XmlSerializer maps to child elements in the
' eBLBaseComponents namespace. Each class keeps private backing fields, exposes them as
' properties, and raises PropertyChanged from every setter. A caller assigns properties, and each
' setter stores the value and then notifies. The serializer reads the properties in their declared
' Order to build the XML, and it calls the same setters when it fills an object from XML. Larger
' shapes hold smaller ones by reference: the recurring-profile request holds a schedule, the
' schedule holds activation details, and the sender details hold device details.
Imports System.CodeDom.Compiler
Imports System.ComponentModel
Imports System.ServiceModel
Imports System.Xml.Serialization

Namespace PayPalSOAP_LIVE
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:apis:eBLBaseComponents")>  _
    Partial Public Class BillOutstandingAmountRequestDetailsType
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' When left Nothing, the ProfileID element is left out of the XML entirely. An empty
        ''' string still produces an empty ProfileID element.
        ''' </summary>
        Private profileIDField As String
        
        ''' <summary>
        ''' The amount is held by reference. If a caller keeps the BasicAmountType and edits it
        ''' later, the serialized request changes without this object raising PropertyChanged.
        ''' </summary>
        Private amountField As BasicAmountType
        
        Private noteField As String
        
        ''' <summary>
        ''' Order 0 to 2 fixes the element sequence as ProfileID, Amount, Note, however the
        ''' properties were assigned. Once one element member of a type carries an Order, the
        ''' serializer requires all of them to, so a new property here needs Order 3.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property ProfileID() As String
            Get 
                Return Me.profileIDField
            End Get
            Set
                Me.profileIDField = value
                ' The field is stored before the notification, so a handler that reads ProfileID
                ' sees the new value. There is no equality check, so assigning the same string
                ' again still raises the event.
                Me.RaisePropertyChanged("ProfileID")
            End Set
        End Property
        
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
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property Note() As String
            Get 
                Return Me.noteField
            End Get
            Set
                Me.noteField = value
                Me.RaisePropertyChanged("Note")
            End Set
        End Property
        
        ''' <summary>
        ''' Handlers attached here receive every setter call on this instance, including the calls
        ''' the serializer makes while reading an object from XML.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' RaiseEvent does nothing when no handler is attached, so the setters work on objects
            ' that nobody listens to. The event args carry only the property name, never the old
            ' or new value.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:apis:eBLBaseComponents")>  _
    Partial Public Class ManageRecurringPaymentsProfileStatusRequestDetailsType
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private profileIDField As String
        
        ''' <summary>
        ''' Action has no Specified flag beside it, so this class offers no switch to leave it out,
        ''' unlike the failure action in ActivationDetailsType.
        ''' </summary>
        Private actionField As StatusChangeActionType
        
        Private noteField As String
        
        ''' <summary>
        ''' Same three-slot layout as BillOutstandingAmountRequestDetailsType, with Action in the
        ''' middle slot where Amount sits there.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property ProfileID() As String
            Get 
                Return Me.profileIDField
            End Get
            Set
                Me.profileIDField = value
                Me.RaisePropertyChanged("ProfileID")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property Action() As StatusChangeActionType
            Get 
                Return Me.actionField
            End Get
            Set
                Me.actionField = value
                ' The event is raised with the literal name "Action". Renaming the property
                ' without changing this string would leave binding listeners watching a name that
                ' never fires.
                Me.RaisePropertyChanged("Action")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property Note() As String
            Get 
                Return Me.noteField
            End Get
            Set
                Me.noteField = value
                Me.RaisePropertyChanged("Note")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' This method is Protected so derived types can raise the same notification for their own
        ''' members. Visual Basic lets only the declaring class use RaiseEvent on this event
        ''' directly.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:apis:eBLBaseComponents")>  _
    Partial Public Class ActivationDetailsType
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private initialAmountField As BasicAmountType
        
        ''' <summary>
        ''' Paired with failedInitialAmountActionFieldSpecified. The serializer checks that flag to
        ''' decide whether FailedInitialAmountAction is written at all.
        ''' </summary>
        Private failedInitialAmountActionField As FailedPaymentActionType
        
        ''' <summary>
        ''' Defaults to False. A new ActivationDetailsType therefore leaves out
        ''' FailedInitialAmountAction, even after an action is assigned, until this flag is also
        ''' set.
        ''' </summary>
        Private failedInitialAmountActionFieldSpecified As Boolean
        
        ''' <summary>
        ''' InitialAmount has no Specified flag; when it is Nothing, its element is simply left out.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property InitialAmount() As BasicAmountType
            Get 
                Return Me.initialAmountField
            End Get
            Set
                Me.initialAmountField = value
                Me.RaisePropertyChanged("InitialAmount")
            End Set
        End Property
        
        ''' <summary>
        ''' Example: set FailedInitialAmountAction and FailedInitialAmountActionSpecified = True,
        ''' and the output holds InitialAmount and then FailedInitialAmountAction. Leave the flag
        ''' False, and only InitialAmount is written, if it is set.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property FailedInitialAmountAction() As FailedPaymentActionType
            Get 
                Return Me.failedInitialAmountActionField
            End Get
            Set
                ' Assigning the action does not change the Specified flag. Both setters must run,
                ' in either order, for the element to be sent.
                Me.failedInitialAmountActionField = value
                Me.RaisePropertyChanged("FailedInitialAmountAction")
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore keeps this flag out of the XML. The serializer still links it to
        ''' FailedInitialAmountAction through the Specified suffix, and when reading it sets the
        ''' flag to True only if that element was present.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property FailedInitialAmountActionSpecified() As Boolean
            Get 
                Return Me.failedInitialAmountActionFieldSpecified
            End Get
            Set
                Me.failedInitialAmountActionFieldSpecified = value
                Me.RaisePropertyChanged("FailedInitialAmountActionSpecified")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:apis:eBLBaseComponents")>  _
    Partial Public Class ScheduleDetailsType
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private descriptionField As String
        
        ''' <summary>
        ''' TrialPeriod and PaymentPeriod share BillingPeriodDetailsType but map to separate
        ''' elements at Order 1 and 2. Assigning the same instance to both writes its contents
        ''' twice.
        ''' </summary>
        Private trialPeriodField As BillingPeriodDetailsType
        
        Private paymentPeriodField As BillingPeriodDetailsType
        
        ''' <summary>
        ''' An Integer cannot be Nothing, so without the Specified flag its default of 0 would
        ''' always be written. maxFailedPaymentsFieldSpecified decides whether MaxFailedPayments is
        ''' emitted.
        ''' </summary>
        Private maxFailedPaymentsField As Integer
        
        Private maxFailedPaymentsFieldSpecified As Boolean
        
        ''' <summary>
        ''' Holds an ActivationDetailsType, whose own Specified flag controls its failure action
        ''' independently of the flags in this class.
        ''' </summary>
        Private activationDetailsField As ActivationDetailsType
        
        Private autoBillOutstandingAmountField As AutoBillType
        
        ''' <summary>
        ''' This is the second Specified pair in this class, and each flag gates only its own
        ''' member. For example, setting MaxFailedPaymentsSpecified has no effect on whether
        ''' AutoBillOutstandingAmount is written.
        ''' </summary>
        Private autoBillOutstandingAmountFieldSpecified As Boolean
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property Description() As String
            Get 
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
                Me.RaisePropertyChanged("Description")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property TrialPeriod() As BillingPeriodDetailsType
            Get 
                Return Me.trialPeriodField
            End Get
            Set
                Me.trialPeriodField = value
                Me.RaisePropertyChanged("TrialPeriod")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property PaymentPeriod() As BillingPeriodDetailsType
            Get 
                Return Me.paymentPeriodField
            End Get
            Set
                Me.paymentPeriodField = value
                Me.RaisePropertyChanged("PaymentPeriod")
            End Set
        End Property
        
        ''' <summary>
        ''' With MaxFailedPayments = 3 and MaxFailedPaymentsSpecified = True, the element carries 3;
        ''' with the flag False, nothing is written. A schedule read from XML without this element
        ''' comes back as 0 with the flag False, so check the flag before treating 0 as a real
        ''' limit.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property MaxFailedPayments() As Integer
            Get 
                Return Me.maxFailedPaymentsField
            End Get
            Set
                Me.maxFailedPaymentsField = value
                Me.RaisePropertyChanged("MaxFailedPayments")
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore keeps this flag out of the XML; it steers only whether MaxFailedPayments is
        ''' written.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property MaxFailedPaymentsSpecified() As Boolean
            Get 
                Return Me.maxFailedPaymentsFieldSpecified
            End Get
            Set
                Me.maxFailedPaymentsFieldSpecified = value
                Me.RaisePropertyChanged("MaxFailedPaymentsSpecified")
            End Set
        End Property
        
        ''' <summary>
        ''' Replacing ActivationDetails raises PropertyChanged here. Editing the existing
        ''' ActivationDetailsType instance raises only that instance's event, so listeners on the
        ''' schedule miss changes made inside it.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property ActivationDetails() As ActivationDetailsType
            Get 
                Return Me.activationDetailsField
            End Get
            Set
                Me.activationDetailsField = value
                Me.RaisePropertyChanged("ActivationDetails")
            End Set
        End Property
        
        ''' <summary>
        ''' Serialized last, at Order 5, and only when AutoBillOutstandingAmountSpecified is True.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>  _
        Public Property AutoBillOutstandingAmount() As AutoBillType
            Get 
                Return Me.autoBillOutstandingAmountField
            End Get
            Set
                Me.autoBillOutstandingAmountField = value
                Me.RaisePropertyChanged("AutoBillOutstandingAmount")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property AutoBillOutstandingAmountSpecified() As Boolean
            Get 
                Return Me.autoBillOutstandingAmountFieldSpecified
            End Get
            Set
                Me.autoBillOutstandingAmountFieldSpecified = value
                Me.RaisePropertyChanged("AutoBillOutstandingAmountSpecified")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:apis:eBLBaseComponents")>  _
    Partial Public Class CreateRecurringPaymentsProfileRequestDetailsType
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Token at Order 0 and CreditCard at Order 1 are independent elements. The class does not
        ''' check which one is set, so both, one or neither can be sent.
        ''' </summary>
        Private tokenField As String
        
        Private creditCardField As CreditCardDetailsType
        
        Private recurringPaymentsProfileDetailsField As RecurringPaymentsProfileDetailsType
        
        ''' <summary>
        ''' ScheduleDetails carries the periods, the failure limit and the activation details, so
        ''' that whole tree is serialized inside this element.
        ''' </summary>
        Private scheduleDetailsField As ScheduleDetailsType
        
        ''' <summary>
        ''' The array field is serialized directly. Both Nothing and a zero-length array produce no
        ''' PaymentDetailsItem elements.
        ''' </summary>
        Private paymentDetailsItemField() As PaymentDetailsItemType
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property Token() As String
            Get 
                Return Me.tokenField
            End Get
            Set
                Me.tokenField = value
                Me.RaisePropertyChanged("Token")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property CreditCard() As CreditCardDetailsType
            Get 
                Return Me.creditCardField
            End Get
            Set
                Me.creditCardField = value
                Me.RaisePropertyChanged("CreditCard")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property RecurringPaymentsProfileDetails() As RecurringPaymentsProfileDetailsType
            Get 
                Return Me.recurringPaymentsProfileDetailsField
            End Get
            Set
                Me.recurringPaymentsProfileDetailsField = value
                Me.RaisePropertyChanged("RecurringPaymentsProfileDetails")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property ScheduleDetails() As ScheduleDetailsType
            Get 
                Return Me.scheduleDetailsField
            End Get
            Set
                Me.scheduleDetailsField = value
                Me.RaisePropertyChanged("ScheduleDetails")
            End Set
        End Property
        
        ''' <summary>
        ''' Naming the element on the array makes each entry a repeated PaymentDetailsItem sibling
        ''' with no wrapping element. For example, two entries produce two consecutive
        ''' PaymentDetailsItem elements right after ScheduleDetails.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("PaymentDetailsItem", Order:=4)>  _
        Public Property PaymentDetailsItem() As PaymentDetailsItemType()
            Get 
                Return Me.paymentDetailsItemField
            End Get
            Set
                ' The array reference is stored exactly as given. Replacing an entry inside it
                ' later changes the output without raising PropertyChanged.
                Me.paymentDetailsItemField = value
                Me.RaisePropertyChanged("PaymentDetailsItem")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:apis:eBLBaseComponents")>  _
    Partial Public Class DoNonReferencedCreditRequestDetailsType
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The four BasicAmountType members are written in the order Amount, NetAmount, TaxAmount,
        ''' ShippingAmount. The class stores each one separately and never relates or totals them.
        ''' </summary>
        Private amountField As BasicAmountType
        
        Private netAmountField As BasicAmountType
        
        Private taxAmountField As BasicAmountType
        
        Private shippingAmountField As BasicAmountType
        
        ''' <summary>
        ''' Card details follow the four amounts at Order 4. Any of these members left Nothing is
        ''' simply left out of the XML.
        ''' </summary>
        Private creditCardField As CreditCardDetailsType
        
        ''' <summary>
        ''' The address is stored with no format check, so whatever string is assigned is serialized
        ''' exactly as given.
        ''' </summary>
        Private receiverEmailField As String
        
        Private commentField As String
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property Amount() As BasicAmountType
            Get 
                Return Me.amountField
            End Get
            Set
                Me.amountField = value
                ' Raised even when the same amount object is assigned again, because the setter
                ' never compares the old and new values.
                Me.RaisePropertyChanged("Amount")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property NetAmount() As BasicAmountType
            Get 
                Return Me.netAmountField
            End Get
            Set
                Me.netAmountField = value
                Me.RaisePropertyChanged("NetAmount")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property TaxAmount() As BasicAmountType
            Get 
                Return Me.taxAmountField
            End Get
            Set
                Me.taxAmountField = value
                Me.RaisePropertyChanged("TaxAmount")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property ShippingAmount() As BasicAmountType
            Get 
                Return Me.shippingAmountField
            End Get
            Set
                Me.shippingAmountField = value
                Me.RaisePropertyChanged("ShippingAmount")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property CreditCard() As CreditCardDetailsType
            Get 
                Return Me.creditCardField
            End Get
            Set
                Me.creditCardField = value
                Me.RaisePropertyChanged("CreditCard")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>  _
        Public Property ReceiverEmail() As String
            Get 
                Return Me.receiverEmailField
            End Get
            Set
                Me.receiverEmailField = value
                Me.RaisePropertyChanged("ReceiverEmail")
            End Set
        End Property
        
        ''' <summary>
        ''' Comment is the last element, at Order 6. A new member added to this class needs Order 7
        ''' or higher to keep the sequence valid.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=6)>  _
        Public Property Comment() As String
            Get 
                Return Me.commentField
            End Get
            Set
                Me.commentField = value
                Me.RaisePropertyChanged("Comment")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:apis:eBLBaseComponents")>  _
    Partial Public Class DeviceDetailsType
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' This is the only member of the class, so a DeviceDetailsType whose field is Nothing
        ''' serializes as an empty DeviceDetails element.
        ''' </summary>
        Private deviceIDField As String
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property DeviceID() As String
            Get 
                Return Me.deviceIDField
            End Get
            Set
                Me.deviceIDField = value
                ' Only replacing DeviceID raises this event. Listeners on a SenderDetailsType that
                ' holds this object are not told about the change.
                Me.RaisePropertyChanged("DeviceID")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:apis:eBLBaseComponents")>  _
    Partial Public Class SenderDetailsType
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The sole child of SenderDetailsType, which places the device identifier two levels down:
        ''' SenderDetails, then DeviceDetails, then DeviceID.
        ''' </summary>
        Private deviceDetailsField As DeviceDetailsType
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property DeviceDetails() As DeviceDetailsType
            Get 
                Return Me.deviceDetailsField
            End Get
            Set
                Me.deviceDetailsField = value
                ' Fires when the DeviceDetailsType reference is swapped, not when the existing
                ' object's DeviceID changes.
                Me.RaisePropertyChanged("DeviceDetails")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Same store-then-notify pattern as the other classes. With no subscribers, nothing
            ' happens beyond storing the field.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
End Namespace
