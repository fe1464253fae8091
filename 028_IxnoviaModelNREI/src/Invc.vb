' Holds one invoice as a header record, its position lines, its payment entries and a validity
' flag with a message, and renders all of it as an aligned, readable text dump. AsText only reads
' the current property values and builds the text from top to bottom: header fields first, then
' one indented block per position, then one indented block per payment, then the validation
' result. Hdr, InvcPstns and PmIs must be assigned before AsText is called, because each is
' dereferenced without a check. An empty list simply leaves its section out. Nothing here checks
' or changes the data.
Imports System.Text

Public Class Invc
    ''' <summary>
    ''' Order, customer, address and total-amount header. AsText reads it on its very first line, so
    ''' a Nothing value throws a NullReferenceException before any text is returned.
    ''' </summary>
    Public Property Hdr As Hdr
    ''' <summary>
    ''' Position lines are printed in list order, one block each. An empty list prints no position
    ''' block, while Nothing makes the loop in AsText throw.
    ''' </summary>
    Public Property InvcPstns As List(Of InvcPstn)
    ''' <summary>
    ''' Payment entries are printed after all positions, one block each. The rules for empty and
    ''' Nothing lists are the same as for InvcPstns.
    ''' </summary>
    Public Property PmIs As List(Of PmI)
    ''' <summary>
    ''' Nothing in this class computes this flag; AsText only echoes it next to ValidationMessage.
    ''' </summary>
    Public Property IsValid As Boolean
    Public Property ValidationMessage As String

    ''' <summary>
    ''' Builds the text in one StringBuilder with one AppendLine per field. Each line holds a short
    ''' code, its long name in parentheses and the value after an equals sign aligned to a fixed
    ''' column. Values go through string interpolation, so numbers use the current culture's decimal
    ''' separator and a Nothing string prints as nothing after the equals sign. Calling it twice on
    ''' unchanged data gives identical text.
    ''' </summary>
    Public Function AsText() As String
        Dim result As StringBuilder = New StringBuilder()

        ' This is the first dereference of Hdr. The label column is padded so that every header
        ' equals sign lines up.
        result.AppendLine($"SID        (ShopID)                      = {Hdr.SID}")
        result.AppendLine($"SN         (ShopName)                    = {Hdr.SN}")
        result.AppendLine($"OID        (OrderID)                     = {Hdr.OID}")
        result.AppendLine($"PrvOID     (PreviousOrderID)             = {Hdr.PrvOID}")
        result.AppendLine($"CID        (CustomerID)                  = {Hdr.CID}")
        result.AppendLine($"SSID       (SubShopID)                   = {Hdr.SSID}")
        result.AppendLine($"SSN        (SubShopName)                 = {Hdr.SSN}")
        result.AppendLine($"SSOID      (SubShopOrderID)              = {Hdr.SSOID}")
        result.AppendLine($"CC         (CurrencyCode)                = {Hdr.CC}")
        result.AppendLine($"DN         (DebtorNo)                    = {Hdr.DN}")
        result.AppendLine($"CNo        (CustomerNo)                  = {Hdr.CNo}")
        result.AppendLine($"CGrp       (CustomerGroup)               = {Hdr.CGrp}")
        result.AppendLine($"INo        (InvoiceNo)                   = {Hdr.INo}")
        ' Dates print as day.month.year followed by 24-hour time. Every date field below,
        ' including the position delivery date, uses this same pattern.
        result.AppendLine($"IDt        (InvoiceDate)                 = {Hdr.IDt:dd.MM.yyy HH:mm:ss}")
        result.AppendLine($"PrvINo     (PreviousInvoiceNo)           = {Hdr.PrvINo}")
        result.AppendLine($"PrvIDt     (PreviousInvoiceDate)         = {Hdr.PrvIDt:dd.MM.yyy HH:mm:ss}")
        result.AppendLine($"ODt        (OrderDate)                   = {Hdr.ODt:dd.MM.yyy HH:mm:ss}")
        ' Amounts appear in pairs, first in the invoice currency and then in Euro. They have no
        ' format string, so their look depends on the property type and the current culture.
        result.AppendLine($"TNetA      (TotalNetAmount)              = {Hdr.TNetA}")
        result.AppendLine($"TNetAEUR   (TotalNetAmountEuro)          = {Hdr.TNetAEUR}")
        result.AppendLine($"TVatA      (TotalVATAmount)              = {Hdr.TVatA}")
        result.AppendLine($"TVatAEUR   (TotalVATAmountEuro)          = {Hdr.TVatAEUR}")
        result.AppendLine($"TGrossA    (TotalGrossAmount)            = {Hdr.TGrossA}")
        result.AppendLine($"TGrossAEUR (TotalGrossAmountEuro)        = {Hdr.TGrossAEUR}")
        result.AppendLine($"FCExR      (ForeignExchangeRate)         = {Hdr.FCExR}")

        ' Surcharge and discount pairs follow in the same amount-plus-Euro layout as the totals
        ' above.
        result.AppendLine($"ShA        (ShippingAmount)              = {Hdr.ShA}")
        result.AppendLine($"ShAEUR     (ShippingAmountEuro)          = {Hdr.ShAEUR}")

        result.AppendLine($"CoDA       (CashOnDeliveryAmount)        = {Hdr.CoDA}")
        result.AppendLine($"CoDAEUR    (CashOnDeliveryAmountEuro)    = {Hdr.CoDAEUR}")

        result.AppendLine($"CA         (CouponAmount)                = {Hdr.CA}")
        result.AppendLine($"CAEUR      (CouponAmountEuro)            = {Hdr.CAEUR}")

        result.AppendLine($"APmtA      (AdditionalPaymentAmount)     = {Hdr.APmtA}")
        result.AppendLine($"APmtAEUR   (AdditionalPaymentAmountEuro) = {Hdr.APmtAEUR}")

        result.AppendLine($"GwA        (GiftWrapAmount)              = {Hdr.GwA}")
        result.AppendLine($"GwAEUR     (GiftWrapAmountEuro)          = {Hdr.GwAEUR}")

        result.AppendLine($"CN         (CompanyName)                 = {Hdr.CN}")
        result.AppendLine($"FN         (FirstName)                   = {Hdr.FN}")
        result.AppendLine($"FamN       (FamilyName)                  = {Hdr.FamN}")
        result.AppendLine($"Str        (Street)                      = {Hdr.Str}")
        result.AppendLine($"Pb         (Postbox)                     = {Hdr.Pb}")
        result.AppendLine($"Zip        (ZipCode)                     = {Hdr.Zip}")
        result.AppendLine($"City       (City)                        = {Hdr.City}")
        result.AppendLine($"EM         (Email)                       = {Hdr.EM}")
        result.AppendLine($"VatID      (VAT-ID)                      = {Hdr.VatID}")
        result.AppendLine($"C          (Country)                     = {Hdr.C}")

        result.AppendLine($"DlC        (DeliveryCountry)             = {Hdr.DlC}")
        result.AppendLine($"DlZ        (DeliveryZipCode)             = {Hdr.DlZ}")
        result.AppendLine($"DlCt       (DeliveryCity)                = {Hdr.DlCt}")

        result.AppendLine($"ShGrp      (ShippingGroup)               = {Hdr.ShGrp}")
        result.AppendLine($"FS         (FactoringState)              = {Hdr.FS}")
        result.AppendLine($"DL         (DocumentLink)                = {Hdr.DL}")
        result.AppendLine($"PL         (PurchaseLink)                = {Hdr.PL}")
        result.AppendLine($"TNo        (TrackingNo)                  = {Hdr.TNo}")

        result.AppendLine($"TT         (TransactionType)             = {Hdr.TT}")
        result.AppendLine($"PPEm       (PayPalEmail)                 = {Hdr.PPEm}")
        result.AppendLine($"EbNm       (EbayName)                    = {Hdr.EbNm}")
        result.AppendLine($"EbPmtID    (EbayPaymentId)               = {Hdr.EbPmtID}")
        result.AppendLine($"KlnId      (KlarnaPersonalID)            = {Hdr.KlnId}")

        result.AppendLine($"PmDt       (PaymentDate)                 = {Hdr.PmDt:dd.MM.yyy HH:mm:ss}")
        result.AppendLine($"ShDt       (ShipmentDate)                = {Hdr.ShDt:dd.MM.yyy HH:mm:ss}")
        result.AppendLine($"DlDt       (DeliveryDate)                = {Hdr.DlDt:dd.MM.yyy HH:mm:ss}")
        result.AppendLine($"IT         (IncoTerm)                    = {Hdr.IT}")
        result.AppendLine($"IsNet      (IsNet)                       = {Hdr.IsNet}")
        result.AppendLine($"VatDp      (VatDisplayed)                = {Hdr.VatDp}")

        ' Positionen
        For Each p As InvcPstn In InvcPstns
            ' Runs once per position, in list order. The four-space indent nests the block under
            ' the header, and the dashed line after each block separates consecutive positions.
            result.AppendLine($"    DiC          (DistributionCountry)          = {p.DiC}")
            result.AppendLine($"    DiZ          (DistributionZipCode)          = {p.DiZ}")
            result.AppendLine($"    OC           (CountryOfOrigin)              = {p.OC}")
            result.AppendLine($"    DlDt         (DeliveryDate)                 = {p.DlDt:dd.MM.yyy HH:mm:ss}")
            result.AppendLine($"    DiCeID       (DistributionCenterID)         = {p.DiCeID}")
            result.AppendLine($"    DiCeN        (DistributionCenterName)       = {p.DiCeN}")
            result.AppendLine($"    ANo          (ArticleNo)                    = {p.ANo}")
            result.AppendLine($"    ANo1         (ArticleNo1)                   = {p.ANo1}")
            result.AppendLine($"    ANo2         (ArticleNo2)                   = {p.ANo2}")
            result.AppendLine($"    ANoEx        (ArticleNoExternal             = {p.ANoEx}")
            result.AppendLine($"    ANoM         (ArticleNoMaster)              = {p.ANoM}")
            result.AppendLine($"    ADes         (ArticleDescription)           = {p.ADes}")
            result.AppendLine($"    ABcd         (ArticleBarcode)               = {p.ABcd}")
            ' Quantity, weight and amounts are Decimal and printed unformatted, so a Decimal keeps
            ' its stored scale. For example, a quantity stored as 2.500 prints with all three
            ' decimals, using the culture's separator.
            result.AppendLine($"    AQ           (ArticleQuantity)              = {p.AQ}")
            result.AppendLine($"    AU           (ArticleUnit)                  = {p.AU}")
            result.AppendLine($"    AWgt         (ArticleWeight)                = {p.AWgt}")
            result.AppendLine($"    ATrn         (ArticleTaricNumber)           = {p.ATrn}")
            result.AppendLine($"    ANetA        (ArticleNetAmount)             = {p.ANetA}")
            result.AppendLine($"    ANetAEUR     (ArticleNetAmountEuro)         = {p.ANetAEUR}")
            result.AppendLine($"    AVatP        (ArticleVATPercent)            = {p.AVatP}")
            ' Position totals are printed exactly as stored. AsText never recomputes them from
            ' quantity, unit amount or VAT percent, so inconsistent values appear unchanged.
            result.AppendLine($"    PosNetA      (PositionTotalNetAmount)       = {p.PosNetA}")
            result.AppendLine($"    PosNetAEUR   (PositionTotalNetAmountEuro)   = {p.PosNetAEUR}")
            result.AppendLine($"    PosGrossA    (PositionTotalGrossAmount)     = {p.PosGrossA}")
            result.AppendLine($"    PosGrossAEUR (PositionTotalGrossAmountEuro) = {p.PosGrossAEUR}")
            result.AppendLine($"    ASku         (ArticleStockKeepingUnit)      = {p.ASku}")
            ' ATT is an Integer code and prints as its plain number.
            result.AppendLine($"    ATT          (ArticleTaxType)               = {p.ATT}")
            result.AppendLine("    -------------------------------------------------------")
        Next

        ' Each payment gets its own indented block, closed by the same dashed separator used for
        ' positions. A Nothing PmIs throws here, after the header and positions have already been
        ' appended.
        For Each payment As PmI In PmIs
            result.AppendLine($"    PTN   (PaymentTypeName)       = {payment.PTN}")
            result.AppendLine($"    PTNo1 (PaymentTransactionNo1) = {payment.PTNo1}")
            result.AppendLine($"    PTNo2 (PaymentTransactionNo2) = {payment.PTNo2}")
            result.AppendLine($"    PTNo3 (PaymentTransactionNo3) = {payment.PTNo3}")
            result.AppendLine($"    PTID  (PaymentTypeID)         = {payment.PTID}")

            result.AppendLine("    -------------------------------------------------------")
        Next
        ' The validation result comes after all positions and payments. It is followed by a
        ' longer, unindented separator, which keeps the dumps of several invoices apart when they
        ' are joined.
        result.AppendLine($"IsValid                                  = {IsValid}")
        result.AppendLine($"ValidationMessage                        = {ValidationMessage}")
        result.AppendLine("-----------------------------------------------------------")
        ' Returns the complete text. Every line, including the final separator, ends with the
        ' newline that AppendLine adds.
        Return result.ToString()
    End Function
End Class
