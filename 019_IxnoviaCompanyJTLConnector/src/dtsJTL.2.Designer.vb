Option Strict Off
Option Explicit On

Partial Public Class dtsJTL
    Inherits Global.System.Data.DataSet
    
    Partial Public Class tabJTLInvoicesInternalDataTable
        Inherits Global.System.Data.TypedTableBase(Of tabJTLInvoicesInternalRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property ArticleQuantityColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnArticleQuantity
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property ArticleRebatePercentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnArticleRebatePercent
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property ArticleNetAmountColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnArticleNetAmount
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property ArticleTotalNetAmountColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnArticleTotalNetAmount
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property ArticleTotalGrossAmountColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnArticleTotalGrossAmount
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property ArticleVATPercentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnArticleVATPercent
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property CurrencyCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCurrencyCode
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property ExternalOrderIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnExternalOrderID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property InvoiceDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInvoiceDate
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property TrackingNumberColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTrackingNumber
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property PaymentTransactionInfo1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnPaymentTransactionInfo1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property OrderPrimaryKeyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOrderPrimaryKey
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property OrderRemarksColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOrderRemarks
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property OrderCouponAmountColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOrderCouponAmount
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property CustomerGroupNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCustomerGroupName
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property ArticleWeightColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnArticleWeight
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property ArticleBarcodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnArticleBarcode
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property ArticleTaricNumberColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnArticleTaricNumber
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As tabJTLInvoicesInternalRow
            Get
                Return CType(Me.Rows(index),tabJTLInvoicesInternalRow)
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overloads Sub AddtabJTLInvoicesInternalRow(ByVal row As tabJTLInvoicesInternalRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overloads Function AddtabJTLInvoicesInternalRow( _
                    ByVal JTLCompanyID As Integer,  _
                    ByVal ShopID As Integer,  _
                    ByVal ShopName As String,  _
                    ByVal OrderID As String,  _
                    ByVal CustomerID As Integer,  _
                    ByVal SubShopID As String,  _
                    ByVal SubShopName As String,  _
                    ByVal DebtorNo As Integer,  _
                    ByVal InvoiceNo As String,  _
                    ByVal ShippingAmount As Decimal,  _
                    ByVal CompanyName As String,  _
                    ByVal FamilyName As String,  _
                    ByVal FirstName As String,  _
                    ByVal eMail As String,  _
                    ByVal EBayName As String,  _
                    ByVal VATID As String,  _
                    ByVal Country As String,  _
                    ByVal DeliveryCountry As String,  _
                    ByVal PaymentTypeID As Integer,  _
                    ByVal PaymentTypeName As String,  _
                    ByVal DistributionCountry As String,  _
                    ByVal ArticleNo As String,  _
                    ByVal ArticleDescription As String,  _
                    ByVal ArticleQuantity As Decimal,  _
                    ByVal ArticleRebatePercent As Decimal,  _
                    ByVal ArticleNetAmount As Decimal,  _
                    ByVal ArticleTotalNetAmount As Decimal,  _
                    ByVal ArticleTotalGrossAmount As Decimal,  _
                    ByVal ArticleVATPercent As Decimal,  _
                    ByVal CurrencyCode As String,  _
                    ByVal ExternalOrderID As String,  _
                    ByVal InvoiceDate As Date,  _
                    ByVal TrackingNumber As String,  _
                    ByVal PaymentTransactionInfo1 As String,  _
                    ByVal OrderPrimaryKey As Long,  _
                    ByVal OrderRemarks As String,  _
                    ByVal OrderCouponAmount As Decimal,  _
                    ByVal CustomerGroupName As String,  _
                    ByVal ArticleWeight As Decimal,  _
                    ByVal ArticleBarcode As String,  _
                    ByVal ArticleTaricNumber As String) As tabJTLInvoicesInternalRow
            Dim rowtabJTLInvoicesInternalRow As tabJTLInvoicesInternalRow = CType(Me.NewRow,tabJTLInvoicesInternalRow)
            Dim columnValuesArray() As Object = New Object() {JTLCompanyID, ShopID, ShopName, OrderID, CustomerID, SubShopID, SubShopName, DebtorNo, InvoiceNo, ShippingAmount, CompanyName, FamilyName, FirstName, eMail, EBayName, VATID, Country, DeliveryCountry, PaymentTypeID, PaymentTypeName, DistributionCountry, ArticleNo, ArticleDescription, ArticleQuantity, ArticleRebatePercent, ArticleNetAmount, ArticleTotalNetAmount, ArticleTotalGrossAmount, ArticleVATPercent, CurrencyCode, ExternalOrderID, InvoiceDate, TrackingNumber, PaymentTransactionInfo1, OrderPrimaryKey, OrderRemarks, OrderCouponAmount, CustomerGroupName, ArticleWeight, ArticleBarcode, ArticleTaricNumber}
            rowtabJTLInvoicesInternalRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowtabJTLInvoicesInternalRow)
            Return rowtabJTLInvoicesInternalRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As tabJTLInvoicesInternalDataTable = CType(MyBase.Clone,tabJTLInvoicesInternalDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tabJTLInvoicesInternalDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnJTLCompanyID = MyBase.Columns("JTLCompanyID")
            Me.columnShopID = MyBase.Columns("ShopID")
            Me.columnShopName = MyBase.Columns("ShopName")
            Me.columnOrderID = MyBase.Columns("OrderID")
            Me.columnCustomerID = MyBase.Columns("CustomerID")
            Me.columnSubShopID = MyBase.Columns("SubShopID")
            Me.columnSubShopName = MyBase.Columns("SubShopName")
            Me.columnDebtorNo = MyBase.Columns("DebtorNo")
            Me.columnInvoiceNo = MyBase.Columns("InvoiceNo")
            Me.columnShippingAmount = MyBase.Columns("ShippingAmount")
            Me.columnCompanyName = MyBase.Columns("CompanyName")
            Me.columnFamilyName = MyBase.Columns("FamilyName")
            Me.columnFirstName = MyBase.Columns("FirstName")
            Me.columneMail = MyBase.Columns("EMail")
            Me.columnEBayName = MyBase.Columns("EBayName")
            Me.columnVATID = MyBase.Columns("VATID")
            Me.columnCountry = MyBase.Columns("Country")
            Me.columnDeliveryCountry = MyBase.Columns("DeliveryCountry")
            Me.columnPaymentTypeID = MyBase.Columns("PaymentTypeID")
            Me.columnPaymentTypeName = MyBase.Columns("PaymentTypeName")
            Me.columnDistributionCountry = MyBase.Columns("DistributionCountry")
            Me.columnArticleNo = MyBase.Columns("ArticleNo")
            Me.columnArticleDescription = MyBase.Columns("ArticleDescription")
            Me.columnArticleQuantity = MyBase.Columns("ArticleQuantity")
            Me.columnArticleRebatePercent = MyBase.Columns("ArticleRebatePercent")
            Me.columnArticleNetAmount = MyBase.Columns("ArticleNetAmount")
            Me.columnArticleTotalNetAmount = MyBase.Columns("ArticleTotalNetAmount")
            Me.columnArticleTotalGrossAmount = MyBase.Columns("ArticleTotalGrossAmount")
            Me.columnArticleVATPercent = MyBase.Columns("ArticleVATPercent")
            Me.columnCurrencyCode = MyBase.Columns("CurrencyCode")
            Me.columnExternalOrderID = MyBase.Columns("ExternalOrderID")
            Me.columnInvoiceDate = MyBase.Columns("InvoiceDate")
            Me.columnTrackingNumber = MyBase.Columns("TrackingNumber")
            Me.columnPaymentTransactionInfo1 = MyBase.Columns("PaymentTransactionInfo1")
            Me.columnOrderPrimaryKey = MyBase.Columns("OrderPrimaryKey")
            Me.columnOrderRemarks = MyBase.Columns("OrderRemarks")
            Me.columnOrderCouponAmount = MyBase.Columns("OrderCouponAmount")
            Me.columnCustomerGroupName = MyBase.Columns("CustomerGroupName")
            Me.columnArticleWeight = MyBase.Columns("ArticleWeight")
            Me.columnArticleBarcode = MyBase.Columns("ArticleBarcode")
            Me.columnArticleTaricNumber = MyBase.Columns("ArticleTaricNumber")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Private Sub InitClass()
            Me.columnJTLCompanyID = New Global.System.Data.DataColumn("JTLCompanyID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnJTLCompanyID)
            Me.columnShopID = New Global.System.Data.DataColumn("ShopID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnShopID)
            Me.columnShopName = New Global.System.Data.DataColumn("ShopName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnShopName)
            Me.columnOrderID = New Global.System.Data.DataColumn("OrderID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOrderID)
            Me.columnCustomerID = New Global.System.Data.DataColumn("CustomerID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCustomerID)
            Me.columnSubShopID = New Global.System.Data.DataColumn("SubShopID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSubShopID)
            Me.columnSubShopName = New Global.System.Data.DataColumn("SubShopName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSubShopName)
            Me.columnDebtorNo = New Global.System.Data.DataColumn("DebtorNo", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDebtorNo)
            Me.columnInvoiceNo = New Global.System.Data.DataColumn("InvoiceNo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInvoiceNo)
            Me.columnShippingAmount = New Global.System.Data.DataColumn("ShippingAmount", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnShippingAmount)
            Me.columnCompanyName = New Global.System.Data.DataColumn("CompanyName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCompanyName)
            Me.columnFamilyName = New Global.System.Data.DataColumn("FamilyName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFamilyName)
            Me.columnFirstName = New Global.System.Data.DataColumn("FirstName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFirstName)
            Me.columneMail = New Global.System.Data.DataColumn("EMail", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.columneMail.ExtendedProperties.Add("Generator_ColumnPropNameInRow", "eMail")
            Me.columneMail.ExtendedProperties.Add("Generator_ColumnPropNameInTable", "eMailColumn")
            Me.columneMail.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "columneMail")
            Me.columneMail.ExtendedProperties.Add("Generator_UserColumnName", "EMail")
            MyBase.Columns.Add(Me.columneMail)
            Me.columnEBayName = New Global.System.Data.DataColumn("EBayName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEBayName)
            Me.columnVATID = New Global.System.Data.DataColumn("VATID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVATID)
            Me.columnCountry = New Global.System.Data.DataColumn("Country", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCountry)
            Me.columnDeliveryCountry = New Global.System.Data.DataColumn("DeliveryCountry", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDeliveryCountry)
            Me.columnPaymentTypeID = New Global.System.Data.DataColumn("PaymentTypeID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPaymentTypeID)
            Me.columnPaymentTypeName = New Global.System.Data.DataColumn("PaymentTypeName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPaymentTypeName)
            Me.columnDistributionCountry = New Global.System.Data.DataColumn("DistributionCountry", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDistributionCountry)
            Me.columnArticleNo = New Global.System.Data.DataColumn("ArticleNo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnArticleNo)
            Me.columnArticleDescription = New Global.System.Data.DataColumn("ArticleDescription", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnArticleDescription)
            Me.columnArticleQuantity = New Global.System.Data.DataColumn("ArticleQuantity", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnArticleQuantity)
            Me.columnArticleRebatePercent = New Global.System.Data.DataColumn("ArticleRebatePercent", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnArticleRebatePercent)
            Me.columnArticleNetAmount = New Global.System.Data.DataColumn("ArticleNetAmount", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnArticleNetAmount)
            Me.columnArticleTotalNetAmount = New Global.System.Data.DataColumn("ArticleTotalNetAmount", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnArticleTotalNetAmount)
            Me.columnArticleTotalGrossAmount = New Global.System.Data.DataColumn("ArticleTotalGrossAmount", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnArticleTotalGrossAmount)
            Me.columnArticleVATPercent = New Global.System.Data.DataColumn("ArticleVATPercent", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnArticleVATPercent)
            Me.columnCurrencyCode = New Global.System.Data.DataColumn("CurrencyCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCurrencyCode)
            Me.columnExternalOrderID = New Global.System.Data.DataColumn("ExternalOrderID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnExternalOrderID)
            Me.columnInvoiceDate = New Global.System.Data.DataColumn("InvoiceDate", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInvoiceDate)
            Me.columnTrackingNumber = New Global.System.Data.DataColumn("TrackingNumber", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTrackingNumber)
            Me.columnPaymentTransactionInfo1 = New Global.System.Data.DataColumn("PaymentTransactionInfo1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPaymentTransactionInfo1)
            Me.columnOrderPrimaryKey = New Global.System.Data.DataColumn("OrderPrimaryKey", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOrderPrimaryKey)
            Me.columnOrderRemarks = New Global.System.Data.DataColumn("OrderRemarks", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOrderRemarks)
            Me.columnOrderCouponAmount = New Global.System.Data.DataColumn("OrderCouponAmount", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOrderCouponAmount)
            Me.columnCustomerGroupName = New Global.System.Data.DataColumn("CustomerGroupName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCustomerGroupName)
            Me.columnArticleWeight = New Global.System.Data.DataColumn("ArticleWeight", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnArticleWeight)
            Me.columnArticleBarcode = New Global.System.Data.DataColumn("ArticleBarcode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnArticleBarcode)
            Me.columnArticleTaricNumber = New Global.System.Data.DataColumn("ArticleTaricNumber", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnArticleTaricNumber)
            Me.columnShopID.AutoIncrementSeed = -1
            Me.columnShopID.AutoIncrementStep = -1
            Me.columnDebtorNo.DefaultValue = CType(0,Integer)
            Me.columnShippingAmount.DefaultValue = CType(0,Decimal)
            Me.columnPaymentTypeID.DefaultValue = CType(0,Integer)
            Me.columnArticleQuantity.DefaultValue = CType(0,Decimal)
            Me.columnArticleNetAmount.DefaultValue = CType(0,Decimal)
            Me.columnArticleTotalNetAmount.DefaultValue = CType(0,Decimal)
            Me.columnArticleTotalGrossAmount.DefaultValue = CType(0,Decimal)
            Me.columnArticleVATPercent.DefaultValue = CType(0,Decimal)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function NewtabJTLInvoicesInternalRow() As tabJTLInvoicesInternalRow
            Return CType(Me.NewRow,tabJTLInvoicesInternalRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tabJTLInvoicesInternalRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tabJTLInvoicesInternalRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.tabJTLInvoicesInternalRowChangedEvent) Is Nothing) Then
                RaiseEvent tabJTLInvoicesInternalRowChanged(Me, New tabJTLInvoicesInternalRowChangeEvent(CType(e.Row,tabJTLInvoicesInternalRow), e.Action))
            End If
        End Sub
        
    End Class
    
End Class
