''' <summary>
''' Every field except id is nullable, so one the response omits or sends as null stays Nothing
''' rather than reading as 0 or False; a missing id reads 0.
''' </summary>
Public Class Item
	Public Property id As Integer
	Public Property position As Integer?
	Public Property itemType As String
	Public Property stockType As Integer?
	Public Property storeSpecial As Integer?

	''' <Deprecated the attribute necessary_customer_login has been removed>
	''' <Deprecated the attribute apply_net_prices has been removed>
	''' <Deprecated the attribute customer_class_id has been removed>
	''' <Deprecated the attribute position_tracking has been removed>
	''' <Deprecated the attribute pf_product_id has been removed>
	''' <Deprecated the attribute produced_by has been removed>

	Public Property ownerId As Integer?
	Public Property manufacturerId As Integer?
	Public Property producingCountryId As Integer?
	Public Property mainVariationId As Integer?
	Public Property customsTariffNumber As String
	Public Property revenueAccount As Integer?

	''' <Deprecated the attribute payment_method_restriction has been removed>
	''' <Deprecated the attribute loyalty_points_usage_restriction has been removed>

	Public Property couponRestriction As Integer?
	Public Property condition As Integer?
	Public Property conditionApi As Integer?
	''' <summary>
	''' The timestamps are nullable too, so an absent one is Nothing, not DateTime.MinValue.
	''' </summary>
	Public Property createdAt As DateTime?
	Public Property updatedAt As DateTime?
	Public Property isSubscribable As Boolean?
	Public Property isSerialNumber As Boolean?
	Public Property isShippingPackage As Boolean?
	Public Property amazonFbaPlatform As Integer?
	Public Property isShippableByAmazon As Boolean?
	Public Property amazonProductType As Integer?
	Public Property amazonFedas As String
	Public Property ebayPresetId As Integer?
	Public Property ebayCategory As Integer?
	Public Property ebayCategory2 As Integer?
	Public Property ebayStoreCategory As Integer?
	Public Property ebayStoreCategory2 As Integer?
	Public Property rakutenCategoryId As Integer?
	Public Property flagOne As Integer?
	Public Property flagTwo As Integer?
	Public Property ageRestriction As Integer?
	Public Property feedback As Integer?
	''' <summary>
	''' free1 to free20 are matched to their JSON fields by property name, so renaming one
	''' breaks the mapping; values stay strings and any parsing is left to callers.
	''' </summary>
	Public Property free1 As String
	Public Property free2 As String
	Public Property free3 As String
	Public Property free4 As String
	Public Property free5 As String
	Public Property free6 As String
	Public Property free7 As String
	Public Property free8 As String
	Public Property free9 As String
	Public Property free10 As String
	Public Property free11 As String
	Public Property free12 As String
	Public Property free13 As String
	Public Property free14 As String
	Public Property free15 As String
	Public Property free16 As String
	Public Property free17 As String
	Public Property free18 As String
	Public Property free19 As String
	Public Property free20 As String
	''' <summary>
	''' One entry per language, keyed by lang; Nothing, not an empty list, when the response
	''' carries no texts.
	''' </summary>
	Public Property texts As List(Of ItemText)
End Class

Public Class ItemText
	Public Property lang As String
	Public Property name1 As String
	Public Property name2 As String
	Public Property name3 As String
	Public Property shortDescription As String
	Public Property metaDescription As String
	Public Property description As String
	Public Property technicalData As String
	Public Property keywords As String
	Public Property urlPath As String
End Class
