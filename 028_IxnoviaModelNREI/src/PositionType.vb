''' <summary>
''' Ancillary-service type of a position (InvcPstn.AST). Goods lie below zero, ancillary services
''' from ShippingAndHandlingForCashOnDelivery upwards, so "AST &gt;= ShippingAndHandlingForCashOnDelivery"
''' tells an ancillary service from goods.
''' </summary>
Public Enum PositionType
    OtherStandardGoodsWithPredecessor = -3
    OtherStandardGoods = -2
    GoodItem = -1
    ShippingAndHandlingForCashOnDelivery = 1
    ShippingAndHandlingDiscount = 2
    ItemDiscount = 3
    Giftcard = 4
    Voucher = 5
End Enum
