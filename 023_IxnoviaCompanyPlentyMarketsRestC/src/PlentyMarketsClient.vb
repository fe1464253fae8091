' Wraps a PlentyMarkets REST API with RestSharp. Each call gets a fresh client from CreateClient,
' adds the base class's standard headers and authorization, executes the request, passes the
' response to HandleErrors and returns the deserialized data. Endpoints that return pages go
' through private helpers. These reuse one request object, rewrite its page query parameter with
' SetQueryParameter and collect entries until the server flags the last page. Bulk document
' downloads write one file per page, report start, progress and completion through the base
' class's OnProcess callbacks, and can stop early when canceled.
Imports RestSharp
Imports Newtonsoft.Json

Public Class PlentyMarketsClient
    Inherits PlentyMarketsClientBase

    Sub New(baseUrl As String)
        MyBase.New(baseUrl)
        ' Order and document lists are requested 20 entries per page unless the caller changes
        ' PageSize; a value of 0 or less makes the paging helpers omit itemsPerPage, so the server
        ' picks the page size.
        PageSize = 20
    End Sub

#Region "Payment Services"
    Public Function GetPaymentMethods() As List(Of PaymentMethod)
        Dim client = CreateClient()
        Dim request As New RestSharp.RestRequest("payments/methods")
        AddStandardHeaders(request)
        AddAuthorization(request)
        Dim response = client.Execute(Of List(Of PaymentMethod))(request)
        HandleErrors(response)
        Return response.Data
    End Function
#End Region

#Region "Order Services"

    Public Function GetOrders() As List(Of Order)
        Dim client = CreateClient()
        ' CreateGetOrdersRequest already carries the headers, the authorization and page 1, and
        ' ExecuteGetOrders then follows every remaining page with this same request.
        Dim request As RestRequest = CreateGetOrdersRequest()
        Return ExecuteGetOrders(client, request)
    End Function

    Public Function GetOrdersByState(stateFrom As Integer, stateTo As Integer) As List(Of Order)
        Dim client = CreateClient()
        Dim request As RestRequest = CreateGetOrdersRequest()
        ' The status range is added once to the shared request before paging, so every page
        ' request repeats the same filter.
        request.AddParameter("statusFrom", stateFrom, ParameterType.QueryString)
        request.AddParameter("statusTo", stateTo, ParameterType.QueryString)
        Return ExecuteGetOrders(client, request)
    End Function

    Public Function GetOrdersByDate(createdAtFrom As Date, createdAtTo As Date) As List(Of Order)
        Dim client = CreateClient()
        Dim request As RestRequest = CreateGetOrdersRequest()
        ' Dates are sent as strings produced by DateToIso8601, with the same request reused for
        ' every page.
        request.AddParameter("createdAtFrom", DateToIso8601(createdAtFrom), ParameterType.QueryString)
        request.AddParameter("createdAtTo", DateToIso8601(createdAtTo), ParameterType.QueryString)
        Return ExecuteGetOrders(client, request)
    End Function

    Public Function GetOrder(id As Integer) As Order
        Dim client = CreateClient()
        Dim request As New RestRequest(String.Format("orders/{0}", id))
        AddStandardHeaders(request)
        AddAuthorization(request)
        Dim response = client.Execute(Of Order)(request)
        HandleErrors(response)
        Return response.Data
    End Function

    ''' <summary>
    ''' includes references
    ''' </summary>
    Public Function GetOrderDocuments(orderId As Integer) As List(Of Document)
        Dim client = CreateClient()
        ' The with[]=references query asks for references in the same response; only this single
        ' response is read and its entries list is unwrapped from the wrapper object.
        Dim request As New RestSharp.RestRequest(String.Format("orders/{0}/documents?with[]=references", orderId))
        AddStandardHeaders(request)
        AddAuthorization(request)
        Dim response = client.Execute(Of GetOrderDocumentsResponse)(request)
        HandleErrors(response)
        Return response.Data.entries
    End Function

    Public Function GetAccountingSummary(orderId As Integer) As List(Of DocumentAccountingSummary)
        Dim client = CreateClient()
        ' The order id goes into the query string rather than the path, and the entries list is
        ' unwrapped from the response wrapper.
        Dim request As New RestSharp.RestRequest(String.Format("orders/documents/accounting_summary?orderId={0}", orderId))
        AddStandardHeaders(request)
        AddAuthorization(request)
        Dim response = client.Execute(Of GetDocumentAccountingSummaryResponse)(request)
        HandleErrors(response)
        Return response.Data.entries
    End Function


    Public Function GetInvoices(displayDateFrom As Date, displayDateTo As Date) As List(Of Document)
        ' The document type string becomes the last path segment after /orders/documents/, and all
        ' pages in the display date range are gathered.
        Return ExecuteGetDocumentsWithPaging(displayDateFrom, displayDateTo, "invoice")
    End Function

    Public Function GetReversalDocuments(displayDateFrom As Date, displayDateTo As Date) As List(Of Document)
        Return ExecuteGetDocumentsWithPaging(displayDateFrom, displayDateTo, "reversal")
    End Function

    Public Function GetReversalRefundDocuments(displayDateFrom As Date, displayDateTo As Date) As List(Of Document)
        Return ExecuteGetDocumentsWithPaging(displayDateFrom, displayDateTo, "reversalRefund")
    End Function


    Public Function GetOrderInvoices(orderId As Integer) As List(Of Document)
        Dim client = CreateClient()
        Dim request As New RestSharp.RestRequest(String.Format("orders/{0}/documents/invoice", orderId))
        AddStandardHeaders(request)
        AddAuthorization(request)
        Dim response = client.Execute(Of GetOrderDocumentsResponse)(request)
        HandleErrors(response)
        Return response.Data.entries
    End Function

    Public Sub DownloadOrderDocuments(orderId As Integer, outPath As String)
        Dim client = CreateClient()
        Dim request As New RestSharp.RestRequest(String.Format("orders/{0}/documents/downloads", orderId))
        AddStandardHeaders(request)
        AddAuthorization(request)
        Dim response = client.Execute(request)
        ' Only an HTTP 200 writes outPath, replacing any existing file; other statuses leave it
        ' untouched and do not go through HandleErrors, so they raise nothing here.
        If response.StatusCode = Net.HttpStatusCode.OK Then
            System.IO.File.WriteAllBytes(outPath, response.RawBytes)
        End If
    End Sub

    Public Function DownloadCreditNotes(displayDateFrom As Date, displayDateTo As Date, outPath As String) As Integer
        ' outPath is used as a format string whose {0} receives the page number of each saved
        ' archive; the result is the number of files written.
        Return ExecuteDownloadWithPaging(displayDateFrom, displayDateTo, outPath, "orders/documents/downloads/creditNote")
    End Function

    Public Function DownloadInvoices(displayDateFrom As Date, displayDateTo As Date, outPath As String) As Integer
        Return ExecuteDownloadWithPaging(displayDateFrom, displayDateTo, outPath, "orders/documents/downloads/invoice")
    End Function

    Public Function DownloadExternalInvoices(displayDateFrom As Date, displayDateTo As Date, outPath As String) As Integer
        Return ExecuteDownloadWithPaging(displayDateFrom, displayDateTo, outPath, "orders/documents/downloads/invoiceExternal")
    End Function

    Public Function DownloadReturnNotes(displayDateFrom As Date, displayDateTo As Date, outPath As String) As Integer
        Return ExecuteDownloadWithPaging(displayDateFrom, displayDateTo, outPath, "orders/documents/downloads/returnNote")
    End Function

    Public Function DownloadReversalDocuments(displayDateFrom As Date, displayDateTo As Date, outPath As String) As Integer
        Return ExecuteDownloadWithPaging(displayDateFrom, displayDateTo, outPath, "orders/documents/downloads/reversal")
    End Function

    Public Function DownloadReversalRefunds(displayDateFrom As Date, displayDateTo As Date, outPath As String) As Integer
        Return ExecuteDownloadWithPaging(displayDateFrom, displayDateTo, outPath, "orders/documents/downloads/reversalRefund")
    End Function

    Public Sub DownloadOrderInvoices(orderId As Integer, outPath As String)
        Dim client = CreateClient()
        Dim request As New RestSharp.RestRequest(String.Format("orders/{0}/documents/downloads/invoice", orderId))
        AddStandardHeaders(request)
        AddAuthorization(request)
        Dim response = client.Execute(request)
        ' As with DownloadOrderDocuments, only an HTTP 200 writes the file; the status of any
        ' other response is read but not acted on.
        If response.StatusCode = Net.HttpStatusCode.OK Then
            System.IO.File.WriteAllBytes(outPath, response.RawBytes)
        Else
            Dim status = response.StatusCode
        End If
    End Sub

    Public Function GetOrderShippingInformation(orderId As Integer) As ShippingInformation
        Dim client = CreateClient()
        Dim request As New RestSharp.RestRequest(String.Format("orders/{0}/shipping/shipping_information", orderId))
        AddStandardHeaders(request)
        AddAuthorization(request)
        Dim response = client.Execute(Of ShippingInformation)(request)
        HandleErrors(response)
        Return response.Data
    End Function

    Public Function GetOrderAddress(orderId As Integer, relationType As Integer) As List(Of Address)
        Dim client = CreateClient()
        ' relationType is placed as the path segment after addresses, next to the order id.
        Dim request As New RestRequest(String.Format("orders/{0}/addresses/{1}", orderId, relationType))
        AddStandardHeaders(request)
        AddAuthorization(request)
        Dim response = client.Execute(Of List(Of Address))(request)
        HandleErrors(response)
        Return response.Data
    End Function

#End Region

#Region "Account Services"
    Public Function GetAddress(addressId As Integer) As Address
        Dim client = CreateClient()
        Dim request As New RestRequest(String.Format("accounts/addresses/{0}", addressId))
        AddStandardHeaders(request)
        AddAuthorization(request)
        Dim response = client.Execute(Of Address)(request)
        HandleErrors(response)
        Return response.Data
    End Function

    Public Function GetContacts() As List(Of Contact)

        Dim client = CreateClient()
        Dim request As New RestRequest("accounts/contacts")
        AddStandardHeaders(request)
        AddAuthorization(request)
        ' Contacts are requested 10000 at a time; the first request carries no page parameter, and
        ' later pages are set on this same request object.
        request.AddParameter("itemsPerPage", 10000)

        Dim contacts As New List(Of Contact)
        Dim page As Integer = 1
        Do
            Dim response = client.Execute(Of PagedResponse(Of Contact))(request)
            HandleErrors(response)

            Dim entries = response.Data.entries
            ' Every page's entries are added before the last-page check, so the final page is
            ' included too.
            contacts.AddRange(response.Data.entries)

            Dim filteredContacts = response.Data.entries.Where(Function(c) Not String.IsNullOrWhiteSpace(c.bookAccount)).ToList()


            ' The loop ends only when the server flags the last page; any other response advances
            ' page and resends the same request.
            If response.Data.isLastPage Then
                Exit Do
            End If
            page += 1
            SetQueryParameter(request, "page", page.ToString())
        Loop

        Return contacts


    End Function

    Public Function GetContact(contactId As Integer) As Contact
        Dim client = CreateClient()
        Dim request As New RestRequest(String.Format("accounts/contacts/{0}", contactId))
        AddStandardHeaders(request)
        AddAuthorization(request)
        Dim response = client.Execute(Of Contact)(request)
        HandleErrors(response)
        Return response.Data
    End Function

#End Region

#Region "Payment Services"

    Public Function GetOrderPayments(orderId As Integer) As List(Of Payment)
        Dim client = CreateClient()
        Dim request As New RestRequest(String.Format("payments/orders/{0}", orderId))
        AddStandardHeaders(request)
        AddAuthorization(request)
        Dim response = client.Execute(Of List(Of Payment))(request)
        HandleErrors(response)
        Return response.Data
    End Function

    Public Function GetPaymentProperties(paymentId As Integer) As List(Of PaymentProperty)
        Dim client = CreateClient()
        Dim request As New RestRequest(String.Format("payments/{0}/properties", paymentId))
        AddStandardHeaders(request)
        AddAuthorization(request)
        Dim response = client.Execute(Of List(Of PaymentProperty))(request)
        HandleErrors(response)
        Return response.Data
    End Function

#End Region

#Region "Reference Data"

    Public Function GetReferrers() As List(Of OrderReferrer)
        Dim client = CreateClient()
        Dim request As New RestRequest("orders/referrers")
        AddStandardHeaders(request)
        AddAuthorization(request)
        Dim start = Date.Now
        Dim response = client.Execute(Of List(Of OrderReferrer))(request)
        Dim ende = Date.Now

        ' HandleHeaders sees each response before HandleErrors does.
        HandleHeaders(response)
        HandleErrors(response)
        Return response.Data
    End Function

    Public Function GetUnits() As List(Of Unit)
        Dim client = CreateClient()
        Dim request As New RestRequest("items/units")
        AddStandardHeaders(request)
        AddAuthorization(request)
        Dim start = Date.Now
        Dim response = client.Execute(Of List(Of Unit))(request)
        Dim ende = Date.Now

        HandleHeaders(response)
        HandleErrors(response)
        Return response.Data
    End Function

    Public Function GetExportSettings() As String
        Dim client = CreateClient()
        Dim request As New RestRequest("exports")
        AddStandardHeaders(request)
        AddAuthorization(request)
        Dim start = Date.Now
        Dim response = client.Execute(request)
        Dim ende = Date.Now

        HandleHeaders(response)
        HandleErrors(response)
        ' The export settings are returned as the raw response body, without deserialization.
        Return response.Content
    End Function

#End Region

#Region "Private Functions"

    ''' <summary>
    ''' executes query with paging to handle big amount of data
    ''' </summary>
    ''' <param name="displayDateFrom"></param>
    ''' <param name="displayDateTo"></param>
    ''' <param name="documentType"></param>
    ''' <returns></returns>
    Private Function ExecuteGetDocumentsWithPaging(displayDateFrom As Date, displayDateTo As Date, documentType As String) As List(Of Document)
        ' page starts at 1 and is written into the query on every pass, so the first request asks
        ' for page 1 explicitly.
        Dim page As Integer = 1
        ' Despite its name, this flag stays True while more pages remain; it turns False once a
        ' response reports isLastPage, and that page's entries are still added afterwards.
        Dim isLastPage As Boolean = True
        Dim documents As New List(Of Document)

        Dim client = CreateClient()
        Dim request As New RestSharp.RestRequest("/orders/documents/" & documentType)
        AddStandardHeaders(request)
        AddAuthorization(request)
        ' itemsPerPage is sent only for a positive PageSize.
        If Me.PageSize > 0 Then
            request.AddParameter("itemsPerPage", Me.PageSize, ParameterType.QueryString)
        End If
        request.AddParameter("displayDateFrom", DateToIso8601(displayDateFrom), ParameterType.QueryString)
        request.AddParameter("displayDateTo", DateToIso8601(displayDateTo), ParameterType.QueryString)

        Do While isLastPage
            ' Example: with PageSize 20 and 45 matching documents, pages 1, 2 and 3 return 20, 20
            ' and 5 entries, and the loop stops after page 3 once the server flags it as the last
            ' page.
            SetQueryParameter(request, "page", page.ToString())
            Dim start = Date.Now
            Dim response = client.Execute(Of GetOrderDocumentsResponse)(request)
            Dim ende = Date.Now

            HandleHeaders(response)
            HandleErrors(response)
            If response.Data.isLastPage Then
                isLastPage = False
            End If
            documents.AddRange(response.Data.entries)
            page += 1
        Loop

        Return documents
    End Function


    ''' <summary>
    ''' executes query with paging to handle big amount of data
    ''' shows progress
    ''' handles cancelations
    ''' </summary>
    ''' <param name="displayDateFrom"></param>
    ''' <param name="displayDateTo"></param>
    ''' <param name="outPath"></param>
    ''' <param name="restRoute"></param>
    ''' <returns></returns>
    Private Function ExecuteDownloadWithPaging(displayDateFrom As Date, displayDateTo As Date, outPath As String, restRoute As String) As Integer
        Dim page As Integer = 1
        Dim isLastPage As Boolean = True
        ' Filled in by the progress callback, which receives this variable and is checked after
        ' each saved page.
        Dim isCanceled As Boolean = False

        Dim client = CreateClient()
        Dim request As New RestSharp.RestRequest(restRoute)
        AddStandardHeaders(request)
        AddAuthorization(request)
        ' Downloads use their own DownloadPageSize, separate from PageSize, and omit itemsPerPage
        ' when it is 0 or less.
        If Me.DownloadPageSize > 0 Then
            request.AddParameter("itemsPerPage", Me.DownloadPageSize, ParameterType.QueryString)
        End If
        request.AddParameter("displayDateFrom", DateToIso8601(displayDateFrom), ParameterType.QueryString)
        request.AddParameter("displayDateTo", DateToIso8601(displayDateTo), ParameterType.QueryString)

        ' Start is reported before the first page is requested.
        OnProcessInit(My.Resources.msgDownloadStart)

        Do While isLastPage

            SetQueryParameter(request, "page", page.ToString())
            Dim start = Date.Now
            Dim response = client.Execute(request)
            Dim ende = Date.Now

            HandleHeaders(response)
            ' A page counts as an archive only on HTTP 200 with more than 1000 bytes; a failed or
            ' smaller response ends the loop without writing a file, and it never goes through
            ' HandleErrors.
            If response.StatusCode = Net.HttpStatusCode.OK AndAlso response.RawBytes.Count > 1000 Then
                ' Example: with outPath set to invoices_{0}.zip, page 2 is written to
                ' invoices_2.zip.
                System.IO.File.WriteAllBytes(String.Format(outPath, page), response.RawBytes)
                ' page is advanced before the progress message, so page - 1 equals the number of
                ' files written so far.
                page += 1
                OnProcessProgress(String.Format(My.Resources.msgDownloadArchivesProgress, page - 1), isCanceled)
                ' When the callback has set isCanceled, completion is reported with the files
                ' saved so far and no further page is requested.
                If isCanceled Then
                    OnProcessComplete(String.Format(My.Resources.msgDownloadArchivesCanceled, page - 1))
                    Return page - 1
                End If
            Else
                isLastPage = False
            End If
        Loop

        OnProcessComplete(String.Format(My.Resources.msgDownloadArchivesFinished, page - 1))
        ' Example: pages 1 and 2 are saved, and the third response is 200 but only 300 bytes; page
        ' is then 3 and 2 is returned. If the very first response fails, 0 is returned.
        Return page - 1
    End Function

    Private Function ExecuteGetOrders(client As RestSharp.RestClient, request As RestRequest) As List(Of Order)
        Dim page As Integer = 1
        Dim result As New List(Of Order)
        ' The first page uses the request exactly as the caller built it, which from
        ' CreateGetOrdersRequest already holds page 1 when PageSize is positive.
        Dim data As GetOrdersResponse = ExecuteGetOrdersRequest(client, request)
        Dim total As Integer = data.totalsCount
        result.AddRange(data.entries)

        ' page is counted locally because SetQueryParameter overwrites the request's page value on
        ' each pass rather than incrementing it.
        Do While data.isLastPage = False
            page += 1
            SetQueryParameter(request, "page", page.ToString())
            data = ExecuteGetOrdersRequest(client, request)
            Dim dataPage = data.page
            Dim countPerPage = page
            result.AddRange(data.entries)
        Loop
        Dim tot = total
        Dim count = result.Count
        Return result
    End Function

    Private Function ExecuteGetOrdersRequest(client As RestSharp.RestClient, request As RestRequest) As GetOrdersResponse
        Dim response = client.Execute(Of GetOrdersResponse)(request)

        HandleErrors(response)
        Return response.Data
    End Function

    Private Function CreateGetOrdersRequest() As RestRequest
        Dim request As New RestRequest("orders")
        AddStandardHeaders(request)
        AddAuthorization(request)
        ' page=1 is added only together with itemsPerPage; for a PageSize of 0 or less the first
        ' request has no page parameter, and ExecuteGetOrders adds one from page 2 onward.
        If Me.PageSize > 0 Then
            request.AddParameter("itemsPerPage", Me.PageSize, ParameterType.QueryString)
            request.AddParameter("page", 1, ParameterType.QueryString)
        End If
        Return request
    End Function

#End Region

End Class
