Option Strict Off
Option Explicit On

Partial Public Class dtsJTL
    Inherits Global.System.Data.DataSet
    
    Partial Public Class tabJTLInvoicesInternalRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ShopName() As String
            Get
                If Me.IsShopNameNull Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tabletabJTLInvoicesInternal.ShopNameColumn),String)
                End If
            End Get
            Set
                Me(Me.tabletabJTLInvoicesInternal.ShopNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property OrderID() As String
            Get
                Try 
                    Return CType(Me(Me.tabletabJTLInvoicesInternal.OrderIDColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OrderID' in table 'tabJTLInvoicesInternal' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletabJTLInvoicesInternal.OrderIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property CustomerID() As Integer
            Get
                Try 
                    Return CType(Me(Me.tabletabJTLInvoicesInternal.CustomerIDColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CustomerID' in table 'tabJTLInvoicesInternal' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletabJTLInvoicesInternal.CustomerIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property SubShopID() As String
            Get
                If Me.IsSubShopIDNull Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tabletabJTLInvoicesInternal.SubShopIDColumn),String)
                End If
            End Get
            Set
                Me(Me.tabletabJTLInvoicesInternal.SubShopIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property SubShopName() As String
            Get
                If Me.IsSubShopNameNull Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tabletabJTLInvoicesInternal.SubShopNameColumn),String)
                End If
            End Get
            Set
                Me(Me.tabletabJTLInvoicesInternal.SubShopNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property DebtorNo() As Integer
            Get
                Try 
                    Return CType(Me(Me.tabletabJTLInvoicesInternal.DebtorNoColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DebtorNo' in table 'tabJTLInvoicesInternal' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletabJTLInvoicesInternal.DebtorNoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property InvoiceNo() As String
            Get
                Try 
                    Return CType(Me(Me.tabletabJTLInvoicesInternal.InvoiceNoColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'InvoiceNo' in table 'tabJTLInvoicesInternal' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletabJTLInvoicesInternal.InvoiceNoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ShippingAmount() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletabJTLInvoicesInternal.ShippingAmountColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ShippingAmount' in table 'tabJTLInvoicesInternal' is DBNull.",  _
                            e)
                End Try
            End Get
            Set
                Me(Me.tabletabJTLInvoicesInternal.ShippingAmountColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property CompanyName() As String
            Get
                If Me.IsCompanyNameNull Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tabletabJTLInvoicesInternal.CompanyNameColumn),String)
                End If
            End Get
            Set
                Me(Me.tabletabJTLInvoicesInternal.CompanyNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property FamilyName() As String
            Get
                If Me.IsFamilyNameNull Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tabletabJTLInvoicesInternal.FamilyNameColumn),String)
                End If
            End Get
            Set
                Me(Me.tabletabJTLInvoicesInternal.FamilyNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property FirstName() As String
            Get
                If Me.IsFirstNameNull Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tabletabJTLInvoicesInternal.FirstNameColumn),String)
                End If
            End Get
            Set
                Me(Me.tabletabJTLInvoicesInternal.FirstNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property eMail() As String
            Get
                If Me.IseMailNull Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tabletabJTLInvoicesInternal.eMailColumn),String)
                End If
            End Get
            Set
                Me(Me.tabletabJTLInvoicesInternal.eMailColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property EBayName() As String
            Get
                If Me.IsEBayNameNull Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tabletabJTLInvoicesInternal.EBayNameColumn),String)
                End If
            End Get
            Set
                Me(Me.tabletabJTLInvoicesInternal.EBayNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property VATID() As String
            Get
                If Me.IsVATIDNull Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tabletabJTLInvoicesInternal.VATIDColumn),String)
                End If
            End Get
            Set
                Me(Me.tabletabJTLInvoicesInternal.VATIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Country() As String
            Get
                If Me.IsCountryNull Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tabletabJTLInvoicesInternal.CountryColumn),String)
                End If
            End Get
            Set
                Me(Me.tabletabJTLInvoicesInternal.CountryColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property DeliveryCountry() As String
            Get
                If Me.IsDeliveryCountryNull Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tabletabJTLInvoicesInternal.DeliveryCountryColumn),String)
                End If
            End Get
            Set
                Me(Me.tabletabJTLInvoicesInternal.DeliveryCountryColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property PaymentTypeID() As Integer
            Get
                Try 
                    Return CType(Me(Me.tabletabJTLInvoicesInternal.PaymentTypeIDColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PaymentTypeID' in table 'tabJTLInvoicesInternal' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletabJTLInvoicesInternal.PaymentTypeIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property PaymentTypeName() As String
            Get
                If Me.IsPaymentTypeNameNull Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tabletabJTLInvoicesInternal.PaymentTypeNameColumn),String)
                End If
            End Get
            Set
                Me(Me.tabletabJTLInvoicesInternal.PaymentTypeNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property DistributionCountry() As String
            Get
                If Me.IsDistributionCountryNull Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tabletabJTLInvoicesInternal.DistributionCountryColumn),String)
                End If
            End Get
            Set
                Me(Me.tabletabJTLInvoicesInternal.DistributionCountryColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ArticleNo() As String
            Get
                If Me.IsArticleNoNull Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tabletabJTLInvoicesInternal.ArticleNoColumn),String)
                End If
            End Get
            Set
                Me(Me.tabletabJTLInvoicesInternal.ArticleNoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ArticleDescription() As String
            Get
                If Me.IsArticleDescriptionNull Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tabletabJTLInvoicesInternal.ArticleDescriptionColumn),String)
                End If
            End Get
            Set
                Me(Me.tabletabJTLInvoicesInternal.ArticleDescriptionColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ArticleQuantity() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletabJTLInvoicesInternal.ArticleQuantityColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ArticleQuantity' in table 'tabJTLInvoicesInternal' is DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tabletabJTLInvoicesInternal.ArticleQuantityColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ArticleRebatePercent() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletabJTLInvoicesInternal.ArticleRebatePercentColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ArticleRebatePercent' in table 'tabJTLInvoicesInternal' is"& _ 
                            " DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletabJTLInvoicesInternal.ArticleRebatePercentColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ArticleNetAmount() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletabJTLInvoicesInternal.ArticleNetAmountColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ArticleNetAmount' in table 'tabJTLInvoicesInternal' is DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletabJTLInvoicesInternal.ArticleNetAmountColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ArticleTotalNetAmount() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletabJTLInvoicesInternal.ArticleTotalNetAmountColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ArticleTotalNetAmount' in table 'tabJTLInvoicesInternal' i"& _ 
                            "s DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletabJTLInvoicesInternal.ArticleTotalNetAmountColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ArticleTotalGrossAmount() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletabJTLInvoicesInternal.ArticleTotalGrossAmountColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ArticleTotalGrossAmount' in table 'tabJTLInvoicesInternal' "& _ 
                            "is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletabJTLInvoicesInternal.ArticleTotalGrossAmountColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ArticleVATPercent() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletabJTLInvoicesInternal.ArticleVATPercentColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ArticleVATPercent' in table 'tabJTLInvoicesInternal' is DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletabJTLInvoicesInternal.ArticleVATPercentColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property CurrencyCode() As String
            Get
                If Me.IsCurrencyCodeNull Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tabletabJTLInvoicesInternal.CurrencyCodeColumn),String)
                End If
            End Get
            Set
                Me(Me.tabletabJTLInvoicesInternal.CurrencyCodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ExternalOrderID() As String
            Get
                If Me.IsExternalOrderIDNull Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tabletabJTLInvoicesInternal.ExternalOrderIDColumn),String)
                End If
            End Get
            Set
                Me(Me.tabletabJTLInvoicesInternal.ExternalOrderIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property InvoiceDate() As Date
            Get
                Try 
                    Return CType(Me(Me.tabletabJTLInvoicesInternal.InvoiceDateColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'InvoiceDate' in table 'tabJTLInvoicesInternal' is DBNull.",  _
                            e)
                End Try
            End Get
            Set
                Me(Me.tabletabJTLInvoicesInternal.InvoiceDateColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property TrackingNumber() As String
            Get
                If Me.IsTrackingNumberNull Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tabletabJTLInvoicesInternal.TrackingNumberColumn),String)
                End If
            End Get
            Set
                Me(Me.tabletabJTLInvoicesInternal.TrackingNumberColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property PaymentTransactionInfo1() As String
            Get
                If Me.IsPaymentTransactionInfo1Null Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tabletabJTLInvoicesInternal.PaymentTransactionInfo1Column),String)
                End If
            End Get
            Set
                Me(Me.tabletabJTLInvoicesInternal.PaymentTransactionInfo1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property OrderPrimaryKey() As Long
            Get
                Try 
                    Return CType(Me(Me.tabletabJTLInvoicesInternal.OrderPrimaryKeyColumn),Long)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OrderPrimaryKey' in table 'tabJTLInvoicesInternal' is DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tabletabJTLInvoicesInternal.OrderPrimaryKeyColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property OrderRemarks() As String
            Get
                If Me.IsOrderRemarksNull Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tabletabJTLInvoicesInternal.OrderRemarksColumn),String)
                End If
            End Get
            Set
                Me(Me.tabletabJTLInvoicesInternal.OrderRemarksColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property OrderCouponAmount() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletabJTLInvoicesInternal.OrderCouponAmountColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OrderCouponAmount' in table 'tabJTLInvoicesInternal' is DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tabletabJTLInvoicesInternal.OrderCouponAmountColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property CustomerGroupName() As String
            Get
                If Me.IsCustomerGroupNameNull Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tabletabJTLInvoicesInternal.CustomerGroupNameColumn),String)
                End If
            End Get
            Set
                Me(Me.tabletabJTLInvoicesInternal.CustomerGroupNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ArticleWeight() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletabJTLInvoicesInternal.ArticleWeightColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ArticleWeight' in table 'tabJTLInvoicesInternal' is DBNull.",  _
                            e)
                End Try
            End Get
            Set
                Me(Me.tabletabJTLInvoicesInternal.ArticleWeightColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ArticleBarcode() As String
            Get
                If Me.IsArticleBarcodeNull Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tabletabJTLInvoicesInternal.ArticleBarcodeColumn),String)
                End If
            End Get
            Set
                Me(Me.tabletabJTLInvoicesInternal.ArticleBarcodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ArticleTaricNumber() As String
            Get
                If Me.IsArticleTaricNumberNull Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tabletabJTLInvoicesInternal.ArticleTaricNumberColumn),String)
                End If
            End Get
            Set
                Me(Me.tabletabJTLInvoicesInternal.ArticleTaricNumberColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsJTLCompanyIDNull() As Boolean
            Return Me.IsNull(Me.tabletabJTLInvoicesInternal.JTLCompanyIDColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetJTLCompanyIDNull()
            Me(Me.tabletabJTLInvoicesInternal.JTLCompanyIDColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsShopIDNull() As Boolean
            Return Me.IsNull(Me.tabletabJTLInvoicesInternal.ShopIDColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetShopIDNull()
            Me(Me.tabletabJTLInvoicesInternal.ShopIDColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsShopNameNull() As Boolean
            Return Me.IsNull(Me.tabletabJTLInvoicesInternal.ShopNameColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetShopNameNull()
            Me(Me.tabletabJTLInvoicesInternal.ShopNameColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsOrderIDNull() As Boolean
            Return Me.IsNull(Me.tabletabJTLInvoicesInternal.OrderIDColumn)
        End Function
        
    End Class
    
End Class
