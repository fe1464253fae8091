' Plain data classes that hold a document's accounting summary and a document's metadata, with no
' logic except order-id lookup. DocumentAccountingSummary is the root of the summary: it groups
' the order and payment-method ids, the parent and own document, the contact, the amount totals
' with their per-VAT breakdown, and the item list. Document holds identifiers, storage location,
' timestamps as text and a list of DocumentReference entries, and GetOrderId derives an order id
' from that list. Properties only store what is assigned, so nested objects and lists stay Nothing
' until someone sets them.
Imports System
Imports System.Collections.Generic
Imports System.Linq

''' <summary>
''' Root of the summary. Its five object and list properties are not created here, so code reading
''' parentDocument, document, contact, amounts or items must allow for Nothing; the two Integer ids
''' read 0 when never set.
''' </summary>
Public Class DocumentAccountingSummary

    Public Property orderId() As Integer
        Get
            Return m_orderId
        End Get
        Set(value As Integer)
            m_orderId = value
        End Set
    End Property
    Private m_orderId As Integer

    Public Property methodOfPaymentId() As Integer
        Get
            Return m_methodOfPaymentId
        End Get
        Set(value As Integer)
            m_methodOfPaymentId = value
        End Set
    End Property
    Private m_methodOfPaymentId As Integer

    ''' <summary>
    ''' Paired with document: this one names the related document, document names the summary's own.
    ''' </summary>
    Public Property parentDocument() As DocumentAccountingSummaryParentDocument
        Get
            Return m_parentDocument
        End Get
        Set(value As DocumentAccountingSummaryParentDocument)
            m_parentDocument = value
        End Set
    End Property
    Private m_parentDocument As DocumentAccountingSummaryParentDocument

    Public Property document() As DocumentAccountingSummaryDocument
        Get
            Return m_document
        End Get
        Set(value As DocumentAccountingSummaryDocument)
            m_document = value
        End Set
    End Property
    Private m_document As DocumentAccountingSummaryDocument

    Public Property contact() As DocumentAccountingSummaryContact
        Get
            Return m_contact
        End Get
        Set(value As DocumentAccountingSummaryContact)
            m_contact = value
        End Set
    End Property
    Private m_contact As DocumentAccountingSummaryContact

    Public Property amounts() As DocumentAccountingSummaryAmount
        Get
            Return m_amounts
        End Get
        Set(value As DocumentAccountingSummaryAmount)
            m_amounts = value
        End Set
    End Property
    Private m_amounts As DocumentAccountingSummaryAmount

    ''' <summary>
    ''' Holds one entry per summarized line. The list is not created by the class, so an unassigned
    ''' summary yields Nothing here rather than an empty list.
    ''' </summary>
    Public Property items() As List(Of DocumentAccountingSummaryItem)
        Get
            Return m_items
        End Get
        Set(value As List(Of DocumentAccountingSummaryItem))
            m_items = value
        End Set
    End Property
    Private m_items As List(Of DocumentAccountingSummaryItem)

End Class

''' <summary>
''' The document a summary belongs to (for reversals the reversed one); number is the number with prefix.
''' </summary>
Public Class DocumentAccountingSummaryParentDocument
    ''' <summary>
    ''' The brackets are needed because Type is a reserved word in Visual Basic; the property name
    ''' itself stays "type".
    ''' </summary>
    Public Property [type] As String
    ''' <summary>
    ''' A String, unlike Document.number which is an Integer, so a prefixed number such as one with
    ''' letters in front fits here.
    ''' </summary>
    Public Property number As String
End Class

''' <summary>
''' The summary's own document.
''' </summary>
Public Class DocumentAccountingSummaryDocument
    ''' <summary>
    ''' Same shape as the parent document class, kept as a separate type so each role can change on
    ''' its own.
    ''' </summary>
    Public Property [type] As String
    Public Property number As String
End Class

''' <summary>
''' Totals of the summary. Every value is a Decimal that reads 0 when never assigned, so an absent
''' total cannot be told apart from a real zero.
''' </summary>
Public Class DocumentAccountingSummaryAmount

    Public Property paidAmount() As Decimal
        Get
            Return m_paidAmount
        End Get
        Set(value As Decimal)
            m_paidAmount = value
        End Set
    End Property
    Private m_paidAmount As Decimal

    Public Property invoiceTotal() As Decimal
        Get
            Return m_invoiceTotal
        End Get
        Set(value As Decimal)
            m_invoiceTotal = value
        End Set
    End Property
    Private m_invoiceTotal As Decimal

    Public Property totalGross() As Decimal
        Get
            Return m_totalGross
        End Get
        Set(value As Decimal)
            m_totalGross = value
        End Set
    End Property
    Private m_totalGross As Decimal

    Public Property totalNet() As Decimal
        Get
            Return m_totalNet
        End Get
        Set(value As Decimal)
            m_totalNet = value
        End Set
    End Property
    Private m_totalNet As Decimal

    Public Property totalVat() As Decimal
        Get
            Return m_totalVat
        End Get
        Set(value As Decimal)
            m_totalVat = value
        End Set
    End Property
    Private m_totalVat As Decimal

    ''' <summary>
    ''' Breakdown of the totals by VAT entry; Nothing until assigned, like the other lists in this
    ''' file.
    ''' </summary>
    Public Property vat() As List(Of DocumentAccountingSummaryAmountVat)
        Get
            Return m_vat
        End Get
        Set(value As List(Of DocumentAccountingSummaryAmountVat))
            m_vat = value
        End Set
    End Property
    Private m_vat As List(Of DocumentAccountingSummaryAmountVat)

End Class

''' <summary>
''' One line of the VAT breakdown. Items carry the same countryVatId and vatField pair, which is the
''' only link between an item and a breakdown line that these classes hold.
''' </summary>
Public Class DocumentAccountingSummaryAmountVat

    Public Property countryVatId() As Integer
        Get
            Return m_countryVatId
        End Get
        Set(value As Integer)
            m_countryVatId = value
        End Set
    End Property
    Private m_countryVatId As Integer

    Public Property vatField() As Integer
        Get
            Return m_vatField
        End Get
        Set(value As Integer)
            m_vatField = value
        End Set
    End Property
    Private m_vatField As Integer

    ''' <summary>
    ''' The three amounts are stored independently; nothing here checks that net plus VAT equals
    ''' gross.
    ''' </summary>
    Public Property vatAmount() As Decimal
        Get
            Return m_vatAmount
        End Get
        Set(value As Decimal)
            m_vatAmount = value
        End Set
    End Property
    Private m_vatAmount As Decimal

    Public Property netAmount() As Decimal
        Get
            Return m_netAmount
        End Get
        Set(value As Decimal)
            m_netAmount = value
        End Set
    End Property
    Private m_netAmount As Decimal

    Public Property grossAmount() As Decimal
        Get
            Return m_grossAmount
        End Get
        Set(value As Decimal)
            m_grossAmount = value
        End Set
    End Property
    Private m_grossAmount As Decimal

End Class

''' <summary>
''' Buyer data of the summary. The Integer ids read 0 and the Strings read Nothing when not set.
''' </summary>
Public Class DocumentAccountingSummaryContact

    Public Property contactId() As Integer
        Get
            Return m_contactId
        End Get
        Set(value As Integer)
            m_contactId = value
        End Set
    End Property
    Private m_contactId As Integer

    ''' <summary>
    ''' Kept as a String, so leading zeros or non-digit characters in the account survive unchanged.
    ''' </summary>
    Public Property bookAccount() As String
        Get
            Return m_bookAccount
        End Get
        Set(value As String)
            m_bookAccount = value
        End Set
    End Property
    Private m_bookAccount As String

    Public Property billingAddressId() As Integer
        Get
            Return m_billingAddressId
        End Get
        Set(value As Integer)
            m_billingAddressId = value
        End Set
    End Property
    Private m_billingAddressId As Integer

    Public Property company() As String
        Get
            Return m_company
        End Get
        Set(value As String)
            m_company = value
        End Set
    End Property
    Private m_company As String

    Public Property firstName() As String
        Get
            Return m_firstName
        End Get
        Set(value As String)
            m_firstName = value
        End Set
    End Property
    Private m_firstName As String

    Public Property lastName() As String
        Get
            Return m_lastName
        End Get
        Set(value As String)
            m_lastName = value
        End Set
    End Property
    Private m_lastName As String

    ''' <summary>
    ''' Billing and delivery country are separate fields and may differ; nothing here compares them.
    ''' </summary>
    Public Property billingCountryISO() As String
        Get
            Return m_billingCountryISO
        End Get
        Set(value As String)
            m_billingCountryISO = value
        End Set
    End Property
    Private m_billingCountryISO As String

    Public Property deliveryCountryISO() As String
        Get
            Return m_deliveryCountryISO
        End Get
        Set(value As String)
            m_deliveryCountryISO = value
        End Set
    End Property
    Private m_deliveryCountryISO As String

    Public Property VATNumber() As String
        Get
            Return m_VATNumber
        End Get
        Set(value As String)
            m_VATNumber = value
        End Set
    End Property
    Private m_VATNumber As String

    Public Property deliveryAddressId() As Integer
        Get
            Return m_deliveryAddressId
        End Get
        Set(value As Integer)
            m_deliveryAddressId = value
        End Set
    End Property
    Private m_deliveryAddressId As Integer

    ''' <summary>
    ''' Name kept as it stands; a Boolean that reads False when never assigned.
    ''' </summary>
    Public Property hasEntryCertificat() As Boolean
        Get
            Return m_hasEntryCertificat
        End Get
        Set(value As Boolean)
            m_hasEntryCertificat = value
        End Set
    End Property
    Private m_hasEntryCertificat As Boolean

End Class

''' <summary>
''' One summarized line. Its ids are Strings while DocumentAccountingSummary.orderId is an Integer,
''' so comparing them needs an explicit conversion.
''' </summary>
Public Class DocumentAccountingSummaryItem

    Public Property orderItemId() As String
        Get
            Return m_orderItemId
        End Get
        Set(value As String)
            m_orderItemId = value
        End Set
    End Property
    Private m_orderItemId As String

    Public Property itemId() As String
        Get
            Return m_itemId
        End Get
        Set(value As String)
            m_itemId = value
        End Set
    End Property
    Private m_itemId As String

    Public Property variationId() As String
        Get
            Return m_variationId
        End Get
        Set(value As String)
            m_variationId = value
        End Set
    End Property
    Private m_variationId As String

    ''' <summary>
    ''' Decimal rather than Integer, so fractional quantities are representable.
    ''' </summary>
    Public Property quantity() As Decimal
        Get
            Return m_quantity
        End Get
        Set(value As Decimal)
            m_quantity = value
        End Set
    End Property
    Private m_quantity As Decimal

    ''' <summary>
    ''' typeId is a bare Integer; no meaning for its values is defined in this file.
    ''' </summary>
    Public Property typeId() As Integer
        Get
            Return m_typeId
        End Get
        Set(value As Integer)
            m_typeId = value
        End Set
    End Property
    Private m_typeId As Integer

    Public Property priceGross() As Decimal
        Get
            Return m_priceGross
        End Get
        Set(value As Decimal)
            m_priceGross = value
        End Set
    End Property
    Private m_priceGross As Decimal

    ''' <summary>
    ''' Both prices are stored as given; neither is derived from the other here.
    ''' </summary>
    Public Property priceNet() As Decimal
        Get
            Return m_priceNet
        End Get
        Set(value As Decimal)
            m_priceNet = value
        End Set
    End Property
    Private m_priceNet As Decimal

    Public Property countryVatId() As Integer
        Get
            Return m_countryVatId
        End Get
        Set(value As Integer)
            m_countryVatId = value
        End Set
    End Property
    Private m_countryVatId As Integer

    Public Property vatField() As Integer
        Get
            Return m_vatField
        End Get
        Set(value As Integer)
            m_vatField = value
        End Set
    End Property
    Private m_vatField As Integer

    Public Property vatAmount() As Decimal
        Get
            Return m_vatAmount
        End Get
        Set(value As Decimal)
            m_vatAmount = value
        End Set
    End Property
    Private m_vatAmount As Decimal

End Class

''' <summary>
''' Metadata of one document plus its references. GetOrderId is the only member that computes
''' anything; everything else stores what is assigned.
''' </summary>
Public Class Document
    ''' <summary>
    ''' documentId
    ''' </summary>
    Public Property id() As Integer
        Get
            Return m_id
        End Get
        Set(value As Integer)
            m_id = value
        End Set
    End Property
    Private m_id As Integer
    ''' <summary>
    ''' type
    ''' </summary>
    Public Property [type]() As String
        Get
            Return m_type
        End Get
        Set(value As String)
            m_type = value
        End Set
    End Property
    Private m_type As String
    ''' <summary>
    ''' filenameNumber
    ''' </summary>
    Public Property number() As Integer
        Get
            Return m_number
        End Get
        Set(value As Integer)
            m_number = value
        End Set
    End Property
    Private m_number As Integer

    Public Property numberWithPrefix() As String
        Get
            Return m_numberWithPrefix
        End Get
        Set(value As String)
            m_numberWithPrefix = value
        End Set
    End Property
    Private m_numberWithPrefix As String
    ''' <summary>
    ''' directoryId and path are plain Strings; no check ties one to the other.
    ''' </summary>
    Public Property directoryId() As String
        Get
            Return m_directoryId
        End Get
        Set(value As String)
            m_directoryId = value
        End Set
    End Property
    Private m_directoryId As String
    Public Property path() As String
        Get
            Return m_path
        End Get
        Set(value As String)
            m_path = value
        End Set
    End Property
    Private m_path As String
    ''' <summary>
    ''' userId
    ''' </summary>		
    Public Property userId() As Integer
        Get
            Return m_userId
        End Get
        Set(value As Integer)
            m_userId = value
        End Set
    End Property
    Private m_userId As Integer
    ''' <summary>
    ''' source is free text; no set of allowed values is enforced.
    ''' </summary>
    Public Property source() As String
        Get
            Return m_source
        End Get
        Set(value As String)
            m_source = value
        End Set
    End Property
    Private m_source As String
    ''' <summary>
    ''' createdAt
    ''' </summary>
    Public Property createdAt() As String
        Get
            Return m_createdAt
        End Get
        Set(value As String)
            m_createdAt = value
        End Set
    End Property
    Private m_createdAt As String
    ''' <summary>
    ''' updatedAt
    ''' </summary>
    Public Property updatedAt() As String
        Get
            Return m_updatedAt
        End Get
        Set(value As String)
            m_updatedAt = value
        End Set
    End Property
    Private m_updatedAt As String
    ''' <summary>
    ''' Example: 2022-12-26 16:04:52
    ''' </summary>
    Public Property displayDate() As String
        Get
            Return m_displayDate
        End Get
        Set(value As String)
            m_displayDate = value
        End Set
    End Property
    Private m_displayDate As String

    ''' <summary>
    ''' GetOrderId reads this list and returns -1 when it is Nothing.
    ''' </summary>
    Public Property references() As List(Of DocumentReference)
        Get
            Return m_references
        End Get
        Set(value As List(Of DocumentReference))
            m_references = value
        End Set
    End Property
    ''' <summary>
    ''' Backing field for references; starts as Nothing, which GetOrderId treats as having no order.
    ''' </summary>
    Private m_references As List(Of DocumentReference)

    ''' <summary>
    ''' Gets the order ID from the references list.
    ''' </summary>
    ''' <returns>The order ID of the document's order if available, otherwise -1.</returns>
    Public Function GetOrderId() As Integer
        ' Returns -1 when references is Nothing. Only the first reference whose type equals
        ' "order" is used, and any later ones are ignored.
        If references Is Nothing Then
            Return -1
        End If
        ' The = comparison in the filter follows the project's Option Compare setting, so whether
        ' "Order" also matches depends on it. FirstOrDefault yields Nothing when no reference
        ' matches, and also when the first match carries a Nothing value.
        Dim value As String = references.Where(Function(r) r.type = "order").Select(Function(r) r.value).FirstOrDefault()
        ' Covers both no matching reference and a matching reference with an empty value; either
        ' way the result is -1.
        If String.IsNullOrEmpty(value) Then
            Return -1
        End If

        ' IsNumeric accepts more than whole numbers: with "." as the decimal separator, "12.7"
        ' passes and CInt rounds it to 13, and "12.5" rounds to 12 because CInt rounds halves to
        ' even. Text such as "99999999999" also passes but is beyond the Integer range, so CInt
        ' raises an OverflowException instead of returning -1.
        Dim parseable As Boolean = IsNumeric(value)
        If parseable Then
            Return CInt(value)
        End If

        ' Reached for values IsNumeric rejects, for example "A-17", so callers get the same -1 as
        ' when no order reference exists.
        Return -1

    End Function
End Class

''' <summary>
''' A reference of a document, e.g. type "order" with the order id as value.
''' </summary>
Public Class DocumentReference
    ''' <summary>
    ''' Compared by GetOrderId against "order"; any other type value is ignored by that method.
    ''' </summary>
    Public Property [type] As String
    ''' <summary>
    ''' A String, so references of any kind can share this class; GetOrderId converts it only for
    ''' the order type.
    ''' </summary>
    Public Property value As String
End Class
