' Defines data classes for the PayPal SOAP interface. XmlSerializer writes them as elements in the
' urn:ebay:apis:eBLBaseComponents namespace, in the sequence fixed by each property's Order value.
' Each class keeps its values in private fields behind properties. Each setter stores the value
' first and then raises PropertyChanged with the property's own name, so a listener can read the
' new value straight away. CustomSecurityHeaderType nests a UserIdPasswordType through its
' Credentials property. ReverseTransactionResponseDetailsType and
' UpdateRecurringPaymentsProfileResponseDetailsType carry only string identifiers and a status.
Option Strict On
Option Explicit On


Namespace PayPalSOAP_LIVE
    
    ''' <summary>
    ''' The XmlType namespace attribute controls how the type is qualified when serialized.
    ''' Serializable allows binary or remoting serialization of the fields, and
    ''' DesignerCategory("code") keeps the class out of the visual designer.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ebay:apis:eBLBaseComponents")>  _
    Public Class CustomSecurityHeaderType
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Backing fields are written only through the property setters below, so every change made
        ''' through a property raises a notification. A direct field assignment inside the class
        ''' would not.
        ''' </summary>
        Private eBayAuthTokenField As String
        
        Private hardExpirationWarningField As String
        
        ''' <summary>
        ''' The nested credentials object raises its own PropertyChanged. Changing
        ''' Credentials.Username raises the event only on the UserIdPasswordType instance, not on
        ''' this header. Only replacing the whole Credentials object raises "Credentials" here.
        ''' </summary>
        Private credentialsField As UserIdPasswordType
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property eBayAuthToken() As String
            Get
                Return Me.eBayAuthTokenField
            End Get
            Set(ByVal value As String)
                Me.eBayAuthTokenField = value
                ' No equality check is made. Assigning the same token twice raises PropertyChanged
                ' twice, so listeners must tolerate repeated notifications.
                Me.RaisePropertyChanged("eBayAuthToken")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property HardExpirationWarning() As String
            Get
                Return Me.hardExpirationWarningField
            End Get
            Set(ByVal value As String)
                Me.hardExpirationWarningField = value
                Me.RaisePropertyChanged("HardExpirationWarning")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property Credentials() As UserIdPasswordType
            Get
                Return Me.credentialsField
            End Get
            Set(ByVal value As UserIdPasswordType)
                Me.credentialsField = value
                ' The name passed is the property name, not the field name. Data-binding code
                ' matches on this exact string, so renaming the property needs the literal changed
                ' too.
                Me.RaisePropertyChanged("Credentials")
            End Set
        End Property
        
        ''' <summary>
        ''' Declaring the event with Implements links it to INotifyPropertyChanged. VB creates the
        ''' hidden PropertyChangedEvent delegate field that RaisePropertyChanged reads below.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Protected lets a subclass raise notifications for properties it adds, using the same
        ''' delegate.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' The handler delegate is copied into a local first. If another thread removes the
            ' last handler between the check and the call, the local still holds a valid delegate
            ' instead of Nothing.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            ' With no subscribers the delegate is Nothing, and the setter only stores the value.
            If (Not (propertyChanged) Is Nothing) Then
                ' The sender is this instance, so a handler shared across several objects can tell
                ' which one changed.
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
    Public Class UserIdPasswordType
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' These eight fields map to elements in Order 0 through 7. Once one element carries an
        ''' Order, XmlSerializer requires Order on every element of the class, so a new property
        ''' must get the next number.
        ''' </summary>
        Private appIdField As String
        
        Private devIdField As String
        
        Private authCertField As String
        
        Private usernameField As String
        
        Private passwordField As String
        
        Private signatureField As String
        
        Private subjectField As String
        
        Private authTokenField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property AppId() As String
            Get
                Return Me.appIdField
            End Get
            Set(ByVal value As String)
                Me.appIdField = value
                Me.RaisePropertyChanged("AppId")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property DevId() As String
            Get
                Return Me.devIdField
            End Get
            Set(ByVal value As String)
                Me.devIdField = value
                Me.RaisePropertyChanged("DevId")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property AuthCert() As String
            Get
                Return Me.authCertField
            End Get
            Set(ByVal value As String)
                Me.authCertField = value
                Me.RaisePropertyChanged("AuthCert")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property Username() As String
            Get
                Return Me.usernameField
            End Get
            Set(ByVal value As String)
                Me.usernameField = value
                Me.RaisePropertyChanged("Username")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property Password() As String
            Get
                Return Me.passwordField
            End Get
            Set(ByVal value As String)
                ' The value is kept as given, and PropertyChanged announces only the name
                ' "Password", never the value itself.
                Me.passwordField = value
                Me.RaisePropertyChanged("Password")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>  _
        Public Property Signature() As String
            Get
                Return Me.signatureField
            End Get
            Set(ByVal value As String)
                Me.signatureField = value
                Me.RaisePropertyChanged("Signature")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=6)>  _
        Public Property Subject() As String
            Get
                Return Me.subjectField
            End Get
            Set(ByVal value As String)
                Me.subjectField = value
                Me.RaisePropertyChanged("Subject")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=7)>  _
        Public Property AuthToken() As String
            Get
                Return Me.authTokenField
            End Get
            Set(ByVal value As String)
                Me.authTokenField = value
                Me.RaisePropertyChanged("AuthToken")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            ' This copy-then-test step matches the header class. Each class declares its own event
            ' and helper because none shares a common base beyond Object.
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
    Public Class ReverseTransactionResponseDetailsType
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' ReverseTransactionID is marked IsNullable, so when it is Nothing the serializer writes
        ''' an element with xsi:nil="true". Status, lacking that flag, is left out of the XML
        ''' entirely when Nothing.
        ''' </summary>
        Private reverseTransactionIDField As String
        
        Private statusField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=0)>  _
        Public Property ReverseTransactionID() As String
            Get
                Return Me.reverseTransactionIDField
            End Get
            Set(ByVal value As String)
                Me.reverseTransactionIDField = value
                ' Setting ReverseTransactionID to Nothing still raises "ReverseTransactionID", so
                ' listeners must expect null values.
                Me.RaisePropertyChanged("ReverseTransactionID")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property Status() As String
            Get
                Return Me.statusField
            End Get
            Set(ByVal value As String)
                Me.statusField = value
                Me.RaisePropertyChanged("Status")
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
    Public Class UpdateRecurringPaymentsProfileResponseDetailsType
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' This type holds only the profile identifier, serialized as the single element at Order
        ''' 0.
        ''' </summary>
        Private profileIDField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property ProfileID() As String
            Get
                Return Me.profileIDField
            End Get
            Set(ByVal value As String)
                Me.profileIDField = value
                ' As elsewhere, the field changes before the event fires. A handler that reads
                ' ProfileID sees the new identifier, not the old one.
                Me.RaisePropertyChanged("ProfileID")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' If an exception escapes from a handler invoked on the next line, it propagates out
            ' of the ProfileID setter. The field has already been updated by then, so the new
            ' value stays stored.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
End Namespace
