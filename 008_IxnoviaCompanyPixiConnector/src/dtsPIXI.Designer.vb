Option Strict Off
Option Explicit On

' Im globalen Namespace, den die Zeile "Imports dtsPIXI" des Connectors erwartet.
Namespace Global

    '''<summary>
    '''Represents a strongly typed in-memory cache of data.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
     Global.System.Xml.Serialization.XmlRootAttribute("dtsPIXI")>  _
    Partial Public Class dtsPIXI
        Inherits Global.System.Data.DataSet
    
        Private tabletabInvoices As tabInvoicesDataTable
    
        Public Sub New()
            MyBase.New
            Me.DataSetName = "dtsPIXI"
            Me.tabletabInvoices = New tabInvoicesDataTable()
            MyBase.Tables.Add(Me.tabletabInvoices)
        End Sub
    
        Public ReadOnly Property tabInvoices() As tabInvoicesDataTable
            Get
                Return Me.tabletabInvoices
            End Get
        End Property
    
        '''<summary>
        '''Represents the strongly named DataTable class.
        '''</summary>
        <Global.System.Serializable()>  _
        Partial Public Class tabInvoicesDataTable
            Inherits Global.System.Data.TypedTableBase(Of tabInvoicesRow)
        
            Public Sub New()
                MyBase.New
                Me.TableName = "tabInvoices"
                Me.BeginInit
                Me.InitClass
                Me.EndInit
            End Sub
        
            Public Overloads Sub AddtabInvoicesRow(ByVal row As tabInvoicesRow)
                Me.Rows.Add(row)
            End Sub
        
            Public Function NewtabInvoicesRow() As tabInvoicesRow
                Return CType(Me.NewRow,tabInvoicesRow)
            End Function
        
            Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
                Return New tabInvoicesRow(builder)
            End Function
        
            Protected Overrides Function GetRowType() As Global.System.Type
                Return GetType(tabInvoicesRow)
            End Function
        
            Private Sub InitClass()
                MyBase.Columns.Add(New Global.System.Data.DataColumn("ID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element))
                MyBase.Columns.Add(New Global.System.Data.DataColumn("ShopID", GetType(String), Nothing, Global.System.Data.MappingType.Element))
                MyBase.Columns.Add(New Global.System.Data.DataColumn("ShopName", GetType(String), Nothing, Global.System.Data.MappingType.Element))
                MyBase.Columns.Add(New Global.System.Data.DataColumn("OrderID", GetType(String), Nothing, Global.System.Data.MappingType.Element))
                MyBase.Columns.Add(New Global.System.Data.DataColumn("CustomerID", GetType(String), Nothing, Global.System.Data.MappingType.Element))
                MyBase.Columns.Add(New Global.System.Data.DataColumn("SubShopID", GetType(String), Nothing, Global.System.Data.MappingType.Element))
                MyBase.Columns.Add(New Global.System.Data.DataColumn("SubShopName", GetType(String), Nothing, Global.System.Data.MappingType.Element))
                MyBase.Columns.Add(New Global.System.Data.DataColumn("SubShopOrderID", GetType(String), Nothing, Global.System.Data.MappingType.Element))
                MyBase.Columns.Add(New Global.System.Data.DataColumn("CurrencyCode", GetType(String), Nothing, Global.System.Data.MappingType.Element))
                MyBase.Columns.Add(New Global.System.Data.DataColumn("DebtorNo", GetType(Integer), Nothing, Global.System.Data.MappingType.Element))
                MyBase.Columns.Add(New Global.System.Data.DataColumn("InvoiceNo", GetType(String), Nothing, Global.System.Data.MappingType.Element))
                MyBase.Columns.Add(New Global.System.Data.DataColumn("InvoiceDate", GetType(Date), Nothing, Global.System.Data.MappingType.Element))
                MyBase.Columns.Add(New Global.System.Data.DataColumn("TotalNetAmount", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element))
                MyBase.Columns.Add(New Global.System.Data.DataColumn("TotalVATAmount", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element))
                MyBase.Columns.Add(New Global.System.Data.DataColumn("TotalGrossAmount", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element))
                MyBase.Columns.Add(New Global.System.Data.DataColumn("ShippingAmount", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element))
                MyBase.Columns.Add(New Global.System.Data.DataColumn("CashOnDeliveryAmount", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element))
                MyBase.Columns.Add(New Global.System.Data.DataColumn("CouponAmount", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element))
                MyBase.Columns.Add(New Global.System.Data.DataColumn("CompanyName", GetType(String), Nothing, Global.System.Data.MappingType.Element))
                MyBase.Columns.Add(New Global.System.Data.DataColumn("FirstName", GetType(String), Nothing, Global.System.Data.MappingType.Element))
                MyBase.Columns.Add(New Global.System.Data.DataColumn("FamilyName", GetType(String), Nothing, Global.System.Data.MappingType.Element))
                MyBase.Columns.Add(New Global.System.Data.DataColumn("EMail", GetType(String), Nothing, Global.System.Data.MappingType.Element))
                MyBase.Columns.Add(New Global.System.Data.DataColumn("VATID", GetType(String), Nothing, Global.System.Data.MappingType.Element))
                MyBase.Columns.Add(New Global.System.Data.DataColumn("Country", GetType(String), Nothing, Global.System.Data.MappingType.Element))
                MyBase.Columns.Add(New Global.System.Data.DataColumn("DeliveryCountry", GetType(String), Nothing, Global.System.Data.MappingType.Element))
                MyBase.Columns.Add(New Global.System.Data.DataColumn("TrackingNumber", GetType(String), Nothing, Global.System.Data.MappingType.Element))
                MyBase.Columns.Add(New Global.System.Data.DataColumn("PaymentTypeID", GetType(String), Nothing, Global.System.Data.MappingType.Element))
                MyBase.Columns.Add(New Global.System.Data.DataColumn("PaymentTypeName", GetType(String), Nothing, Global.System.Data.MappingType.Element))
                MyBase.Columns.Add(New Global.System.Data.DataColumn("PaymentTransactionNo1", GetType(String), Nothing, Global.System.Data.MappingType.Element))
                MyBase.Columns.Add(New Global.System.Data.DataColumn("PaymentTransactionNo2", GetType(String), Nothing, Global.System.Data.MappingType.Element))
                MyBase.Columns.Add(New Global.System.Data.DataColumn("FactoringStatus", GetType(Integer), Nothing, Global.System.Data.MappingType.Element))
                MyBase.Columns.Add(New Global.System.Data.DataColumn("DocumentLink", GetType(String), Nothing, Global.System.Data.MappingType.Element))
                MyBase.Columns.Add(New Global.System.Data.DataColumn("DistributionCountry", GetType(String), Nothing, Global.System.Data.MappingType.Element))
                MyBase.Columns.Add(New Global.System.Data.DataColumn("DistributionCenterID", GetType(String), Nothing, Global.System.Data.MappingType.Element))
                MyBase.Columns.Add(New Global.System.Data.DataColumn("PaymentDate", GetType(Date), Nothing, Global.System.Data.MappingType.Element))
                MyBase.Columns.Add(New Global.System.Data.DataColumn("ShipmentDate", GetType(Date), Nothing, Global.System.Data.MappingType.Element))
                MyBase.Columns.Add(New Global.System.Data.DataColumn("NetAmount", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element))
                MyBase.Columns.Add(New Global.System.Data.DataColumn("VATPercent", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element))
                MyBase.Columns.Add(New Global.System.Data.DataColumn("GrossAmount", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element))
                MyBase.Columns.Add(New Global.System.Data.DataColumn("ArticleNo", GetType(String), Nothing, Global.System.Data.MappingType.Element))
                MyBase.Columns.Add(New Global.System.Data.DataColumn("ArticleDescription", GetType(String), Nothing, Global.System.Data.MappingType.Element))
                MyBase.Columns.Add(New Global.System.Data.DataColumn("ArticleQuantity", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element))
                MyBase.Columns.Add(New Global.System.Data.DataColumn("ArticleNetAmount", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element))
                MyBase.Columns.Add(New Global.System.Data.DataColumn("ArticleRebatePercent", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element))
                MyBase.Columns.Add(New Global.System.Data.DataColumn("ArticleVATPercent", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element))
                MyBase.Columns.Add(New Global.System.Data.DataColumn("PositionTotalNetAmount", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element))
                MyBase.Columns.Add(New Global.System.Data.DataColumn("PositionTotalGrossAmount", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element))
                With MyBase.Columns("ID")
                    .AutoIncrement = true
                    .AutoIncrementSeed = 1
                    .AutoIncrementStep = 1
                    .AllowDBNull = false
                    .ReadOnly = true
                    .Unique = true
                End With
                Me.PrimaryKey = New Global.System.Data.DataColumn() {MyBase.Columns("ID")}
            End Sub
        End Class
    
        '''<summary>
        '''Represents strongly named DataRow class.
        '''</summary>
        Partial Public Class tabInvoicesRow
            Inherits Global.System.Data.DataRow
        
            Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
                MyBase.New(rb)
            End Sub
        
            Public ReadOnly Property ID() As Integer
                Get
                    Return CType(Me("ID"),Integer)
                End Get
            End Property
        
            Public Property ShopID() As String
                Get
                    Return CType(Me("ShopID"),String)
                End Get
                Set
                    Me("ShopID") = value
                End Set
            End Property
        
            Public Property ShopName() As String
                Get
                    Return CType(Me("ShopName"),String)
                End Get
                Set
                    Me("ShopName") = value
                End Set
            End Property
        
            Public Property OrderID() As String
                Get
                    Return CType(Me("OrderID"),String)
                End Get
                Set
                    Me("OrderID") = value
                End Set
            End Property
        
            Public Property CustomerID() As String
                Get
                    Return CType(Me("CustomerID"),String)
                End Get
                Set
                    Me("CustomerID") = value
                End Set
            End Property
        
            Public Property SubShopID() As String
                Get
                    Return CType(Me("SubShopID"),String)
                End Get
                Set
                    Me("SubShopID") = value
                End Set
            End Property
        
            Public Property SubShopName() As String
                Get
                    Return CType(Me("SubShopName"),String)
                End Get
                Set
                    Me("SubShopName") = value
                End Set
            End Property
        
            Public Property SubShopOrderID() As String
                Get
                    Return CType(Me("SubShopOrderID"),String)
                End Get
                Set
                    Me("SubShopOrderID") = value
                End Set
            End Property
        
            Public Property CurrencyCode() As String
                Get
                    Return CType(Me("CurrencyCode"),String)
                End Get
                Set
                    Me("CurrencyCode") = value
                End Set
            End Property
        
            Public Property DebtorNo() As Integer
                Get
                    Return CType(Me("DebtorNo"),Integer)
                End Get
                Set
                    Me("DebtorNo") = value
                End Set
            End Property
        
            Public Property InvoiceNo() As String
                Get
                    Return CType(Me("InvoiceNo"),String)
                End Get
                Set
                    Me("InvoiceNo") = value
                End Set
            End Property
        
            Public Property InvoiceDate() As Date
                Get
                    Return CType(Me("InvoiceDate"),Date)
                End Get
                Set
                    Me("InvoiceDate") = value
                End Set
            End Property
        
            Public Property TotalNetAmount() As Decimal
                Get
                    Return CType(Me("TotalNetAmount"),Decimal)
                End Get
                Set
                    Me("TotalNetAmount") = value
                End Set
            End Property
        
            Public Property TotalVATAmount() As Decimal
                Get
                    Return CType(Me("TotalVATAmount"),Decimal)
                End Get
                Set
                    Me("TotalVATAmount") = value
                End Set
            End Property
        
            Public Property TotalGrossAmount() As Decimal
                Get
                    Return CType(Me("TotalGrossAmount"),Decimal)
                End Get
                Set
                    Me("TotalGrossAmount") = value
                End Set
            End Property
        
            Public Property ShippingAmount() As Decimal
                Get
                    Return CType(Me("ShippingAmount"),Decimal)
                End Get
                Set
                    Me("ShippingAmount") = value
                End Set
            End Property
        
            Public Property CashOnDeliveryAmount() As Decimal
                Get
                    Return CType(Me("CashOnDeliveryAmount"),Decimal)
                End Get
                Set
                    Me("CashOnDeliveryAmount") = value
                End Set
            End Property
        
            Public Property CouponAmount() As Decimal
                Get
                    Return CType(Me("CouponAmount"),Decimal)
                End Get
                Set
                    Me("CouponAmount") = value
                End Set
            End Property
        
            Public Property CompanyName() As String
                Get
                    Return CType(Me("CompanyName"),String)
                End Get
                Set
                    Me("CompanyName") = value
                End Set
            End Property
        
            Public Property FirstName() As String
                Get
                    Return CType(Me("FirstName"),String)
                End Get
                Set
                    Me("FirstName") = value
                End Set
            End Property
        
            Public Property FamilyName() As String
                Get
                    Return CType(Me("FamilyName"),String)
                End Get
                Set
                    Me("FamilyName") = value
                End Set
            End Property
        
            Public Property EMail() As String
                Get
                    Return CType(Me("EMail"),String)
                End Get
                Set
                    Me("EMail") = value
                End Set
            End Property
        
            Public Property VATID() As String
                Get
                    Return CType(Me("VATID"),String)
                End Get
                Set
                    Me("VATID") = value
                End Set
            End Property
        
            Public Property Country() As String
                Get
                    Return CType(Me("Country"),String)
                End Get
                Set
                    Me("Country") = value
                End Set
            End Property
        
            Public Property DeliveryCountry() As String
                Get
                    Return CType(Me("DeliveryCountry"),String)
                End Get
                Set
                    Me("DeliveryCountry") = value
                End Set
            End Property
        
            Public Property TrackingNumber() As String
                Get
                    Return CType(Me("TrackingNumber"),String)
                End Get
                Set
                    Me("TrackingNumber") = value
                End Set
            End Property
        
            Public Property PaymentTypeID() As String
                Get
                    Return CType(Me("PaymentTypeID"),String)
                End Get
                Set
                    Me("PaymentTypeID") = value
                End Set
            End Property
        
            Public Property PaymentTypeName() As String
                Get
                    Return CType(Me("PaymentTypeName"),String)
                End Get
                Set
                    Me("PaymentTypeName") = value
                End Set
            End Property
        
            Public Property PaymentTransactionNo1() As String
                Get
                    Return CType(Me("PaymentTransactionNo1"),String)
                End Get
                Set
                    Me("PaymentTransactionNo1") = value
                End Set
            End Property
        
            Public Property PaymentTransactionNo2() As String
                Get
                    Return CType(Me("PaymentTransactionNo2"),String)
                End Get
                Set
                    Me("PaymentTransactionNo2") = value
                End Set
            End Property
        
            Public Property FactoringStatus() As Integer
                Get
                    Return CType(Me("FactoringStatus"),Integer)
                End Get
                Set
                    Me("FactoringStatus") = value
                End Set
            End Property
        
            Public Property DocumentLink() As String
                Get
                    Return CType(Me("DocumentLink"),String)
                End Get
                Set
                    Me("DocumentLink") = value
                End Set
            End Property
        
            Public Property DistributionCountry() As String
                Get
                    Return CType(Me("DistributionCountry"),String)
                End Get
                Set
                    Me("DistributionCountry") = value
                End Set
            End Property
        
            Public Property DistributionCenterID() As String
                Get
                    Return CType(Me("DistributionCenterID"),String)
                End Get
                Set
                    Me("DistributionCenterID") = value
                End Set
            End Property
        
            Public Property PaymentDate() As Date
                Get
                    Return CType(Me("PaymentDate"),Date)
                End Get
                Set
                    Me("PaymentDate") = value
                End Set
            End Property
        
            Public Property ShipmentDate() As Date
                Get
                    Return CType(Me("ShipmentDate"),Date)
                End Get
                Set
                    Me("ShipmentDate") = value
                End Set
            End Property
        
            Public Property NetAmount() As Decimal
                Get
                    Return CType(Me("NetAmount"),Decimal)
                End Get
                Set
                    Me("NetAmount") = value
                End Set
            End Property
        
            Public Property VATPercent() As Decimal
                Get
                    Return CType(Me("VATPercent"),Decimal)
                End Get
                Set
                    Me("VATPercent") = value
                End Set
            End Property
        
            Public Property GrossAmount() As Decimal
                Get
                    Return CType(Me("GrossAmount"),Decimal)
                End Get
                Set
                    Me("GrossAmount") = value
                End Set
            End Property
        
            Public Property ArticleNo() As String
                Get
                    Return CType(Me("ArticleNo"),String)
                End Get
                Set
                    Me("ArticleNo") = value
                End Set
            End Property
        
            Public Property ArticleDescription() As String
                Get
                    Return CType(Me("ArticleDescription"),String)
                End Get
                Set
                    Me("ArticleDescription") = value
                End Set
            End Property
        
            Public Property ArticleQuantity() As Decimal
                Get
                    Return CType(Me("ArticleQuantity"),Decimal)
                End Get
                Set
                    Me("ArticleQuantity") = value
                End Set
            End Property
        
            Public Property ArticleNetAmount() As Decimal
                Get
                    Return CType(Me("ArticleNetAmount"),Decimal)
                End Get
                Set
                    Me("ArticleNetAmount") = value
                End Set
            End Property
        
            Public Property ArticleRebatePercent() As Decimal
                Get
                    Return CType(Me("ArticleRebatePercent"),Decimal)
                End Get
                Set
                    Me("ArticleRebatePercent") = value
                End Set
            End Property
        
            Public Property ArticleVATPercent() As Decimal
                Get
                    Return CType(Me("ArticleVATPercent"),Decimal)
                End Get
                Set
                    Me("ArticleVATPercent") = value
                End Set
            End Property
        
            Public Property PositionTotalNetAmount() As Decimal
                Get
                    Return CType(Me("PositionTotalNetAmount"),Decimal)
                End Get
                Set
                    Me("PositionTotalNetAmount") = value
                End Set
            End Property
        
            Public Property PositionTotalGrossAmount() As Decimal
                Get
                    Return CType(Me("PositionTotalGrossAmount"),Decimal)
                End Get
                Set
                    Me("PositionTotalGrossAmount") = value
                End Set
            End Property
        End Class
    End Class

End Namespace
