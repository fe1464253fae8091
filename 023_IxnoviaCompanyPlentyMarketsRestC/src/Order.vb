''' <summary>
''' Holds an order as plain data, with no logic: scalar fields for its id, type, status, owner and
''' timestamps, plus lists of items, properties, address links, relations, amounts, dates and
''' references that a caller fills or reads.
''' </summary>
Public Class Order
    Public Property orderItems As List(Of OrderItem)
    Public Property properties As List(Of OrderProperty)
    Public Property addressRelations As List(Of OrderAddressRelation)
    Public Property addresses As List(Of OrderAddress)
    Public Property relations As List(Of OrderRelation)
    Public Property amounts As List(Of OrderAmount)
    Public Property dates As List(Of OrderDate)
    Public Property typeId As Integer
    Public Property plentyId As Integer
    Public Property locationId As Integer
    Public Property statusId As String
    Public Property statusName As String
    Public Property ownerId As Integer
    Public Property createdAt As DateTime
    Public Property updatedAt As DateTime
    Public Property id As Integer
    Public Property orderReferences As List(Of OrderReference)
End Class

''' <summary>
''' Links one address to one order by their ids under a typeId; it holds no address fields itself.
''' </summary>
Public Class OrderAddress
    Public Property orderId As Integer
    Public Property typeId As Integer
    Public Property addressId As Integer
End Class
