''' <summary>
''' Declares assembly-internal enumerations for document kinds, address options and relations, order
''' dates and order item kinds. Callers use them to pass these categories as typed values instead of
''' bare integers.
''' </summary>
Friend Enum DocumentType
    ''' <summary>
    ''' Members have no explicit values, so they are numbered from 0 in declaration order, matching
    ''' the trailing comments. Inserting or reordering a member shifts every later value: adding one
    ''' before invoice would turn invoice from 10 into 11.
    ''' </summary>
    admin '                    0
    blog '                    1
    category '                2
    correction_document '     3
    credit_note '              4
    customer '                5
    delivery_note '           6
    dunning_letter '          7
    ebics_hash '              8
    facet '                    9
    invoice '                10
    invoice_external '        11
    pos_invoice '             12
    pos_invoice_cancellation '13
    item '                    14
    multi_credit_note '       15
    multi_invoice '           16
    offer '                   17
    order_confirmation '      18
    pickup_delivery '         19
    receipt '                 20
    refund_reversal '         21
    reorder '                 22
    repair_bill '             23
    return_note '             24
    reversal_document '       25
    settlement_report '       26
    success_confirmation '    27
    ticket '                  28
    webshop '                 29
    webshop_customer '        30
    z_report '                31
    shipping_label '          32
    shipping_export_label '   33
    returns_label '           34
    reversal_dunning_letter '   35
End Enum


''' <summary>
''' Also numbered implicitly from 0, but in a different order from DocumentType, so the two cannot
''' be cast into each other. For example, receipt is 0 here but 20 there.
''' </summary>
Friend Enum OrderDocumentType
    receipt
    invoiceExternal
    invoice
    deliveryNote
    creditNote
    orderConfirmation
    offer
    dunningLetter
    returnNote
    successConfirmation
    correction
    reversalDunningLetter
End Enum


''' <summary>
''' Values start at 1, so 0, which an uninitialized variable holds, matches no member.
''' </summary>
Friend Enum AddressOptionType
    VatNumber = 1
    ExternalAddressID = 2
    EntryCertificate = 3
    Telephone = 4
    Email = 5
    PostNumber = 6
    PersonalId = 7
    BBFC = 8
    Birthday = 9
    SessionID = 10
    Title = 11
    ContactPerson = 12
End Enum


Friend Enum AddressRelationType
    BillingAddress = 1
    DeliveryAddress = 2
    SenderAddress = 3
    ReturnAddress = 4
    ClientAddress = 5
    ContractorAddress = 6
    WarehouseAddress = 7
    POSAddress = 8
End Enum


Friend Enum OrderDateType
    DeletedOn = 1
    CreatedOn = 2
    PaidDate = 3
    LastUpdate = 4
    CompletedDate = 5
    ReturnDate = 6
    PaymentDueDate = 7
    EstimatedShippingDate = 8
    StartDate = 9
    EndDate = 10
    EstimatedDeliveryDate = 11
    MarketTransferDate = 12
    SubscriptionCancelledOn = 13
    SubscriptionLastRun = 14
    SubscriptionNextRun = 15
    PurchaseDate = 16
    FinishDate = 17
    ShippingDate = 18
End Enum


''' <summary>
''' Values are explicit, so reordering or renaming members, UnassigendVariation included, keeps each
''' number unchanged.
''' </summary>
Friend Enum OrderItemType
    Variation = 1
    ItemBundle = 2
    BundleComponent = 3
    PromotionalCoupon = 4
    GiftCard = 5
    ShippingCosts = 6
    PaymentSurcharge = 7
    GiftWrap = 8
    UnassigendVariation = 9
    Deposit = 10
    Order = 11
    DunningCharge = 12
    ItemSet = 13
    SetComponent = 14
    OrderProperty = 15
    Discount = 16
    ServiceCosts = 17
    Item = 18
    ShippingCostsDiscount = 19
End Enum
