' Six wrapper classes, each holding one request object as the single child element of an XML body
' in the urn:ebay:api:PayPalAPI namespace, so an XML serializer can write and read that body. Each
' class stores its request in a private field and exposes it through a property. The property's
' setter stores the value and then calls RaisePropertyChanged, which notifies any PropertyChanged
' subscribers with the property's name. The classes share no state, and no call order is needed
' beyond assigning the request before the wrapper is serialized.
Option Strict On
Option Explicit On


Namespace PayPalSOAP_LIVE
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Partial Public Class GetRecurringPaymentsProfileDetailsReq
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Backing store for the one child element. While it is Nothing, the XML serializer writes
        ''' no element for it, because the attribute does not set IsNullable.
        ''' </summary>
        Private getRecurringPaymentsProfileDetailsRequestField As GetRecurringPaymentsProfileDetailsRequestType
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property GetRecurringPaymentsProfileDetailsRequest() As GetRecurringPaymentsProfileDetailsRequestType
            Get
                ' The getter returns whatever reference was last assigned. Changes made to the
                ' returned object's own members do not pass through the setter below, so they
                ' raise no notification from this class.
                Return Me.getRecurringPaymentsProfileDetailsRequestField
            End Get
            Set
                ' There is no equality check, so assigning the same value again, or assigning
                ' Nothing, still stores it and raises the event.
                Me.getRecurringPaymentsProfileDetailsRequestField = value
                ' The string must match the property name exactly. Renaming the property without
                ' changing this literal leaves listeners receiving a name that no longer exists,
                ' and no error is raised.
                Me.RaisePropertyChanged("GetRecurringPaymentsProfileDetailsRequest")
            End Set
        End Property
        
        ''' <summary>
        ''' Declaring the event makes Visual Basic create a hidden delegate field,
        ''' PropertyChangedEvent. RaisePropertyChanged reads that field directly.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Protected so that code in other parts of this partial class, or in derived classes, can
        ''' raise notifications for additional properties.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' The delegate is copied to a local first. If a handler unsubscribes after the null
            ' test, the invocation still uses the non-null snapshot and cannot fail with a null
            ' reference.
            Dim propertyChangedHandler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            ' With no subscribers the field is Nothing and nothing happens. Assigning the property
            ' still only stores the value.
            If (Not (propertyChangedHandler) Is Nothing) Then
                ' The sender is this wrapper, not the nested request, so a listener can tell which
                ' wrapper changed. A new event-args object is built on each call.
                propertyChangedHandler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Partial Public Class ManageRecurringPaymentsProfileStatusReq
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Same pattern as the first wrapper: a single field that becomes the element at Order 0.
        ''' </summary>
        Private manageRecurringPaymentsProfileStatusRequestField As ManageRecurringPaymentsProfileStatusRequestType
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property ManageRecurringPaymentsProfileStatusRequest() As ManageRecurringPaymentsProfileStatusRequestType
            Get
                Return Me.manageRecurringPaymentsProfileStatusRequestField
            End Get
            Set
                ' Stored before the notification is raised, so a handler that reads the property
                ' back sees the new value.
                Me.manageRecurringPaymentsProfileStatusRequestField = value
                ' The literal here must follow the property name of this class, not the one in the
                ' class above.
                Me.RaisePropertyChanged("ManageRecurringPaymentsProfileStatusRequest")
            End Set
        End Property
        
        ''' <summary>
        ''' Each class declares its own event. Subscribing on one wrapper does not hear changes made
        ''' on another.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Snapshot of the delegate, as in the first class, so a handler removed concurrently
            ' cannot cause a null invocation.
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
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Partial Public Class BillOutstandingAmountReq
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds the outstanding-amount request. Nothing means the child element is left out of the
        ''' serialized body.
        ''' </summary>
        Private billOutstandingAmountRequestField As BillOutstandingAmountRequestType
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property BillOutstandingAmountRequest() As BillOutstandingAmountRequestType
            Get
                Return Me.billOutstandingAmountRequestField
            End Get
            Set
                ' Any value is accepted, including Nothing. No validation happens here.
                Me.billOutstandingAmountRequestField = value
                Me.RaisePropertyChanged("BillOutstandingAmountRequest")
            End Set
        End Property
        
        ''' <summary>
        ''' Only this class's subscribers are notified by its setter.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' The same copy-then-test step protects against a handler list that changes between
            ' the check and the call.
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
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Partial Public Class UpdateRecurringPaymentsProfileReq
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The single field serialized as the first and only child element.
        ''' </summary>
        Private updateRecurringPaymentsProfileRequestField As UpdateRecurringPaymentsProfileRequestType
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property UpdateRecurringPaymentsProfileRequest() As UpdateRecurringPaymentsProfileRequestType
            Get
                Return Me.updateRecurringPaymentsProfileRequestField
            End Get
            Set
                ' Assignment comes first, then notification. Reversing the two lines would hand
                ' listeners the old value.
                Me.updateRecurringPaymentsProfileRequestField = value
                Me.RaisePropertyChanged("UpdateRecurringPaymentsProfileRequest")
            End Set
        End Property
        
        ''' <summary>
        ''' The hidden field behind this event is read by RaisePropertyChanged below, not by a
        ''' generated raise method.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChangedHandler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            ' Handlers run synchronously on the caller's thread. An exception thrown by one of
            ' them propagates back out of the property setter.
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
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Partial Public Class ReverseTransactionReq
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds the reversal request. The field and the property share the element position Order
        ''' 0.
        ''' </summary>
        Private reverseTransactionRequestField As ReverseTransactionRequestType
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property ReverseTransactionRequest() As ReverseTransactionRequestType
            Get
                Return Me.reverseTransactionRequestField
            End Get
            Set
                ' A repeated assignment of the same reference still raises a notification.
                Me.reverseTransactionRequestField = value
                Me.RaisePropertyChanged("ReverseTransactionRequest")
            End Set
        End Property
        
        ''' <summary>
        ''' Independent of every other wrapper's event.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChangedHandler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            ' Skips the call when no one has subscribed.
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
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="urn:ebay:api:PayPalAPI")>  _
    Partial Public Class ExternalRememberMeOptOutReq
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds the opt-out request as the one element of this body.
        ''' </summary>
        Private externalRememberMeOptOutRequestField As ExternalRememberMeOptOutRequestType
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property ExternalRememberMeOptOutRequest() As ExternalRememberMeOptOutRequestType
            Get
                Return Me.externalRememberMeOptOutRequestField
            End Get
            Set
                ' Stored without checks, including Nothing.
                Me.externalRememberMeOptOutRequestField = value
                ' The name passed must stay identical to the property name for binding listeners
                ' to match it.
                Me.RaisePropertyChanged("ExternalRememberMeOptOutRequest")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChangedHandler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            ' Uses the local copy of the delegate rather than the event field, so the delegate
            ' that was tested is the one that is called.
            If (Not (propertyChangedHandler) Is Nothing) Then
                propertyChangedHandler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
End Namespace
