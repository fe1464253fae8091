''' <summary>
''' Data holders for a variation and for units with their per-language names. Unit keeps its
''' UnitName entries in a list, and Variation holds no reference to either type.
''' </summary>
Public Class UnitName

    Public Property unitId As Integer

    Public Property lang As String

    Public Property name As String
End Class

Public Class Unit

    Public Property id As Integer

    Public Property position As Integer

    Public Property unitOfMeasurement As String

    Public Property isDecimalPlacesAllowed As Boolean

    ''' <summary>
    ''' This list is not initialised here, so names is Nothing until a caller assigns one.
    ''' UnitName.unitId carries the link back to its unit by value.
    ''' </summary>
    Public Property names As List(Of UnitName)
End Class

''' <summary>
''' Apart from id, every value-type property is Nullable, so a field that is never set stays Nothing
''' and can be told apart from 0 or False. id itself defaults to 0.
''' </summary>
Public Class Variation

    Public Property id As Integer

    Public Property isMain As Boolean?

    Public Property mainVariationId As Integer?

    Public Property itemId As Integer?

    Public Property position As Integer?

    Public Property isActive As Boolean?

    Public Property number As String

    Public Property model As String

    Public Property externalId As String

    Public Property availability As Integer?

    ''' <summary>
    ''' This value is kept as text rather than DateTime?, so no date parsing or checking happens on
    ''' it. availableUntil is handled the same way.
    ''' </summary>
    Public Property estimatedAvailableAt As String

    Public Property purchasePrice As Decimal?

    Public Property createdAt As DateTime?

    Public Property updatedAt As DateTime?

    Public Property relatedUpdatedAt As DateTime?

    Public Property priceCalculationId As Integer?

    Public Property stockLimitation As Integer?

    ''' <summary>
    ''' These four flags are independent Nullable values. Nothing in the class keeps the positive
    ''' and not-positive pairs consistent with each other.
    ''' </summary>
    Public Property isVisibleIfNetStockIsPositive As Boolean?

    Public Property isInvisibleIfNetStockIsNotPositive As Boolean?

    Public Property isAvailableIfNetStockIsPositive As Boolean?

    Public Property isUnavailableIfNetStockIsNotPositive As Boolean?

    Public Property mainWarehouseId As Integer?

    Public Property maximumOrderQuantity As Decimal?

    Public Property minimumOrderQuantity As Decimal?

    Public Property intervalOrderQuantity As Decimal?

    Public Property availableUntil As String

    Public Property releasedAt As DateTime?

    Public Property name As String

    Public Property weightG As Integer?

    Public Property weightNetG As Integer?

    Public Property widthMM As Integer?

    Public Property lengthMM As Integer?

    Public Property heightMM As Integer?

    Public Property extraShippingCharge1 As Decimal?

    Public Property extraShippingCharge2 As Decimal?

    Public Property unitsContained As Integer?

    Public Property palletTypeId As Integer?

    Public Property packingUnits As Integer?

    Public Property packingUnitTypeId As Integer?

    Public Property transportationCosts As Decimal?

    Public Property storageCosts As Decimal?

    Public Property customs As Decimal?

    Public Property operatingCosts As Decimal?

    Public Property vatId As String

    Public Property bundleType As String

    Public Property automaticClientVisibility As Integer?

    Public Property isHiddenInCategoryList As Boolean?

    Public Property defaultShippingCosts As Decimal?

    Public Property mayShowUnitPrice As Boolean?
End Class
