Option Strict Off
Option Explicit On

Partial Public Class dtsJTL
    Inherits Global.System.Data.DataSet
    
    Partial Public Class tabJTLPaymentInfosRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetOrderPrimaryKeyNull()
            Me(Me.tabletabJTLPaymentInfos.OrderPrimaryKeyColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsPaymentTransactionInfoNull() As Boolean
            Return Me.IsNull(Me.tabletabJTLPaymentInfos.PaymentTransactionInfoColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetPaymentTransactionInfoNull()
            Me(Me.tabletabJTLPaymentInfos.PaymentTransactionInfoColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsPaymentTransactionInfoAlternateNull() As Boolean
            Return Me.IsNull(Me.tabletabJTLPaymentInfos.PaymentTransactionInfoAlternateColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetPaymentTransactionInfoAlternateNull()
            Me(Me.tabletabJTLPaymentInfos.PaymentTransactionInfoAlternateColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Public Class tabJTLCompaniesRow
        Inherits Global.System.Data.DataRow
        
        Private tabletabJTLCompanies As tabJTLCompaniesDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletabJTLCompanies = CType(Me.Table,tabJTLCompaniesDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property JTLCompanyID() As Integer
            Get
                Try 
                    Return CType(Me(Me.tabletabJTLCompanies.JTLCompanyIDColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'JTLCompanyID' in table 'tabJTLCompanies' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletabJTLCompanies.JTLCompanyIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property JTLCompanyName() As String
            Get
                If Me.IsJTLCompanyNameNull Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tabletabJTLCompanies.JTLCompanyNameColumn),String)
                End If
            End Get
            Set
                Me(Me.tabletabJTLCompanies.JTLCompanyNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property JTLCompanyCity() As String
            Get
                If Me.IsJTLCompanyCityNull Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tabletabJTLCompanies.JTLCompanyCityColumn),String)
                End If
            End Get
            Set
                Me(Me.tabletabJTLCompanies.JTLCompanyCityColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsJTLCompanyIDNull() As Boolean
            Return Me.IsNull(Me.tabletabJTLCompanies.JTLCompanyIDColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetJTLCompanyIDNull()
            Me(Me.tabletabJTLCompanies.JTLCompanyIDColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsJTLCompanyNameNull() As Boolean
            Return Me.IsNull(Me.tabletabJTLCompanies.JTLCompanyNameColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetJTLCompanyNameNull()
            Me(Me.tabletabJTLCompanies.JTLCompanyNameColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsJTLCompanyCityNull() As Boolean
            Return Me.IsNull(Me.tabletabJTLCompanies.JTLCompanyCityColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetJTLCompanyCityNull()
            Me(Me.tabletabJTLCompanies.JTLCompanyCityColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class tabJTLInvoicesRow
        Inherits Global.System.Data.DataRow
        
        Private tabletabJTLInvoices As tabJTLInvoicesDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletabJTLInvoices = CType(Me.Table,tabJTLInvoicesDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property JTLCompanyID() As Integer
            Get
                Try 
                    Return CType(Me(Me.tabletabJTLInvoices.JTLCompanyIDColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'JTLCompanyID' in table 'tabJTLInvoices' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletabJTLInvoices.JTLCompanyIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ShopID() As Integer
            Get
                Try 
                    Return CType(Me(Me.tabletabJTLInvoices.ShopIDColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ShopID' in table 'tabJTLInvoices' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletabJTLInvoices.ShopIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ShopName() As String
            Get
                If Me.IsShopNameNull Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tabletabJTLInvoices.ShopNameColumn),String)
                End If
            End Get
            Set
                Me(Me.tabletabJTLInvoices.ShopNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property OrderID() As String
            Get
                Try 
                    Return CType(Me(Me.tabletabJTLInvoices.OrderIDColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OrderID' in table 'tabJTLInvoices' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletabJTLInvoices.OrderIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property CustomerID() As Integer
            Get
                Try 
                    Return CType(Me(Me.tabletabJTLInvoices.CustomerIDColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CustomerID' in table 'tabJTLInvoices' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletabJTLInvoices.CustomerIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property SubShopID() As String
            Get
                If Me.IsSubShopIDNull Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tabletabJTLInvoices.SubShopIDColumn),String)
                End If
            End Get
            Set
                Me(Me.tabletabJTLInvoices.SubShopIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property SubShopName() As String
            Get
                If Me.IsSubShopNameNull Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tabletabJTLInvoices.SubShopNameColumn),String)
                End If
            End Get
            Set
                Me(Me.tabletabJTLInvoices.SubShopNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property DebtorNo() As Integer
            Get
                Try 
                    Return CType(Me(Me.tabletabJTLInvoices.DebtorNoColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DebtorNo' in table 'tabJTLInvoices' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletabJTLInvoices.DebtorNoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property InvoiceNo() As String
            Get
                Try 
                    Return CType(Me(Me.tabletabJTLInvoices.InvoiceNoColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'InvoiceNo' in table 'tabJTLInvoices' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletabJTLInvoices.InvoiceNoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ShippingAmount() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletabJTLInvoices.ShippingAmountColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ShippingAmount' in table 'tabJTLInvoices' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletabJTLInvoices.ShippingAmountColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property CompanyName() As String
            Get
                If Me.IsCompanyNameNull Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tabletabJTLInvoices.CompanyNameColumn),String)
                End If
            End Get
            Set
                Me(Me.tabletabJTLInvoices.CompanyNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property FamilyName() As String
            Get
                If Me.IsFamilyNameNull Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tabletabJTLInvoices.FamilyNameColumn),String)
                End If
            End Get
            Set
                Me(Me.tabletabJTLInvoices.FamilyNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property FirstName() As String
            Get
                If Me.IsFirstNameNull Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tabletabJTLInvoices.FirstNameColumn),String)
                End If
            End Get
            Set
                Me(Me.tabletabJTLInvoices.FirstNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property EMail() As String
            Get
                If Me.IsEMailNull Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tabletabJTLInvoices.EMailColumn),String)
                End If
            End Get
            Set
                Me(Me.tabletabJTLInvoices.EMailColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property EBayName() As String
            Get
                If Me.IsEBayNameNull Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tabletabJTLInvoices.EBayNameColumn),String)
                End If
            End Get
            Set
                Me(Me.tabletabJTLInvoices.EBayNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property VATID() As String
            Get
                If Me.IsVATIDNull Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tabletabJTLInvoices.VATIDColumn),String)
                End If
            End Get
            Set
                Me(Me.tabletabJTLInvoices.VATIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Country() As String
            Get
                If Me.IsCountryNull Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tabletabJTLInvoices.CountryColumn),String)
                End If
            End Get
            Set
                Me(Me.tabletabJTLInvoices.CountryColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property DeliveryCountry() As String
            Get
                If Me.IsDeliveryCountryNull Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tabletabJTLInvoices.DeliveryCountryColumn),String)
                End If
            End Get
            Set
                Me(Me.tabletabJTLInvoices.DeliveryCountryColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property PaymentTypeID() As Integer
            Get
                Try 
                    Return CType(Me(Me.tabletabJTLInvoices.PaymentTypeIDColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PaymentTypeID' in table 'tabJTLInvoices' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletabJTLInvoices.PaymentTypeIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property PaymentTypeName() As String
            Get
                If Me.IsPaymentTypeNameNull Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tabletabJTLInvoices.PaymentTypeNameColumn),String)
                End If
            End Get
            Set
                Me(Me.tabletabJTLInvoices.PaymentTypeNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property DistributionCountry() As String
            Get
                If Me.IsDistributionCountryNull Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tabletabJTLInvoices.DistributionCountryColumn),String)
                End If
            End Get
            Set
                Me(Me.tabletabJTLInvoices.DistributionCountryColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property TrackingNumber() As String
            Get
                If Me.IsTrackingNumberNull Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tabletabJTLInvoices.TrackingNumberColumn),String)
                End If
            End Get
            Set
                Me(Me.tabletabJTLInvoices.TrackingNumberColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ArticleNo() As String
            Get
                If Me.IsArticleNoNull Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tabletabJTLInvoices.ArticleNoColumn),String)
                End If
            End Get
            Set
                Me(Me.tabletabJTLInvoices.ArticleNoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ArticleDescription() As String
            Get
                If Me.IsArticleDescriptionNull Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tabletabJTLInvoices.ArticleDescriptionColumn),String)
                End If
            End Get
            Set
                Me(Me.tabletabJTLInvoices.ArticleDescriptionColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ArticleQuantity() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletabJTLInvoices.ArticleQuantityColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ArticleQuantity' in table 'tabJTLInvoices' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletabJTLInvoices.ArticleQuantityColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ArticleRebatePercent() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletabJTLInvoices.ArticleRebatePercentColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ArticleRebatePercent' in table 'tabJTLInvoices' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletabJTLInvoices.ArticleRebatePercentColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ArticleNetAmount() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletabJTLInvoices.ArticleNetAmountColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ArticleNetAmount' in table 'tabJTLInvoices' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletabJTLInvoices.ArticleNetAmountColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ArticleTotalNetAmount() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletabJTLInvoices.ArticleTotalNetAmountColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ArticleTotalNetAmount' in table 'tabJTLInvoices' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletabJTLInvoices.ArticleTotalNetAmountColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ArticleTotalGrossAmount() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletabJTLInvoices.ArticleTotalGrossAmountColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ArticleTotalGrossAmount' in table 'tabJTLInvoices' is DBNull"& _ 
                            ".", e)
                End Try
            End Get
            Set
                Me(Me.tabletabJTLInvoices.ArticleTotalGrossAmountColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ArticleVATPercent() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletabJTLInvoices.ArticleVATPercentColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ArticleVATPercent' in table 'tabJTLInvoices' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletabJTLInvoices.ArticleVATPercentColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property CurrencyCode() As String
            Get
                If Me.IsCurrencyCodeNull Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tabletabJTLInvoices.CurrencyCodeColumn),String)
                End If
            End Get
            Set
                Me(Me.tabletabJTLInvoices.CurrencyCodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ExternalOrderID() As String
            Get
                If Me.IsExternalOrderIDNull Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tabletabJTLInvoices.ExternalOrderIDColumn),String)
                End If
            End Get
            Set
                Me(Me.tabletabJTLInvoices.ExternalOrderIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property InvoiceDate() As Date
            Get
                Try 
                    Return CType(Me(Me.tabletabJTLInvoices.InvoiceDateColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'InvoiceDate' in table 'tabJTLInvoices' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletabJTLInvoices.InvoiceDateColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
