''' <summary>
''' Lists the kinds of parameter a query can need, each with a fixed numeric value.
''' </summary>
Friend Enum QueryParams
    InvoiceDateFrom = 0
    InvoiceDateTo = 1
    MinOrderPrimaryKey = 3
    MaxOrderPrimaryKey = 4
    CompanyIDs = 5
End Enum
