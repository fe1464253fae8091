' Converts a JSON export of sales documents into Invc objects that carry header, position and
' payment data. Get_Documents_From_Json_File reads and checks the file, then passes each document
' to PlentyInvoiceToNrei. That method filters the document, finds its order, and fills the invoice
' either from the order itself or from a matching accounting summary inside that order, calling
' the FillNrei helpers in a fixed order. Payment-method names and VAT rates come from shared
' lookup tables loaded through SetPaymentMethods and SetVatConfigurations, which must run first
' for those values to resolve. Filtered documents are dropped, documents without a usable order
' come back marked invalid, and structural errors throw and abort the whole file.
Imports System.Globalization
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.IO
Imports Ixnovia.Model.NREI
Imports Microsoft.Extensions.Logging

Public Class PlentyToNrei

    ''' <summary>
    ''' Compared against each payment's mopId string. A match, or a booking text containing
    ''' SnippetForPaymentIdChangeManuelCOD, makes FillNreiFromPlentyOrderPayments replace that
    ''' payment's id and name with the order's own payment method.
    ''' </summary>
    Const PaymentTypeManual As String = "5000"
    Const SnippetForPaymentIdChangeManuelCOD As String = "Nachnahme"
    ''' <summary>
    ''' Substitute VAT percentage written when a shipping or order-property position has no usable
    ''' rate; the position is also flagged through ValidationMessage so the value can be checked by
    ''' hand. The literal 99D in the catch blocks and in GetItemTypeFromOrderItem is the same value.
    ''' </summary>
    Const ReplaceShippingAmountVATRateNullValue As Decimal = 99D

    ''' <summary>
    ''' Shared by every conversion in the process. It is Nothing until SetPaymentMethods runs; in
    ''' that state payment names stay Nothing instead of failing. Keys are strings because lookups
    ''' use ids read from JSON through Convert.ToString.
    ''' </summary>
    Shared _paymentMethods As Dictionary(Of String, String) = Nothing ' Key: Plenty payment.methodOfPaymentId, Value: Plenty payment.paymentKey
    ''' <summary>
    ''' Unlike the payment table, a missing table here is an error: GetVatRate throws when it is
    ''' Nothing, and its callers turn that into a 99% position with a message.
    ''' </summary>
    Shared _vatConfigurations As Dictionary(Of Integer, Dictionary(Of Integer, Decimal)) = Nothing ' Key: VatConfigurationId, Value=Dict: (Key: VatFieldId, Value: VatRate)


    ''' <summary>
    ''' When False, the file root holds a "data" array and each element is one document. When True,
    ''' the root object itself is the single document; it is also passed as the lookup object for
    ''' the duplicate check, and because it has no "data" that check returns False.
    ''' </summary>
    Public Shared Property PlentyDownloadTypeAzure As Boolean = False

    ''' <summary>
    ''' May stay Nothing; every use goes through ?. so logging is then skipped.
    ''' </summary>
    Public Shared Property Logger As ILogger(Of PlentyToNrei)

    ''' <summary>
    ''' Free text set by the caller and put at the front of each logged conversion error, so log
    ''' lines can be tied to the run or file being processed.
    ''' </summary>
    Public Shared Property DebugInfo As String
    ''' <summary>
    ''' Replaces the whole table. ToDictionary throws an ArgumentException when two methods share an
    ''' id, and passing Nothing clears the table so later lookups give names of Nothing.
    ''' </summary>
    Public Shared Sub SetPaymentMethods(paymentMethods As List(Of PaymentMethod))
        If paymentMethods IsNot Nothing Then
            _paymentMethods = paymentMethods.ToDictionary(Function(p) p.id.ToString(), Function(p) p.paymentKey)
        Else
            _paymentMethods = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the VAT table from scratch. Duplicate configuration ids or field ids do not throw
    ''' here, because the indexer assignments let the later entry overwrite the earlier one.
    ''' </summary>
    Public Shared Sub SetVatConfigurations(vatConfigurations As List(Of AccountingVatConfiguration))
        If vatConfigurations IsNot Nothing Then
            _vatConfigurations = New Dictionary(Of Integer, Dictionary(Of Integer, Decimal))
            For Each config In vatConfigurations
                Dim vatRates As New Dictionary(Of Integer, Decimal)
                ' The inner dictionary is registered before it is filled. Because it is the same
                ' object, the rates added below become visible through _vatConfigurations.
                _vatConfigurations(config.id) = vatRates
                For Each accountingVatRate In config.vatRates
                    vatRates(accountingVatRate.id) = accountingVatRate.vatRate
                Next
            Next
        Else
            _vatConfigurations = Nothing
        End If
    End Sub


    ''' <summary>
    ''' Returns one Invc per kept document. An exception from any single document (unknown type, bad
    ''' references, wrong currency, unparseable date) propagates, so no list is returned for the
    ''' file. Filtered documents become Nothing and are removed at the end, while invalid ones stay
    ''' in the list with IsValid False.
    ''' </summary>
    Public Shared Function Get_Documents_From_Json_File(jsonFile As String, docTypesToExclude As IEnumerable(Of String), webStoreIds As IEnumerable(Of Integer), excludeWebStoreIDs As Boolean, referrerIDs As IEnumerable(Of String), excludeReferrerIDs As Boolean) As IEnumerable(Of Invc)
        Const invoiceElementName As String = "data"
        Dim lstInvc = New List(Of Invc)
        Dim json As String = File.ReadAllText(jsonFile)
        ' DateParseHandling.None keeps date values as raw strings. ConvertIso8601ToDateOnly
        ' therefore parses the original text with its offset, instead of receiving a DateTime that
        ' was already converted and then reformatted by Convert.ToString.
        Dim jDoc As JObject = JsonConvert.DeserializeObject(Of JObject)(json, New JsonSerializerSettings With {
          .DateParseHandling = DateParseHandling.None
        })
        ' Checked once for the whole file before any document is read, so an error response from
        ' the exporting plugin fails fast with its message.
        CheckSuccess(jDoc)
        If Not PlentyDownloadTypeAzure Then
            ' The root jDoc is passed along with each element so IsTruncatedDuplicateInvoice can
            ' search sibling documents in the same "data" array.
            For Each jInv In jDoc(invoiceElementName)
                lstInvc.Add(PlentyInvoiceToNrei(jInv, docTypesToExclude, webStoreIds, excludeWebStoreIDs, referrerIDs, excludeReferrerIDs, jDoc))
            Next
        Else
            ' With Azure plentyOne Plugin we download differently!
            lstInvc.Add(PlentyInvoiceToNrei(jDoc, docTypesToExclude, webStoreIds, excludeWebStoreIDs, referrerIDs, excludeReferrerIDs, jDoc))
        End If
        ' PlentyInvoiceToNrei returns Nothing for ignored, excluded, filtered or truncated
        ' duplicate documents; removing them here leaves callers with only real invoices.
        lstInvc.RemoveAll(Function(x) x Is Nothing)
        Return lstInvc
    End Function

    ''' <summary>
    ''' Has three outcomes: Nothing when a filter skips the document, an Invc with IsValid False
    ''' when its order or required accounting summary is missing, or a filled Invc. Type errors and
    ''' malformed references throw instead. The referrer filter runs last because Hdr.SSID is only
    ''' known after the items have been read.
    ''' </summary>
    Friend Shared Function PlentyInvoiceToNrei(jDoc As JToken, docTypesToExclude As IEnumerable(Of String), webStoreIds As IEnumerable(Of Integer), excludeWebStoreIDs As Boolean, referrerIDs As IEnumerable(Of String), excludeReferrerIDs As Boolean, jsonObject As JObject) As Invc
        Try
            Dim docNumber As String
            Dim invoice As Invc
            Dim sign = 1D
            Dim isManualCOD = False

            Dim docType As String = Convert.ToString(jDoc("type"))
            If docType Is Nothing Then
                Throw New ApplicationException(My.Resources.Resources.errInvalidDocumentTypeMissing)
            End If
            ' A true "ignored" flag skips the document before any other check, including the type
            ' filter.
            Dim jIgnored As JToken = jDoc("ignored")
            If jIgnored IsNot Nothing AndAlso Convert.ToBoolean(jIgnored) Then
                Return Nothing
            End If
            ' Matched against the raw type strings used in the Select below, for example
            ' "credit_note_external", not against the numeric Hdr.DT codes.
            If docTypesToExclude IsNot Nothing AndAlso docTypesToExclude.Contains(docType) Then
                Return Nothing
            End If

            ' Starts valid with an empty message. Later steps append to ValidationMessage without
            ' always clearing IsValid, so a valid invoice can still carry warnings.
            invoice = New Invc With {
            .Hdr = New Hdr,
            .InvcPstns = New List(Of InvcPstn),
            .PmIs = New List(Of PmI),
            .IsValid = True,
            .ValidationMessage = ""}

            docNumber = Convert.ToString(jDoc("numberWithPrefix"))
            invoice.Hdr.INo = docNumber
            invoice.Hdr.SN = "Plenty"
            invoice.Hdr.DL = Convert.ToString(jDoc("path"))
            ' Only the calendar date of displayDate is kept. The parse uses the offset written in
            ' the string, and .Date drops the time without shifting it, so a value at 23:30 with
            ' offset +02:00 stays on its own day.
            invoice.Hdr.IDt = ConvertIso8601ToDateOnly(jDoc("displayDate"))
            ' sign is applied to every amount later: credit notes, correction documents and
            ' reversal documents come out negative, while invoices and reversal refunds stay
            ' positive. isManualCOD preselects the accounting-summary path for the two reversal
            ' types, and a summary found below also switches the other types to that path.
            ' correction_document shares Hdr.DT 20 with credit_note.
            Select Case docType
                Case "invoice", "invoice_external"
                    sign = 1D
                    isManualCOD = False
                    invoice.Hdr.DT = If(docType = "invoice", 10, 11)
                Case "credit_note", "credit_note_external"
                    sign = -1D
                    isManualCOD = False
                    invoice.Hdr.DT = If(docType = "credit_note", 20, 21)
                Case "reversal_document"
                    sign = -1D
                    isManualCOD = True
                    invoice.Hdr.DT = 30
                Case "reversal_refund"
                    sign = 1D
                    isManualCOD = True
                    invoice.Hdr.DT = 40
                Case "correction_document"
                    sign = -1D
                    isManualCOD = False
                    invoice.Hdr.DT = 20
                ' An unrecognized type throws, which aborts the whole file rather than dropping
                ' one document.
                Case Else
                    Throw New ApplicationException(String.Format(My.Resources.Resources.errInvalidDocumentTypeInvalid, docType, docNumber))
            End Select

            ' A missing multishop reference yields "-1". More than one throws, since no default
            ' for duplicates is given, and a document without any "references" array throws as
            ' well.
            invoice.Hdr.SID = GetDocumentReference(jDoc, "multishop", docNumber, "-1")
            ' In include mode (excludeWebStoreIDs False) documents whose store is not listed are
            ' dropped; in exclude mode listed ones are dropped. Ids are compared as strings. With
            ' list {1, 2} in include mode, a document with SID "3" is dropped, and one without a
            ' multishop reference (SID "-1") is dropped unless -1 is in the list. An empty or
            ' Nothing list turns the filter off.
            If webStoreIds IsNot Nothing AndAlso webStoreIds.Any() Then
                Dim isStoreIdFound = webStoreIds.Select(Function(storeId) Convert.ToString(storeId)).ToList().Contains((invoice.Hdr.SID))
                If (excludeWebStoreIDs AndAlso isStoreIdFound) OrElse (Not excludeWebStoreIDs AndAlso Not isStoreIdFound) Then
                    Return Nothing
                End If
            End If

            ' Auftragsreferenz bleibt weiterhin aus der Rechnung
            Dim orderId As String = GetDocumentReference(jDoc, "order", docNumber, "")

            ' Ist der Beleg-Inhalt "truncated", d.h. nur mit einer Referenz auf einen anderen Beleg versehen?
            ' Und ist der referenzierte Beleg in den Daten enthalten?
            ' Wenn ja, wird dieser Beleg übersprungen.

            If orderId = "" AndAlso IsTruncatedDuplicateInvoice(docNumber, jsonObject) Then
                ' Reached only when the document has no order reference and another element of
                ' "data" with the same number does have one. That sibling is converted in its own
                ' iteration, so this copy would only duplicate it.
                Return Nothing
            End If

            ' Lookup the Invoice Order
            Dim jOrder As JToken = (From jO In jDoc("orders") Where Convert.ToString(jO("id")) = orderId).FirstOrDefault()
            ' When CheckOrderSuccess returns False, the invoice is already marked invalid with
            ' Hdr.OID set. It is returned unfilled so the caller can report it; plugin errors that
            ' cannot be classified throw instead.
            If Not CheckOrderSuccess(jOrder, invoice, orderId) Then
                Return invoice
            End If
            ' Only invoice, credit_note and the two reversal types can find a summary. The
            ' external types and correction_document get Nothing and use the order path.
            Dim jSummary As JToken = FindAccountingSummary(jOrder, docType, docNumber)
            If jSummary IsNot Nothing Then
                ' json fields from order.accountingSummaries
                isManualCOD = True
            Else
                ' If no summary is found and the document was a reversal or reversal_refund, the document cannot be processed
                ' So set the invoice as invalid
                If docType = "reversal_document" OrElse docType = "reversal_refund" Then
                    ' A reversal needs its summary to be filled. Without one, the document is
                    ' returned invalid instead of being filled from the order.
                    invoice.IsValid = False
                    invoice.ValidationMessage = String.Format(My.Resources.Resources.errInvalidDocumentAccountingSummaryForTypeMissing, docType, docNumber)
                    Return invoice
                End If
            End If

            ' On the summary path, totals, items and contact come from the accounting summary,
            ' with order data filling the remaining fields. On the order path, everything comes
            ' from the order.
            If isManualCOD Then
                FillNreiFromPlentyAccountingSummary(jOrder, jSummary, sign, invoice)
            Else
                FillNreiFromPlentyOrder(jOrder, sign, invoice)
            End If

            ' Patterns use the VB Like operator, so wildcards work: "1*" matches SSID "1" and
            ' "12", and "#" matches one digit. Include and exclude modes behave as in the web
            ' store filter above.
            If referrerIDs IsNot Nothing AndAlso referrerIDs.Any Then
                Dim isReferrerFound = referrerIDs.Where(Function(id) invoice.Hdr.SSID Like id).Any()
                If (excludeReferrerIDs AndAlso isReferrerFound) OrElse (Not excludeReferrerIDs AndAlso Not isReferrerFound) Then
                    Return Nothing
                End If
            End If

            Return invoice
        Catch e As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The current document never matches itself. It is checked only when it has no order
    ''' reference, while the query requires one, so only a sibling with the same number and an order
    ''' reference counts. Returns False when the root has no "data" array.
    ''' </summary>
    Shared Function IsTruncatedDuplicateInvoice(invoiceNumber As String, jsonObject As JObject) As Boolean
        Dim IsDuplicate = False

        Dim originalDocument As JToken = Nothing
        If jsonObject("data") IsNot Nothing Then
            originalDocument = (From jO In jsonObject("data") Where Convert.ToString(jO("numberWithPrefix")) = invoiceNumber AndAlso GetDocumentReference(jO, "order", invoiceNumber, "") <> "").FirstOrDefault()
        End If

        IsDuplicate = originalDocument IsNot Nothing
        Return IsDuplicate
    End Function

    ''' <summary>
    ''' Invoices and credit notes are matched by the summary's parentDocument, reversals by the
    ''' summary's own document entry. Both type and number must match, and the first match wins. Any
    ''' other type, or an order without accountingSummaries, returns Nothing.
    ''' </summary>
    Shared Function FindAccountingSummary(jOrder As JToken, docType As String, docNo As String) As JToken
        Dim jSummary As JToken = Nothing
        If jOrder("accountingSummaries") Is Nothing Then
            Return jSummary
        End If
        Select Case docType
            Case "invoice", "credit_note"
                jSummary = (From s In jOrder("accountingSummaries") Where Convert.ToString(s("parentDocument")("type")) = docType AndAlso Convert.ToString(s("parentDocument")("number")) = docNo).Select(Function(s) s).FirstOrDefault
            Case "reversal_document", "reversal_refund"
                jSummary = (From s In jOrder("accountingSummaries") Where Convert.ToString(s("document")("type")) = docType AndAlso Convert.ToString(s("document")("number")) = docNo).Select(Function(s) s).FirstOrDefault
        End Select
        Return jSummary
    End Function

    ''' <summary>
    ''' The calls below run in an order that later ones depend on. The receiver fills names before
    ''' the billing address tries its fallback, payments create PmI entries before the order
    ''' properties write into the first one, and the final VAT-id step may overwrite what the
    ''' contact and addresses appended.
    ''' </summary>
    Shared Sub FillNreiFromPlentyOrder(jOrder As JToken, sign As Decimal, ByRef result As Invc)
        result.Hdr.OID = Convert.ToString(jOrder("id"))

        ' Only the first entry of orderReferences and of packageNumbers is used; empty or missing
        ' arrays leave PrvOID and TNo untouched.
        If jOrder("orderReferences") IsNot Nothing AndAlso jOrder("orderReferences").Count > 0 Then
            result.Hdr.PrvOID = Convert.ToString(jOrder("orderReferences")(0)("referenceOrderId"))
        End If
        If jOrder("packageNumbers") IsNot Nothing AndAlso jOrder("packageNumbers").Count > 0 Then
            result.Hdr.TNo = Convert.ToString(jOrder("packageNumbers")(0))
        End If
        If jOrder("paidOn") IsNot Nothing Then
            result.Hdr.PmDt = ConvertIso8601ToDateOnly(jOrder("paidOn"))
        End If

        ' Sorting by typeId, then id, makes the sub shop choice deterministic when several items
        ' carry a zero referrer, since the first such item wins.
        Dim jItems = From oi In jOrder("orderItems") Order By oi("typeId"), oi("id") Select oi
        FillNreiFromPlentyOrderItemsSubShop(jItems, result)

        ' importing externalOrderId to SSOID field, because there are accounts that send sub shop information here?
        result.Hdr.SSOID = Convert.ToString(jOrder("externalOrderId"))
        result.Hdr.ODt = ConvertIso8601ToDateOnly(jOrder("entryAt"))

        FillNreiFromPlentyOrderReceiver(jOrder, result)
        FillNreiFromPlentyOrderBillingAddress(jOrder, result)
        FillNreiFromPlentyOrderDeliveryAddress(jOrder, result)
        FillNreiFromPlentyOrderAmount(jOrder, sign, result)
        FillNreiFromPlentyOrderShippingInformation(jOrder, result)
        FillNreiFromPlentyOrderDates(jOrder, result)
        FillNreiFromOrderItems(jOrder, sign, result)
        FillNreiFromPlentyOrderPayments(jOrder, result)
        FillNreiFromPlentyOrderProperties(jOrder, result)
        FillNreiVatidFromPlentyOrderPropertiesOrAccountingSummary(jOrder, Nothing, result)
    End Sub

    ''' <summary>
    ''' Scans only goods-type items for a referrer. A non-zero referrer id is taken at once and ends
    ''' the scan. A zero or empty one is kept as a fallback only if nothing was found yet, so
    ''' referrers 0 then 5 give SSID "5", and 0 alone gives "0". SSID and SSN stay unchanged when no
    ''' item has a referrer.
    ''' </summary>
    Private Shared Sub FillNreiFromPlentyOrderItemsSubShop(jOrderItems As IEnumerable(Of JToken), result As Invc)
        If jOrderItems.Any Then
            Dim ssID As String = Nothing
            Dim ssName As String = Nothing
            For Each jOrderItem In jOrderItems
                ' GetItemTypeFromOrderItem is called without an invoice or position here, so an
                ' unreadable typeId is only logged, not written into the invoice.
                If jOrderItem IsNot Nothing AndAlso {OrderItemType.Variation, OrderItemType.ItemBundle, OrderItemType.BundleComponent, OrderItemType.ItemSet, OrderItemType.SetComponent}.Cast(Of Integer)().Contains(GetItemTypeFromOrderItem(jOrderItem)) Then
                    If jOrderItem("referrer")?.HasValues Then
                        If jOrderItem("referrer")?("id") IsNot Nothing AndAlso jOrderItem("referrer")?.HasValues Then
                            If {"", "0", "0.00"}.Contains(Convert.ToString(jOrderItem("referrer")("id"))) Then
                                If ssID Is Nothing Then
                                    ' An empty id is stored as "0". Numeric ids go through Decimal
                                    ' and the invariant culture, so the stored form uses a dot as
                                    ' separator regardless of the machine's culture.
                                    ssID = If(Convert.ToString(jOrderItem("referrer")("id")) = "", "0", Convert.ToDecimal(jOrderItem("referrer")("id")).ToString(CultureInfo.InvariantCulture))
                                    ssName = Convert.ToString(jOrderItem("referrer")("name"))
                                End If
                            Else
                                ' The first non-zero referrer overrides any zero fallback found
                                ' earlier and stops the loop.
                                ssID = Convert.ToDecimal(jOrderItem("referrer")("id")).ToString(CultureInfo.InvariantCulture)
                                ssName = Convert.ToString(jOrderItem("referrer")("name"))
                                Exit For
                            End If
                        End If
                    End If
                End If
            Next
            If ssID IsNot Nothing Then
                result.Hdr.SSID = ssID
                result.Hdr.SSN = ssName
            End If
        End If


    End Sub

    ''' <summary>
    ''' Hdr.PrvINo is set only when the summary's parent document number differs from this
    ''' document's number. Summary items are mapped back to order items because
    ''' FillNreiFromPlentyOrderItemsSubShop reads the referrer from order items. Summary items whose
    ''' orderItemId has no matching order item are left out of that scan.
    ''' </summary>
    Shared Sub FillNreiFromPlentyAccountingSummary(jOrder As JToken, jSummary As JToken, sign As Decimal, ByRef result As Invc)
        result.Hdr.OID = Convert.ToString(jSummary("orderId"))
        Dim parentDocumentNumber As String = Convert.ToString(jSummary("parentDocument")("number"))
        If parentDocumentNumber <> result.Hdr.INo Then result.Hdr.PrvINo = parentDocumentNumber
        Dim jItems As IEnumerable(Of JToken) = GetOriginalPositions(jOrder, jSummary("items"))
        FillNreiFromPlentyOrderItemsSubShop(jItems, result)

        ' importing externalOrderId to SSOID field, because there are accounts that send sub shop information here?
        result.Hdr.SSOID = Convert.ToString(jOrder("externalOrderId"))
        result.Hdr.ODt = ConvertIso8601ToDateOnly(jOrder("entryAt"))

        ' Contact and amounts come from the summary, while shipping, dates and properties still
        ' come from the order. Passing jSummary to the last call makes the VAT id come from the
        ' summary contact.
        FillNreiFromPlentyAccountingSummaryReceiver(jOrder, jSummary, result)
        FillNreiFromPlentyAccountingSummaryBillingAddress(jSummary, result)
        FillNreiFromPlentyAccountingSummaryDeliveryAddress(jSummary, result)
        FillNreiFromPlentyAccountingSummaryAmount(jOrder, jSummary, sign, result)
        FillNreiFromPlentyOrderShippingInformation(jOrder, result)
        FillNreiFromPlentyOrderDates(jOrder, result)
        FillNreiFromAccountingSummaryItems(jOrder, jSummary, sign, result)
        FillNreiFromAccountingSummaryPayments(jOrder, jSummary, result)
        FillNreiFromPlentyOrderProperties(jOrder, result)
        FillNreiVatidFromPlentyOrderPropertiesOrAccountingSummary(jOrder, jSummary, result)
    End Sub

    Shared Sub FillNreiFromPlentyOrderReceiver(jOrder As JToken, ByRef result As Invc)
        Dim jContact As JToken = GetContactElement(jOrder)
        If jContact IsNot Nothing AndAlso jContact.HasValues Then
            result.Hdr.CID = Convert.ToString(jContact("id"))
            Dim custNumber As String = Convert.ToString(jContact("bookAccount"))
            ' Long.TryParse leaves Hdr.DN at 0 when bookAccount is empty or not numeric.
            Long.TryParse(custNumber, result.Hdr.DN)
            FillNreiHdrFromReceiver(result, jContact)
        End If
    End Sub

    ''' <summary>
    ''' Names come from the summary contact first. The order's receiver contact only adds to them
    ''' when it has the same contact id, so details of a different contact are not merged in.
    ''' FillNreiHdrFromReceiver keeps the summary names because it fills them only when both are
    ''' empty.
    ''' </summary>
    Shared Sub FillNreiFromPlentyAccountingSummaryReceiver(jOrder As JToken, jSummary As JToken, ByRef result As Invc)
        Dim jContact As JToken = jSummary("contact")
        If jContact IsNot Nothing Then
            result.Hdr.CID = Convert.ToString(jContact("contactId"))
            Dim custNumber As String = Convert.ToString(jContact("bookAccount"))
            Long.TryParse(custNumber, result.Hdr.DN)
            result.Hdr.FN = Convert.ToString(jContact("firstName"))
            result.Hdr.FamN = Convert.ToString(jContact("lastName"))
        End If

        jContact = GetContactElement(jOrder)
        If jContact IsNot Nothing AndAlso jContact.HasValues AndAlso Convert.ToString(jContact("id")) = result.Hdr.CID Then
            FillNreiHdrFromReceiver(result, jContact)
        End If
    End Sub

    Shared Sub FillNreiHdrFromReceiver(result As Invc, jContact As JToken)
        ' Names and customer number are filled only when still empty. The four contact fields set
        ' below them are always overwritten, even with an empty string.
        If jContact IsNot Nothing AndAlso jContact.HasValues Then
            ' Wenn Name aus Rechnungsadresse nicht ausgelesen werden kann, dann aus Contact-Daten überschreiben
            If String.IsNullOrEmpty(result.Hdr.FN) AndAlso String.IsNullOrEmpty(result.Hdr.FamN) Then
                result.Hdr.FN = Convert.ToString(jContact("firstName"))
                result.Hdr.FamN = Convert.ToString(jContact("lastName"))
            End If
            If result.Hdr.DN = 0L Then
                Dim custNumber As String = Convert.ToString(jContact("bookAccount"))
                Long.TryParse(custNumber, result.Hdr.DN)
            End If
            result.Hdr.EM = Convert.ToString(jContact("email"))
            result.Hdr.PPEm = Convert.ToString(jContact("paypalEmail"))
            result.Hdr.EbNm = Convert.ToString(jContact("ebayName"))
            result.Hdr.KlnId = Convert.ToString(jContact("klarnaPersonalId"))

            ' Only the first account is read. Its taxIdNumber is appended to the VAT-id list
            ' rather than assigned, so ids already collected are kept.
            If jContact("accounts") IsNot Nothing AndAlso jContact("accounts").Count > 0 Then
                result.Hdr.CNo = Convert.ToString(jContact("accounts")(0)("number"))
                result.Hdr.VatID = AppendVatId(result.Hdr.VatID, Convert.ToString(jContact("accounts")(0)("taxIdNumber")))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Uses the first relation of billing type; FillNreiHdrFromBillingAddress does nothing when
    ''' none exists.
    ''' </summary>
    Shared Sub FillNreiFromPlentyOrderBillingAddress(jOrder As JToken, ByRef result As Invc)
        Dim jAddress = (From Rel In jOrder("addressRelations")
                        Where Convert.ToInt32(Rel("typeId")) = AddressRelationType.BillingAddress
                        ).Select(Function(Rel) Rel("resolvedAddress")).FirstOrDefault
        FillNreiHdrFromBillingAddress(result, jAddress)
        If jAddress IsNot Nothing Then
            'Wenn kein Name vorhanden ist, dann Name und E-Mail aus den übrigen Feldern der Rechnungsadresse übernehmen
            If String.IsNullOrEmpty(result.Hdr.FN) AndAlso String.IsNullOrEmpty(result.Hdr.FamN) Then
                ' This fallback runs only when the receiver left both names empty. name2 and name3
                ' become first and last name, and the first e-mail option replaces the e-mail.
                result.Hdr.FN = Convert.ToString(jAddress("name2"))
                result.Hdr.FamN = Convert.ToString(jAddress("name3"))
                Dim jEmail = (From Opt In jAddress("options")
                              Where Convert.ToInt32(Opt("typeId")) = AddressOptionType.Email
                              ).Select(Function(Opt) Opt).FirstOrDefault
                If jEmail IsNot Nothing Then
                    result.Hdr.EM = Convert.ToString(jEmail("value"))
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Without a billing address in the summary, only the country code from billingCountryISO is
    ''' set. A missing-field note is appended straight onto ValidationMessage, with no separator and
    ''' IsValid untouched.
    ''' </summary>
    Shared Sub FillNreiFromPlentyAccountingSummaryBillingAddress(jSummary As JToken, ByRef result As Invc)
        Dim jAddress As JToken = jSummary("contact")("billingAddress")
        If jAddress IsNot Nothing AndAlso jAddress.HasValues Then
            FillNreiHdrFromBillingAddress(result, jAddress)
            Return
        End If
        result.Hdr.C = Convert.ToString(jSummary("contact")("billingCountryISO"))
        result.ValidationMessage += String.Format(My.Resources.Resources.errInvalidDocumentMissingField, "Die Rechnungsadresse")
    End Sub

    Shared Sub FillNreiHdrFromBillingAddress(result As Invc, jAddress As JToken)
        If jAddress IsNot Nothing Then
            ' Hdr.CN is kept when name1 is blank, so a value set earlier is not erased.
            If Not String.IsNullOrWhiteSpace(Convert.ToString(jAddress("name1"))) Then
                result.Hdr.CN = Convert.ToString(jAddress("name1"))
            End If
            ' address1 and address2 are joined by one space even when address2 is absent, so "Main
            ' St 5" with no address2 becomes "Main St 5 " with a trailing space.
            result.Hdr.Str = Convert.ToString(jAddress("address1")) & " " & Convert.ToString(jAddress("address2"))
            result.Hdr.Zip = Convert.ToString(jAddress("postalCode"))
            result.Hdr.City = Convert.ToString(jAddress("town"))
            result.Hdr.C = PlentyMarketsCountries.GetIsoCode(Convert.ToInt32(jAddress("countryId")))

            FillNreiHdrVatidFromAddress(result, jAddress)
        End If
    End Sub


    ''' <summary>
    ''' Only the first VATNumber option of the address is appended. This runs for both billing and
    ''' delivery address, so both can add to the list.
    ''' </summary>
    Shared Sub FillNreiHdrVatidFromAddress(result As Invc, jAddress As JToken)
        If jAddress IsNot Nothing Then
            Dim jP = (From Opt In jAddress("options")
                      Where Convert.ToInt32(Opt("typeId")) = AddressOptionType.VATNumber
                      ).Select(Function(Opt) Opt).FirstOrDefault
            If jP IsNot Nothing Then
                result.Hdr.VatID = AppendVatId(result.Hdr.VatID, Convert.ToString(jP("value")))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Keeps a comma-separated list without repeats, and a repeated id is moved to the end. For
    ''' example, "A1,B2" plus "A1" gives "B2,A1", and "A1,B2" plus "C3" gives "A1,B2,C3". A blank
    ''' input returns the other argument unchanged. Matching is exact, so "B2" and " B2" count as
    ''' different entries.
    ''' </summary>
    Friend Shared Function AppendVatId(sourceVatId As String, newVatId As String) As String
        Dim finalVatId As String
        If String.IsNullOrWhiteSpace(sourceVatId) Then
            finalVatId = newVatId
        ElseIf String.IsNullOrWhiteSpace(newVatId) Then
            finalVatId = sourceVatId
        Else
            Dim ids As List(Of String) = sourceVatId.Split(","c).ToList()
            If ids.Contains(newVatId) Then
                ids.Remove(newVatId)
            End If
            ids.Add(newVatId)
            finalVatId = String.Join(",", ids)
        End If
        Return finalVatId
    End Function

    ''' <summary>
    ''' Same lookup as the billing address, with the delivery relation type; no relation leaves the
    ''' delivery fields untouched.
    ''' </summary>
    Shared Sub FillNreiFromPlentyOrderDeliveryAddress(jOrder As JToken, ByRef result As Invc)
        Dim jAddress = (From Rel In jOrder("addressRelations")
                        Where Convert.ToInt32(Rel("typeId")) = AddressRelationType.DeliveryAddress
                        ).Select(Function(Rel) Rel("resolvedAddress")).FirstOrDefault
        FillNreiHdrFromDeliveryAddress(result, jAddress)
    End Sub

    ''' <summary>
    ''' This fallback mirrors the billing address: only DlC from deliveryCountryISO is set, plus an
    ''' appended missing-field note.
    ''' </summary>
    Shared Sub FillNreiFromPlentyAccountingSummaryDeliveryAddress(jSummary As JToken, ByRef result As Invc)
        Dim jAddress As JToken = jSummary("contact")("deliveryAddress")
        If jAddress IsNot Nothing AndAlso jAddress.HasValues Then
            FillNreiHdrFromDeliveryAddress(result, jAddress)
            Return
        End If
        result.Hdr.DlC = Convert.ToString(jSummary("contact")("deliveryCountryISO"))
        result.ValidationMessage += String.Format(My.Resources.Resources.errInvalidDocumentMissingField, "Die Lieferadresse")
    End Sub

    Shared Sub FillNreiHdrFromDeliveryAddress(result As Invc, jAddress As JToken)
        If jAddress IsNot Nothing Then
            result.Hdr.DlC = PlentyMarketsCountries.GetIsoCode(Convert.ToInt32(jAddress("countryId")))
            result.Hdr.DlZ = Convert.ToString(jAddress("postalCode"))
            result.Hdr.DlCt = Convert.ToString(jAddress("town"))
            FillNreiHdrVatidFromAddress(result, jAddress)
        End If
    End Sub

    ''' <summary>
    ''' Requires exactly one system-currency amount in EUR, otherwise GetAmountWithSystemCurrency
    ''' throws and the file aborts. With invoiceTotal 119 and sign -1, TGrossA becomes -119. FCExR
    ''' is fixed at 1 because only EUR passes the check.
    ''' </summary>
    Shared Sub FillNreiFromPlentyOrderAmount(jOrder As JToken, sign As Decimal, ByRef result As Invc)
        Dim amountJobj As JToken = GetAmountWithSystemCurrency(jOrder("amounts"), String.Format(My.Resources.Resources.errInvalidDocumentAmountInvalid, result.Hdr.INo))
        result.Hdr.CC = Convert.ToString(amountJobj("currency"))
        result.Hdr.TNetA = Convert.ToDecimal(amountJobj("netTotal")) * sign
        result.Hdr.TVatA = Convert.ToDecimal(amountJobj("vatTotal")) * sign
        result.Hdr.TGrossA = Convert.ToDecimal(amountJobj("invoiceTotal")) * sign
        result.Hdr.CA = 0.0D
        result.Hdr.IsNet = Convert.ToBoolean(amountJobj("isNet"))
        result.Hdr.FCExR = 1D
    End Sub

    ''' <summary>
    ''' Leaves Hdr.ShDt unchanged when shippingInformation or its shipmentAt is missing, and skips
    ''' dates that fall on the Unix epoch day.
    ''' </summary>
    Shared Sub FillNreiFromPlentyOrderShippingInformation(jOrder As JToken, ByRef result As Invc)
        Dim jShippingInfo As JToken = jOrder("shippingInformation")
        If jShippingInfo Is Nothing OrElse Not jShippingInfo.HasValues Then
            Return
        End If
        If jShippingInfo("shipmentAt") Is Nothing Then Return
        Dim shipDate As DateTime = ConvertJTokenToDate(jShippingInfo("shipmentAt"))
        If shipDate.Date <> New DateTime(1970, 1, 1) Then
            result.Hdr.ShDt = shipDate
        End If
    End Sub

    Private Shared Function ConvertJTokenToDate(jDate As JToken) As DateTime
        Dim nullDate As DateTime = Nothing
        Dim retVal As DateTime = nullDate
        ' isHandled stays True while no branch has produced a result; blank input or a successful
        ' parse sets it to False. The ISO 8601 branch keeps only the date. Results in or before
        ' year 1970 become the default DateTime, so 86400 seconds, which lands in 1970, is reset.
        Dim isHandled As Boolean = True
        Dim jDateString As String = Convert.ToString(jDate)
        ' Blank input skips both parsers and returns the default DateTime.
        If String.IsNullOrWhiteSpace(jDateString) Then
            isHandled = False
        End If
        If isHandled Then
            Try
                retVal = ConvertIso8601ToDateOnly(jDate)
                isHandled = False
            Catch ex As Exception
            End Try
        End If
        ' Fallback for numeric tokens: the value is read as seconds since the Unix epoch in UTC,
        ' then shifted to local time. Unlike the ISO branch, this keeps the time of day. If this
        ' also fails, the method throws.
        If isHandled Then
            ' try to interpret as a unix timestamp...
            Try
                Dim timestamp = jDate.ToObject(Of Long)
                Dim dt = New DateTime(1970, 1, 1, 0, 0, 0, 0, DateTimeKind.Utc)
                dt = dt.AddSeconds(timestamp)
                retVal = dt.ToLocalTime()
                isHandled = False
            Catch ex As Exception
            End Try
        End If
        If isHandled Then
            Throw New ApplicationException(String.Format("{0}: Unbekanntes Datumsformat '{1}'", "PlentyToNrei", jDateString))
        End If
        If retVal.Year <= 1970 Then
            retVal = nullDate
        End If
        Return retVal
    End Function

    ''' <summary>
    ''' A missing token becomes an empty string, which DateTimeOffset.Parse rejects with a
    ''' FormatException. Only ConvertJTokenToDate catches that; at every other call it propagates
    ''' and aborts the file.
    ''' </summary>
    Private Shared Function ConvertIso8601ToDateOnly(token As JToken) As DateTime
        Return ConvertIso8601ToDateOnly(Convert.ToString(token))
    End Function

    ''' <summary>
    ''' Parses with the invariant culture and keeps the clock date in the string's own offset, with
    ''' no conversion to UTC or local time.
    ''' </summary>
    Private Shared Function ConvertIso8601ToDateOnly(d As String) As DateTime
        Return DateTimeOffset.Parse(d, CultureInfo.InvariantCulture).Date
    End Function

    ''' <summary>
    ''' Totals come from the summary, while currency and the isNet flag come from the order's
    ''' system-currency amount. That amount must exist even though its totals are not used here. A
    ''' summary without "amounts" throws.
    ''' </summary>
    Shared Sub FillNreiFromPlentyAccountingSummaryAmount(jOrder As JToken, jSummary As JToken, sign As Decimal, ByRef result As Invc)
        Dim jAmount = jSummary("amounts")
        If jAmount Is Nothing Then
            Throw New ApplicationException(My.Resources.Resources.errInvalidDocumentAmountInvalidInAccountingSummary)
        End If

        Dim jOrderAmount As JToken = GetAmountWithSystemCurrency(jOrder("amounts"), String.Format(My.Resources.Resources.errInvalidDocumentAmountInvalidInAccountingSummary, result.Hdr.INo))

        result.Hdr.TNetA = Convert.ToDecimal(jAmount("totalNet")) * sign
        result.Hdr.TVatA = Convert.ToDecimal(jAmount("totalVat")) * sign
        result.Hdr.TGrossA = Convert.ToDecimal(jAmount("invoiceTotal")) * sign

        result.Hdr.CC = Convert.ToString(jOrderAmount("currency"))
        result.Hdr.IsNet = Convert.ToBoolean(jOrderAmount("isNet"))

        ' Workaround: Wenn TNetA != TGrossA und IsNet, dann sollte auf !IsNet korrigiert werden (11/2018 nach Aenderung Plentymarkets)
        If result.Hdr.IsNet AndAlso Math.Abs(result.Hdr.TGrossA) > Math.Abs(result.Hdr.TNetA) Then
            ' Absolute values are compared because sign may have made both amounts negative. Net
            ' 100 and gross 119 marked as net turn IsNet to False; equal amounts keep it True.
            result.Hdr.IsNet = False
        End If

        result.Hdr.FCExR = 1D
    End Sub


    ''' <summary>
    ''' Each order payment becomes one PmI. Manual-type payments, and those whose booking text
    ''' contains the snippet, take id and name from the order's paymentMethod when that is set. With
    ''' no payments at all, a single PmI is built from paymentMethod alone, or none if it is blank.
    ''' </summary>
    Shared Sub FillNreiFromPlentyOrderPayments(jOrder As JToken, ByRef result As Invc)
        Dim paym As String = Convert.ToString(If(jOrder("paymentMethod"), ""))
        Dim jPayments As JToken = jOrder("payments")
        If jPayments.Any Then
            For Each jPayment As JToken In jPayments
                ' Missing fields default to "0" for the id and "" for the text fields. PTN is the
                ' paymentKey nested in the payment's method object.
                Dim pmi As PmI = New PmI With {
                  .PTID = Convert.ToString(If(jPayment("mopId"), New JValue(0L))),
                  .PTN = If(Convert.ToString(jPayment("method").SelectToken("paymentKey")), ""),
                  .PTNo1 = If(Convert.ToString(jPayment("transactionId")), ""),
                  .PTNo2 = If(Convert.ToString(jPayment("emailOfSender")), ""),
                  .PTNo3 = If(Convert.ToString(jPayment("bookingText")), "")
              }
                ' manuelle Vorkasse/cod verteilen wie bei hitmeister, wenn unbekannt oder relevant.
                Dim changepm As Boolean = False
                If pmi.PTID = PaymentTypeManual Then
                    changepm = True
                End If
                If pmi.PTNo3.Contains(SnippetForPaymentIdChangeManuelCOD) Then
                    changepm = True
                End If
                If changepm Then
                    Dim pm As PmI = GetPaymentInformationFromPaymentMethod(paym)
                    If pm IsNot Nothing Then
                        pmi.PTID = pm.PTID
                        pmi.PTN = pm.PTN
                    End If
                End If
                result.PmIs.Add(pmi)
            Next
        Else
            Dim pm As PmI = GetPaymentInformationFromPaymentMethod(paym)
            If pm IsNot Nothing Then
                result.PmIs.Add(pm)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only the summary's methodOfPaymentId is used; the order's payments and their transaction
    ''' data are not read on this path.
    ''' </summary>
    Shared Sub FillNreiFromAccountingSummaryPayments(jOrder As JToken, jSummary As JToken, ByRef result As Invc)
        Dim pm As PmI = GetPaymentInformationFromPaymentMethod(Convert.ToString(If(jSummary("methodOfPaymentId"), "")))
        If pm IsNot Nothing Then
            result.PmIs.Add(pm)
        End If
    End Sub


    ''' <summary>
    ''' Each property writer targets the first PmI and creates an empty one if the payment step
    ''' added none, so this must run after the payment step.
    ''' </summary>
    Shared Sub FillNreiFromPlentyOrderProperties(jOrder As JToken, invoice As Invc)
        Dim jOProp As JToken = jOrder("properties")
        If jOProp IsNot Nothing AndAlso jOProp.Any Then
            FillPmiFromOrderProperty62(invoice, jOProp)
            FillPmiFromOrderProperty8(invoice, jOProp)
            FillPmiFromOrderProperties1013and1016(invoice, jOProp)
        End If
    End Sub

    ''' <summary>
    ''' Copies the value of the first property with typeId 62 into PTNo14 of the first payment
    ''' entry; a blank or missing value changes nothing.
    ''' </summary>
    Private Shared Sub FillPmiFromOrderProperty62(invoice As Invc, orderProperties As JToken)
        Dim jProp = (From p In orderProperties
                     Where Convert.ToString(p("typeId")) = "62").FirstOrDefault
        Dim ppi As String = Nothing
        If jProp IsNot Nothing Then
            ppi = Convert.ToString(jProp("value"))
        End If
        If Not String.IsNullOrWhiteSpace(ppi) Then
            If Not invoice.PmIs.Any() Then
                invoice.PmIs.Add(New PmI)
            End If
            invoice.PmIs.First.PTNo14 = ppi
        End If
    End Sub

    ''' <summary>
    ''' Same pattern for typeId 8, written to PTNo15.
    ''' </summary>
    Private Shared Sub FillPmiFromOrderProperty8(invoice As Invc, orderProperties As JToken)
        Dim jProp = (From p In orderProperties Where Convert.ToString(p("typeId")) = "8").FirstOrDefault
        Dim transactionId As String = Nothing
        If jProp IsNot Nothing Then
            transactionId = Convert.ToString(jProp("value"))
        End If
        If Not String.IsNullOrWhiteSpace(transactionId) Then
            If Not invoice.PmIs.Any() Then
                invoice.PmIs.Add(New PmI)
            End If
            invoice.PmIs.First.PTNo15 = transactionId
        End If
    End Sub

    ''' <summary>
    ''' One non-blank property is enough. Both SPTID and SPTNo are then written, with the missing
    ''' one as an empty string. SPTN is looked up in the payment table and stays Nothing when SPTID
    ''' is blank or unknown.
    ''' </summary>
    Private Shared Sub FillPmiFromOrderProperties1013and1016(invoice As Invc, orderProperties As JToken)
        Dim jProp1013 = (From p In orderProperties Where Convert.ToString(p("typeId")) = "1013").FirstOrDefault
        Dim fasST As String = Convert.ToString(If(jProp1013?("value"), Nothing))
        Dim jProp1016 = (From p In orderProperties Where Convert.ToString(p("typeId")) = "1016").FirstOrDefault
        Dim fasSPTID As String = Convert.ToString(If(jProp1016?("value"), Nothing))
        If (Not String.IsNullOrWhiteSpace(fasST) OrElse Not String.IsNullOrWhiteSpace(fasSPTID)) Then
            If Not invoice.PmIs.Any() Then
                invoice.PmIs.Add(New PmI)
            End If
            With invoice.PmIs.First
                .SPTID = fasSPTID
                .SPTN = GetPaymentInformationFromPaymentMethod(.SPTID)?.PTN
                .SPTNo = fasST
            End With
        End If
    End Sub

    ''' <summary>
    ''' Takes the first date entry of shipping-date type. A date on the Unix epoch day is treated as
    ''' unset, and a malformed date throws.
    ''' </summary>
    Shared Sub FillNreiFromPlentyOrderDates(jOrder As JToken, result As Invc)
        Dim jDates As JToken = jOrder("dates")
        If jDates IsNot Nothing Then
            Dim jP = (From jDate In jDates
                      Where Convert.ToInt32(jDate("typeId")) = OrderDateType.ShippingDate
                      ).Select(Function(jDate) jDate("date")).FirstOrDefault
            If jP IsNot Nothing Then
                Dim delDate As DateTime = ConvertIso8601ToDateOnly(jP)
                If delDate.Date <> New DateTime(1970, 1, 1) Then
                    result.Hdr.DlDt = delDate
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs last on both paths. When the invoice date is on or after the cutoff in
    ''' endDateUStFreistellung, it replaces the VAT-id list built by the earlier steps, even with an
    ''' empty value; before the cutoff, the list collected from contact and addresses is kept. The
    ''' source is the summary contact's VATNumber when a summary is given, otherwise the order
    ''' property with typeId 34.
    ''' </summary>
    Shared Sub FillNreiVatidFromPlentyOrderPropertiesOrAccountingSummary(jOrder As JToken, jSummary As JToken, invoice As Invc)
        ' Nur für den Umsatzsteor-Freistellungszeitraum (bis 31.08.2024) relevant: Verwendung der VatNumber von jSummary.contact, wenn jSummary gegeben ist.
        Dim endDateUStFreistellung As New DateTime(2024, 9, 1)
        Dim vatId As String = String.Empty
        If jSummary IsNot Nothing Then
            vatId = Convert.ToString(jSummary("contact")("VATNumber"))
        Else
            Dim jProps As JToken = jOrder("properties")
            If jProps IsNot Nothing AndAlso jProps.Any Then
                Dim jP = (From Prop In jProps Where Convert.ToString(Prop("typeId")) = "34").FirstOrDefault
                If jP IsNot Nothing Then
                    vatId = Convert.ToString(jP("value"))
                End If
            End If
        End If
        If invoice.Hdr.IDt.Date >= endDateUStFreistellung Then
            invoice.Hdr.VatID = vatId
        End If
    End Sub

    ''' <summary>
    ''' Returns Nothing for a blank id. Otherwise it returns a PmI with that id and the payment key
    ''' from the shared table, or a PTN of Nothing when the table is unset or lacks the id. For
    ''' example, "6" with the table holding "6" gives PTID "6" and its key.
    ''' </summary>
    Private Shared Function GetPaymentInformationFromPaymentMethod(paymentMethod As String) As PmI
        Dim result As PmI = Nothing
        If Not String.IsNullOrWhiteSpace(paymentMethod) Then
            Dim paymentName As String = Nothing
            If Not _paymentMethods Is Nothing AndAlso _paymentMethods.ContainsKey(paymentMethod) Then
                paymentName = _paymentMethods(paymentMethod)
            End If
            result = New PmI With {
              .PTID = paymentMethod,
              .PTN = paymentName
            }
        End If
        Return result
    End Function

    ''' <summary>
    ''' Every order item becomes a position, whatever its type. ANetA is the unit net price, and
    ''' PosNetA and PosGrossA are quantity times unit price, all multiplied by sign. Quantity 2,
    ''' priceNet 10, priceGross 11.90 and sign -1 give ANetA -10, PosNetA -20 and PosGrossA -23.80.
    ''' </summary>
    Shared Sub FillNreiFromOrderItems(jOrder As JToken, sign As Decimal, ByRef result As Invc)
        Dim jWareHouse As JToken = jOrder("warehouse")
        For Each jItem As JToken In jOrder("orderItems")
            Dim itemPos = New InvcPstn
            ' Must run first because it sets AQ, which the multiplications below rely on.
            FillNreiInvcPstnFromJItem(itemPos, result, jItem, jWareHouse)
            itemPos.ADes = Convert.ToString(jItem("orderItemName"))

            Dim jAmounts As JToken = GetAmountWithSystemCurrency(jItem("amounts"), String.Format(My.Resources.Resources.errInvalidDocumentAmountMissinginOrderItem, result.Hdr.INo))
            itemPos.ANetA = Convert.ToDecimal(jAmounts("priceNet")) * sign
            itemPos.PosNetA = itemPos.AQ * Convert.ToDecimal(jAmounts("priceNet")) * sign
            itemPos.PosGrossA = itemPos.AQ * Convert.ToDecimal(jAmounts("priceGross")) * sign

            Dim vatProcessed As Boolean = False

            ' Bugfix 07.08.2019: Der Plentymarkets vatRate enthält nicht immer den richtigen Wert.
            ' Richtig ist hier, für bestimmte Typen von vatRate mit 0% zu rechnen.
            If String.IsNullOrEmpty(jItem("vatRate")?.ToString()) Then
                ' Only reached when vatRate is empty. Shipping costs get the substitute rate with
                ' a warning. An order property gets 0% when both its amounts are zero and the
                ' substitute rate otherwise. Deposits, service costs and shipping discounts get
                ' 0%. Other types fall through to the conversion below.
                Select Case GetItemTypeFromOrderItem(jItem, result, itemPos)
                    Case OrderItemType.ShippingCosts ' Fall 6
                        itemPos.AVatP = ReplaceShippingAmountVATRateNullValue '99%
                        result.ValidationMessage += My.Resources.Resources.errInvalidDocumentVatrateMissinginShippingCosts
                        vatProcessed = True
                    Case OrderItemType.OrderProperty
                        If (itemPos.PosGrossA = 0D AndAlso itemPos.PosNetA = 0D) Then
                            itemPos.AVatP = 0D '0%
                        Else
                            itemPos.AVatP = ReplaceShippingAmountVATRateNullValue '99%
                            result.ValidationMessage += My.Resources.Resources.errInvalidDocumentVatrateMissinginOrderProperty
                        End If
                        vatProcessed = True
                    Case OrderItemType.Deposit,
                         OrderItemType.ServiceCosts,
                         OrderItemType.ShippingCostsDiscount
                        itemPos.AVatP = 0D '0%
                        vatProcessed = True
                End Select
            End If

            If Not vatProcessed Then
                Try
                    ' If vatRate cannot be converted, the position gets 99% and the error is
                    ' logged with header details. The note is added through AppendErrorMessage, so
                    ' several bad positions produce one message.
                    itemPos.AVatP = Convert.ToDecimal(jItem("vatRate"))
                Catch ex As Exception
                    Logger?.LogError($"Exception in FillNreiFromOrderItems(): {DebugInfo} IDt = {result.Hdr.IDt:dd.MM.yyyy}, CNo = {result.Hdr.CNo}, SN = {result.Hdr.SN}, ODt = {result.Hdr.ODt:dd.MM.yyyy}, SSOID = {result.Hdr.SSOID}, INo = {result.Hdr.INo}, OID = {result.Hdr.OID}, ANo = {itemPos.ANo}, ADes = {itemPos.ADes}, CID = {result.Hdr.CID}, CN = {result.Hdr.CN}, FamN = {result.Hdr.FamN}")
                    itemPos.AVatP = 99D
                    Dim errorMessage As String = "Ungültiges Dokument: Steuersatz (item.vatRate) fehlt in Artikel-Position. Ersatzweise wurde 99% eingetragen. Bitte gleichen Sie den importierten Datensatz mit dem PDF-Dokument ab und passen Sie die Werte ggf. an!"
                    AppendErrorMessage(result, errorMessage)
                End Try
            End If
            result.InvcPstns.Add(itemPos)
        Next
    End Sub

    ''' <summary>
    ''' Works like FillNreiFromOrderItems, but reads prices from the summary item directly, with no
    ''' currency check. The rate is resolved through the VAT configuration referenced by
    ''' countryVatId and vatField.
    ''' </summary>
    Shared Sub FillNreiFromAccountingSummaryItems(jOrder As JToken, jSummary As JToken, sign As Decimal, ByRef result As Invc)
        Dim jWareHouse As JToken = jOrder("warehouse")
        For Each jItem As JToken In jSummary("items")
            Dim itemPos As New InvcPstn
            ' Sets AQ and AST. AQ is used in the amounts below, and GetVatRate reads AST for its
            ' fallback.
            FillNreiInvcPstnFromJItem(itemPos, result, jItem, jWareHouse)
            ' The name comes from the first text of the attached item. When that is missing or
            ' empty, the original order item's orderItemName is used.
            If jItem("item") IsNot Nothing AndAlso jItem("item").HasValues AndAlso jItem("item")("texts") IsNot Nothing AndAlso jItem("item")("texts").Count > 0 Then
                itemPos.ADes = Convert.ToString(jItem("item")("texts")(0)("name1"))
            End If
            'In den Summaries ist aktuell (Plenty 5.0.74 Ende 2021) keine Bezeichnung enthalten, die muss im Nachhinein ergänzt werden
            If String.IsNullOrEmpty(itemPos.ADes) Then
                Dim originalPosition As JToken = GetOriginalPosition(jOrder, jItem)
                If originalPosition IsNot Nothing Then
                    itemPos.ADes = originalPosition("orderItemName")?.ToString()
                End If
            End If

            itemPos.ANetA = Convert.ToDecimal(jItem("priceNet")) * sign
            itemPos.PosNetA = itemPos.AQ * Convert.ToDecimal(jItem("priceNet")) * sign
            itemPos.PosGrossA = itemPos.AQ * Convert.ToDecimal(jItem("priceGross")) * sign
            Dim vatProcessed As Boolean = False
            ' The type-based defaults apply when either VAT reference is missing, since both are
            ' needed for the configuration lookup.
            If String.IsNullOrEmpty(jItem("vatField")?.ToString()) OrElse String.IsNullOrEmpty(jItem("countryVatId")?.ToString()) Then
                Select Case GetItemTypeFromOrderItem(jItem, result, itemPos)
                    Case OrderItemType.ShippingCosts  'Fall 6
                        itemPos.AVatP = ReplaceShippingAmountVATRateNullValue '99%
                        result.ValidationMessage += My.Resources.Resources.errInvalidDocumentVatrateMissinginShippingCosts
                        vatProcessed = True
                    Case OrderItemType.OrderProperty
                        If (itemPos.PosGrossA = 0D AndAlso itemPos.PosNetA = 0D) Then
                            itemPos.AVatP = 0D '0%
                        Else
                            itemPos.AVatP = ReplaceShippingAmountVATRateNullValue '99%
                            result.ValidationMessage += My.Resources.Resources.errInvalidDocumentVatrateMissinginOrderProperty
                        End If
                        vatProcessed = True
                    Case OrderItemType.Deposit,
                         OrderItemType.ServiceCosts,
                         OrderItemType.ShippingCostsDiscount
                        itemPos.AVatP = 0D  '0%
                        vatProcessed = True
                End Select
            End If
            If Not vatProcessed Then
                Try
                    ' countryVatId selects the configuration and vatField the rate inside it. Any
                    ' failure in GetVatRate (table not loaded, unknown configuration or field)
                    ' lands in the catch and yields the 99% substitute with a logged error.
                    itemPos.AVatP = GetVatRate(Convert.ToInt32(jItem("countryVatId")), Convert.ToInt32(jItem("vatField")), itemPos, result.Hdr.INo)
                Catch ex As Exception
                    Logger?.LogError($"Exception in FillNreiFromAccountingSummaryItems(): {DebugInfo} IDt = {result.Hdr.IDt:dd.MM.yyyy}, CNo = {result.Hdr.CNo}, SN = {result.Hdr.SN}, ODt = {result.Hdr.ODt:dd.MM.yyyy}, SSOID = {result.Hdr.SSOID}, INo = {result.Hdr.INo}, OID = {result.Hdr.OID}, ANo = {itemPos.ANo}, ADes = {itemPos.ADes}, CID = {result.Hdr.CID}, CN = {result.Hdr.CN}, FamN = {result.Hdr.FamN}")
                    itemPos.AVatP = 99D
                    Dim errorMessage As String = "Ungültiges Dokument: Steuersatz (item.countryVatId oder vatField) fehlt in Artikel-Position. Ersatzweise wurde 99% eingetragen. Bitte gleichen Sie den importierten Datensatz mit dem PDF-Dokument ab und passen Sie die Werte ggf. an!"
                    AppendErrorMessage(result, errorMessage)
                End Try
            End If
            result.InvcPstns.Add(itemPos)
        Next
    End Sub

    ''' <summary>
    ''' Adds a message on a new CRLF line unless the exact text is already contained, so repeated
    ''' failures across many positions produce a single note. IsValid is left as it is.
    ''' </summary>
    Private Shared Sub AppendErrorMessage(result As Invc, errorMessage As String)
        If String.IsNullOrEmpty(result.ValidationMessage) Then
            result.ValidationMessage = errorMessage
        Else
            If Not result.ValidationMessage.Contains(errorMessage) Then
                result.ValidationMessage += vbCrLf + errorMessage
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns the item's typeId. If it cannot be converted, the error is logged, the position
    ''' (when given) gets 99% and the invoice (when given) gets a note. OrderItemType.Item is then
    ''' returned, so processing continues with the goods mapping.
    ''' </summary>
    Private Shared Function GetItemTypeFromOrderItem(jOrderItem As JToken, Optional invoice As Invc = Nothing, Optional invoicePos As InvcPstn = Nothing) As Integer
        Dim typeId As Integer
        Try
            typeId = Convert.ToInt32(jOrderItem("typeId"))
        Catch ex As Exception
            Dim logMessage As String = "Exception in GetTypeFromOrderItem(): "
            logMessage += DebugInfo
            If invoice IsNot Nothing Then logMessage += $" IDt = {invoice.Hdr.IDt:dd.MM.yyyy}, CNo = {invoice.Hdr.CNo}, SN = {invoice.Hdr.SN}, ODt = {invoice.Hdr.ODt}, SSOID = {invoice.Hdr.SSOID}, INo = {invoice.Hdr.INo}, OID = {invoice.Hdr.OID}, ANo = {invoicePos.ANo}, INo = {invoicePos.ADes}, CID = {invoice.Hdr.CID}, CN = {invoice.Hdr.CN}, FamN = {invoice.Hdr.FamN}"
            If invoicePos IsNot Nothing Then logMessage += $", ANo = {invoicePos.ANo}, ADes = {invoicePos?.ADes}"
            Logger?.LogError($"{logMessage}")
            If invoicePos IsNot Nothing Then
                invoicePos.AVatP = 99D ' Ersatzweise 99% eintragen
            End If
            If invoice IsNot Nothing Then
                Dim errorMessage As String = "Ungültiges Dokument: Positions-Typ (orderItem.typeId / Art der Nebenleistung) fehlt in Artikel-Position. Ersatzweise wurde 99% eingetragen. Bitte gleichen Sie den importierten Datensatz mit dem PDF-Dokument ab und passen Sie die Werte ggf. an!"
                AppendErrorMessage(invoice, errorMessage)
            End If
            ' Callers may call this several times for one item; the duplicate check in
            ' AppendErrorMessage keeps the note from repeating.
            typeId = OrderItemType.Item
        End Try
        Return typeId
    End Function

    ''' <summary>
    ''' Matches the order item id against the summary item's orderItemId as strings. Returns Nothing
    ''' when the summary item has no orderItemId or no order item matches.
    ''' </summary>
    Private Shared Function GetOriginalPosition(jOrder As JToken, jAccoutingSummaryItem As JToken) As JToken
        Return (From pos As JToken In jOrder("orderItems") Where pos("id").ToString() = jAccoutingSummaryItem("orderItemId")?.ToString()).FirstOrDefault
    End Function

    ''' <summary>
    ''' Evaluated lazily; summary items without a matching order item are dropped rather than kept
    ''' as Nothing.
    ''' </summary>
    Private Shared Function GetOriginalPositions(jOrder As JToken, jAccoutingSummaryItems As IEnumerable(Of JToken)) As IEnumerable(Of JToken)
        Dim originalPositions As IEnumerable(Of JToken) = jAccoutingSummaryItems.Select(Function(pos As JToken) GetOriginalPosition(jOrder, pos))
        Dim result As IEnumerable(Of JToken) = originalPositions.Where(Function(originalPosition As JToken) originalPosition IsNot Nothing)
        Return result
    End Function


    ''' <summary>
    ''' Throws when the table is not loaded or the configuration id is unknown. An unknown field
    ''' number is replaced only when it is -1 and the position's AST is at or above
    ''' ShippingAndHandlingForCashOnDelivery; the rate is then recovered from the amounts by
    ''' GetMatchingVatFieldNumber. If that finds no match, this method throws too.
    ''' </summary>
    Private Shared Function GetVatRate(vatConfigurationId As Integer, vatFieldNumber As Integer, itemPos As InvcPstn, iNo As String) As Decimal
        If _vatConfigurations Is Nothing Then
            Throw New ApplicationException(String.Format(My.Resources.Resources.errInvalidDocumentAccountingVatNotInitialized, iNo))
        End If
        If Not _vatConfigurations.ContainsKey(vatConfigurationId) Then
            Throw New ApplicationException(String.Format(My.Resources.Resources.errInvalidDocumentAccountingVatNotFound, vatConfigurationId, iNo))
        End If
        Dim vatConfiguration = _vatConfigurations(vatConfigurationId)
        If Not vatConfiguration.ContainsKey(vatFieldNumber) Then
            Dim newVatFieldNumber As Integer = If(vatFieldNumber = -1 AndAlso itemPos.AST >= PositionType.ShippingAndHandlingForCashOnDelivery, GetMatchingVatFieldNumber(itemPos, vatConfiguration), -1)
            If newVatFieldNumber <> -1 Then
                vatFieldNumber = newVatFieldNumber
            Else
                Throw New ApplicationException(String.Format(My.Resources.Resources.errInvalidDocumentAccountingVatFieldNotFound, vatFieldNumber, vatConfigurationId, iNo))
            End If
        End If
        Return vatConfiguration(vatFieldNumber)
    End Function

    ''' <summary>
    ''' WORKAROUND... find vatRate that belongs to the amount of the positon. Reverse calculated.
    ''' </summary>
    Private Shared Function GetMatchingVatFieldNumber(itemPos As InvcPstn, vatConfiguration As Dictionary(Of Integer, Decimal)) As Integer
        ' Returns the first field whose rate turns PosNetA into PosGrossA within 0.02, in the
        ' dictionary's enumeration order, or -1 if none does. For example, net 10 and gross 11.90
        ' match 19 (10 × 1.19 = 11.90) but not 7 (10.70, off by 1.20). Zero amounts match any
        ' rate, so the first field wins.
        Dim matchingVatRateNumber As Integer = -1
        For Each keyValuePair In vatConfiguration
            Dim vatRateNumber As Integer = keyValuePair.Key
            Dim vatRate As Decimal = keyValuePair.Value
            If Math.Abs((itemPos.PosNetA * (1D + vatRate / 100D)) - itemPos.PosGrossA) <= 0.02D Then
                matchingVatRateNumber = vatRateNumber
                Exit For
            End If
        Next
        Return matchingVatRateNumber
    End Function

    ''' <summary>
    ''' Accepts only a Float token or an array holding exactly one element. Any other token type,
    ''' including Integer, throws with the invoice number.
    ''' </summary>
    Private Shared Function GetDecimalValue(invoice As Invc, jAmountToken As JToken) As Decimal
        Dim jTokenType As JTokenType = jAmountToken.Type
        Dim outValue As Decimal
        If jTokenType = JTokenType.Float Then
            outValue = Convert.ToDecimal(jAmountToken)
        ElseIf jTokenType = JTokenType.Array AndAlso jAmountToken.Count = 1 Then
            outValue = Convert.ToDecimal(jAmountToken(0))
        Else
            Throw New ApplicationException(String.Format("GetDecimalValue(): Cannot convert {0} to Decimal: {1}", jAmountToken, invoice.Hdr.INo))
        End If
        Return outValue
    End Function

    ''' <summary>
    ''' Resets the article fields to defaults, then fills them from the warehouse, the item, the
    ''' variation, the barcodes and the SKUs, and finally maps the item type to AST. Callers rely on
    ''' AQ and AST being set here. An item type outside the listed cases throws and aborts the file.
    ''' </summary>
    Private Shared Sub FillNreiInvcPstnFromJItem(itemPos As InvcPstn, invoice As Invc, jItem As JToken, jWareHouse As JToken)
        itemPos.ABcd = ""
        itemPos.ANo = ""
        itemPos.ASku = ""
        itemPos.ATrn = ""
        itemPos.ATT = 0S
        itemPos.AU = "C62"
        itemPos.AWgt = 0.0D
        itemPos.OC = ""

        ' The warehouse location is copied onto every position of the order.
        If jWareHouse IsNot Nothing AndAlso jWareHouse.HasValues Then
            itemPos.DiC = PlentyMarketsCountries.GetIsoCode(Convert.ToInt32(jWareHouse("address")("countryId")))
            itemPos.DiCeID = Convert.ToString(jWareHouse("id"))
            itemPos.DiCeN = Convert.ToString(jWareHouse("name"))
            itemPos.DiZ = Convert.ToString(jWareHouse("address")("postalCode"))
        End If

        ' The item's customs tariff number is a fallback; a non-blank one on the variation below
        ' overrides it.
        If jItem("item") IsNot Nothing AndAlso jItem("item").HasValues Then
            If jItem("item")("producingCountryId") IsNot Nothing Then
                itemPos.OC = PlentyMarketsCountries.GetIsoCode(Convert.ToInt32(jItem("item")("producingCountryId")))
            End If
            If jItem("item")("customsTariffNumber") IsNot Nothing Then
                itemPos.ATrn = Convert.ToString(jItem("item")("customsTariffNumber"))
            End If
        End If

        ' Quantity is read in every case, because callers multiply it into the position amounts.
        itemPos.AQ = Convert.ToDecimal(jItem("quantity"))

        If jItem("variation") IsNot Nothing AndAlso jItem("variation").HasValues Then
            itemPos.ANo = Convert.ToString(jItem("variation")("number"))
            ' Value(Of Decimal?) returns Nothing for a JSON null, so a null weight keeps the
            ' default 0 instead of failing in Convert.ToDecimal.
            If jItem("variation")("weightG") IsNot Nothing AndAlso jItem("variation")("weightG").Value(Of Decimal?).HasValue Then
                itemPos.AWgt = Convert.ToDecimal(jItem("variation")("weightG"))
            End If
            If jItem("variation")("customsTariffNumber") IsNot Nothing Then
                Dim customsTariffNumber As String = Convert.ToString(jItem("variation")("customsTariffNumber"))
                If Not String.IsNullOrWhiteSpace(customsTariffNumber) Then
                    itemPos.ATrn = customsTariffNumber
                End If
            End If
        End If

        ' Only the first barcode and the first SKU are taken; missing arrays keep the empty
        ' defaults.
        If jItem("barcodes") IsNot Nothing AndAlso jItem("barcodes").Count > 0 Then
            itemPos.ABcd = Convert.ToString(jItem("barcodes")(0)("code"))
        End If

        If jItem("skus") IsNot Nothing AndAlso jItem("skus").Count > 0 Then
            itemPos.ASku = Convert.ToString(jItem("skus")(0)("sku"))
        End If


        ' Original-Plenty-Aussage:
        'Der Typ “Bundle” (Typ 1) ist hier irreführend. Es gibt zwei Ausprägungen: 1 – Bundle, 3 - Set.
        'Die Informationen aus Bundle, Set und Variation (Stückliste) sind bei den Positionen nicht relevant.
        'Bundle, Set und Variation müssen von Ixnovia bei der Rechnung ausgeschlossen werden,
        'damit die Daten in IxnoviaERP korrekt sind und in die Steuererklärung mit einfließen.
        ' Das ist aber eer nicht wahr, da zum Beispiel Variationen mit einem Bundle Zusammenhang(24) nicht ausgeschlossen werden sollen.
        ' Wo kommen wir dann hin, wenn wir immer alles rauschmeißen...
        'See: https://github.com/plentymarkets/API-Bug/issues/49
        Select Case GetItemTypeFromOrderItem(jItem, invoice, itemPos)
            ' Goods-like types, plain items and order properties map to OtherStandardGoods. The
            ' VAT fallback in GetVatRate only considers positions whose AST is at or above
            ' ShippingAndHandlingForCashOnDelivery.
            Case OrderItemType.Variation, OrderItemType.ItemBundle, OrderItemType.BundleComponent, OrderItemType.ItemSet, OrderItemType.SetComponent
                itemPos.AST = PositionType.OtherStandardGoods
            Case OrderItemType.UnassigendVariation, OrderItemType.Deposit
                itemPos.AST = PositionType.GoodItem
            Case OrderItemType.ShippingCosts ' Fall 6
                itemPos.AST = PositionType.ShippingAndHandlingForCashOnDelivery
            Case OrderItemType.GiftCard
                itemPos.AST = PositionType.Giftcard
            Case OrderItemType.PromotionalCoupon
                itemPos.AST = PositionType.Voucher
            Case OrderItemType.Discount
                itemPos.AST = PositionType.ItemDiscount
            Case OrderItemType.ServiceCosts
                itemPos.AST = PositionType.OtherStandardGoodsWithPredecessor
            Case OrderItemType.Item
                itemPos.AST = PositionType.OtherStandardGoods
            Case OrderItemType.ShippingCostsDiscount
                itemPos.AST = PositionType.ShippingAndHandlingDiscount
            Case OrderItemType.OrderProperty
                itemPos.AST = PositionType.OtherStandardGoods
            Case Else
                ' Calls GetItemTypeFromOrderItem again only to put the type number into the
                ' message.
                Throw New ApplicationException(String.Format(My.Resources.Resources.errInvalidDocumentItemTypeInvalid, GetItemTypeFromOrderItem(jItem, invoice, itemPos), invoice.Hdr.INo))
        End Select
    End Sub

    ''' <summary>
    ''' Returns the first amount object with isSystemCurrency = True. Throws an exception if there is more than one or no such object or an unexpected currency.
    ''' </summary>
    ''' <param name="errorMessage">When an exception will be thrown, this message will be the beginning of the exceptionmessage.</param>
    Private Shared Function GetAmountWithSystemCurrency(jAmounts As JArray, errorMessage As String) As JToken
        ' Exactly one amount entry must be flagged as system currency, and its currency must be
        ' EUR. Zero entries, several entries or another currency throw, with errorMessage as the
        ' prefix.
        Dim jOrderAmount As JToken = Nothing
        Dim jSystemCurrencyAmounts As IEnumerable(Of JToken) = jAmounts.Where(Function(e) Convert.ToBoolean(e("isSystemCurrency")))
        Select Case jSystemCurrencyAmounts.Count
            Case 0
                Throw New ApplicationException(errorMessage + " " + My.Resources.Resources.errInvalidDocumentNoSystemCurrency)
            Case 1
                jOrderAmount = jSystemCurrencyAmounts.First()
                If Convert.ToString(jOrderAmount("currency")) <> "EUR" Then
                    Throw New ApplicationException(errorMessage + " " + My.Resources.Resources.errInvalidDocumentSystemCurrencyNotEuro)
                End If
            Case Else
                Throw New ApplicationException(errorMessage + " " + My.Resources.Resources.errInvalidDocumentMultipleSystemCurrencies)
        End Select
        Return jOrderAmount
    End Function

    ''' <summary>
    ''' returns the value of jDoc("references") where the child has type= referenceType. Assumes there is exactly one such child.
    ''' </summary>
    Private Shared Function GetDocumentReference(jDoc As JToken, referenceType As String, iNo As String, Optional defaultIfNotFound As String = Nothing, Optional defaultIfNotUnique As String = Nothing) As String
        ' Collects the "value" of every reference whose type equals referenceType. No match
        ' returns defaultIfNotFound, or throws when that is Nothing; several matches return
        ' defaultIfNotUnique, or throw. A document without "references" throws whatever defaults
        ' are given. For example, "order" with default "" returns "" when absent but throws when
        ' two order references exist.
        If jDoc("references") IsNot Nothing Then
            Dim references As IEnumerable(Of JToken) = jDoc("references").Where(Function(reference) Convert.ToString(reference("type")) = referenceType)
            Dim selectedReferences As IEnumerable(Of JToken) = references.Select(Function(reference) reference("value"))
            Select Case selectedReferences.Count
                Case 0
                    If defaultIfNotFound Is Nothing Then
                        Throw New ApplicationException(String.Format(My.Resources.Resources.errInvalidDocumentReferenceForTypeMissing, referenceType, iNo))
                    Else
                        Return defaultIfNotFound
                    End If
                Case 1
                    Return Convert.ToString(selectedReferences.First())
                Case Else
                    If defaultIfNotUnique Is Nothing Then
                        Throw New ApplicationException(String.Format(My.Resources.Resources.errInvalidDocumentReferenceForTypeDuplicate, referenceType, iNo))
                    Else
                        Return defaultIfNotUnique
                    End If
            End Select
        End If
        Throw New ApplicationException(String.Format(My.Resources.Resources.errInvalidDocumentReferencesMissing, iNo))
    End Function

    ''' <summary>
    ''' returns the contact of type receiver if it exists otherwise nothing
    ''' </summary>
    Private Shared Function GetContactElement(jOrder As JToken) As JToken
        ' Takes the first relation that links a contact as receiver. resolvedContact is preferred,
        ' and contactReceiver is used when it is absent or has no values. Returns Nothing when no
        ' such relation exists.
        Dim jContact As JToken = Nothing
        Dim jRRelations As JToken = jOrder("relations")
        Dim jP = (From Rel In jRRelations
                  Where Convert.ToString(Rel("referenceType")) = "contact" AndAlso Convert.ToString(Rel("relation")) = "receiver").Select(Function(Rel) Rel).FirstOrDefault
        If jP IsNot Nothing Then
            jContact = jP("resolvedContact")
            If jContact Is Nothing OrElse Not jContact.HasValues Then
                jContact = jP("contactReceiver")
            End If
        End If
        Return jContact
    End Function

    ''' <summary>
    ''' A missing success property counts as success. On failure, the plugin's message,
    ''' lastProcessed and stack trace go into one exception, with the last two cut to 1000 and 2000
    ''' characters and " ..." appended.
    ''' </summary>
    Private Shared Sub CheckSuccess(jO As JObject)
        Dim jSuccess As JToken = jO("success")
        ' property success kann auf Basis einer Simu in Plentymarkets weg sein! Warum auch immer :-(
        If jSuccess IsNot Nothing Then
            If Not Convert.ToBoolean(jSuccess) Then
                Dim message As String = Convert.ToString(jO("message"))
                Dim stackTrace As String = Convert.ToString(jO("stackTrace"))
                Dim lastProcessed As String = Convert.ToString(jO("lastProcessed"))
                If stackTrace.Length > 2000 Then stackTrace = stackTrace.Substring(0, 2000) + " ..."
                If lastProcessed.Length > 1000 Then lastProcessed = lastProcessed.Substring(0, 1000) + " ..."
                Throw New ApplicationException(String.Format(My.Resources.Resources.errInternalPluginError, message, lastProcessed, stackTrace))
            End If
        End If
    End Sub

    ''' <summary>
    ''' True means the order can be filled. A missing order marks the invoice invalid, sets Hdr.OID
    ''' and returns False. The same happens for a failed lookup whose location and message show a
    ''' not-found order or a missing key during transformation. Any other failure reported by the
    ''' plugin throws and aborts the file, with stack trace and lastProcessed truncated as in
    ''' CheckSuccess.
    ''' </summary>
    Private Shared Function CheckOrderSuccess(jOrder As JToken, invoice As Invc, orderId As String) As Boolean
        Dim canProcess As Boolean = True
        ' Check if the invoice order exists
        If jOrder Is Nothing Then
            invoice.IsValid = False
            invoice.ValidationMessage = My.Resources.Resources.errInvalidDocumentOrderMissing
            invoice.Hdr.OID = orderId
            canProcess = False
        End If
        If canProcess Then
            Dim jSuccess As JToken = jOrder("success")
            If jSuccess IsNot Nothing Then
                If Not Convert.ToBoolean(jSuccess) Then
                    Dim handled As Boolean = False
                    Dim location As String = Convert.ToString(jOrder("location"))
                    Dim message As String = Convert.ToString(jOrder("message"))
                    Dim stackTrace As String = Convert.ToString(jOrder("stackTrace"))
                    Dim lastProcessed As String = Convert.ToString(jOrder("lastProcessed"))
                    ' Location and message are matched as literal text from the plugin's error
                    ' payload; combinations that do not match fall through to the throw below.
                    If location = "findOrderById()" OrElse location = "orderRepo->findById()" Then
                        ' The invoice order does not exist
                        If message.Contains("ModelNotFoundException") OrElse message.Contains("No query results") Then
                            invoice.IsValid = False
                            invoice.ValidationMessage = My.Resources.Resources.errInvalidDocumentOrderMissing
                            invoice.Hdr.OID = orderId
                            canProcess = False
                            handled = True
                        End If
                    ElseIf location = "transformOrder()" OrElse location = "this->transformOrder()" Then
                        If message.Contains("StorageException: Key is missing") Then
                            invoice.IsValid = False
                            invoice.ValidationMessage = My.Resources.Resources.errInvalidDocumentAccountingSummaryMissing
                            invoice.Hdr.OID = orderId
                            canProcess = False
                            handled = True
                        End If
                    End If
                    If Not handled Then
                        If stackTrace.Length > 2000 Then stackTrace = stackTrace.Substring(0, 2000) + " ..."
                        If lastProcessed.Length > 1000 Then lastProcessed = lastProcessed.Substring(0, 1000) + " ..."
                        Throw New ApplicationException(String.Format(My.Resources.Resources.errInternalPluginError, message, lastProcessed, stackTrace))
                    End If
                End If
            End If
        End If
        Return canProcess
    End Function

End Class
