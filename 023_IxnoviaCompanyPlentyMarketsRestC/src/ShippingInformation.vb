''' <summary>
''' Dates and costs are not nullable, so a missing value reads as DateTime.MinValue or 0.
''' additionalData stays a JSON string for the caller to parse.
''' </summary>
Public Class ShippingInformation

    ''' <summary>
    ''' ID
    ''' </summary>
    Public Property orderId As Integer

    ''' <summary>
    ''' Shipping service provider
    ''' </summary>
    Public Property shippingServiceProvider As String

    ''' <summary>
    ''' Transaction ID
    ''' </summary>
    Public Property transactionId As String

    ''' <summary>
    ''' Shipping status
    ''' </summary>
    Public Property shippingStatus As String

    ''' <summary>
    ''' Shipping costs
    ''' </summary>
    Public Property shippingCosts As Decimal

    ''' <summary>
    ''' Additional data, json-serialized structure
    ''' </summary>
    Public Property additionalData As String

    ''' <summary>
    ''' Creation date
    ''' </summary>
    Public Property registrationAt As DateTime

    ''' <summary>
    ''' Shipment date
    ''' </summary>
    Public Property shipmentAt As DateTime
End Class
