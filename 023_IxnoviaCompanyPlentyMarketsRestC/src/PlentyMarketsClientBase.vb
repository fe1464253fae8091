Option Explicit On
Option Infer Off
Imports System.Net.Security
Imports System.Security.Cryptography.X509Certificates


''' <summary>
''' Base for clients of a REST service: holds the tokens, connection settings and the last
''' rate-limit values reported by the server, and offers helpers that derived clients chain for each
''' call: CreateClient, AddStandardHeaders, AddAuthorization, executing the request, HandleHeaders,
''' then HandleErrors.
''' </summary>
Public MustInherit Class PlentyMarketsClientBase


#Region "Events"
    ' The following events are used to report progress of long running operations.
    ' Note, that applications using this library have to define its own event instance.
    Public Event ProcessInit As EventHandler(Of MessageEventArgs)
    ' This event will be called multilple times with progress information and cancel requests from the user.
    Public Event ProcessProgress As EventHandler(Of CancelableMessageEventArgs)
    ' This event signals the completion of a long running readonly operation.
    Public Event ProcessComplete As EventHandler(Of MessageEventArgs)
    ' This event signals the failure of an operation.
    Public Event ProcessFailed As EventHandler

    Protected Sub OnProcessInit(ByVal message As String)
        RaiseEvent ProcessInit(Me, New MessageEventArgs(message))
    End Sub

    ''' <summary>
    ''' Handlers signal a cancel request by setting Cancel on the shared args object. That value is
    ''' copied back through the ByRef flag after every handler has run. With no handler attached,
    ''' cancel gets whatever the fresh args object holds.
    ''' </summary>
    Protected Sub OnProcessProgress(ByVal message As String, ByRef cancel As Boolean)
        Dim args As New CancelableMessageEventArgs(message)
        RaiseEvent ProcessProgress(Me, args)
        cancel = args.Cancel
    End Sub

    Protected Overloads Sub OnProcessComplete(ByVal message As String)
        RaiseEvent ProcessComplete(Me, New MessageEventArgs(message))
    End Sub

    ''' <summary>
    ''' The failure event is raised before HandleErrors throws, so listeners learn of the failure
    ''' even when the caller catches the exception.
    ''' </summary>
    Protected Overloads Sub OnProcessFailed()
        RaiseEvent ProcessFailed(Me, EventArgs.Empty)
    End Sub

#End Region ' Events

    Private _AccessToken As String = ""
    Private _RefreshToken As String = ""
    ''' <summary>
    ''' Stays -1 until Login succeeds. SetAccessAndRefreshToken does not change it.
    ''' </summary>
    Protected _UserId As Integer = -1
    Private _LongPeriodLimitString As String = ""
    Private _LongPeriodDecayString As String = ""
    Private _LongPeriodCallsLeftString As String = ""
    Private _ShortPeriodLimitString As String = ""
    Private _ShortPeriodDecayString As String = ""
    Private _ShortPeriodCallsLeftString As String = ""
    Private _RetryAfterString As String = ""
    Private _TimeOffsetSeconds As Long = 0
    Private _BaseUrl As String
    Private _PageSize As Integer = 50
    Private _DownloadPageSize As Integer = 1000
    Private _Cookies As New Dictionary(Of String, String)
    Private _IgnoreSslErrors As Boolean = False
    Private _Proxy As Net.IWebProxy = Nothing
    Private _LogPath As String = ""
    ''' <summary>
    ''' The rate-limit values hold -1 until a response has been passed to HandleHeaders. Afterwards,
    ''' -1 means the header was missing or not an integer.
    ''' </summary>
    Private _LongPeriodLimit As Integer = -1
    Private _LongPeriodDecay As Integer = -1
    Private _LongPeriodCallsLeft As Integer = -1
    Private _ShortPeriodLimit As Integer = -1
    Private _ShortPeriodDecay As Integer = -1
    Private _ShortPeriodCallsLeft As Integer = -1
    Private _RetryAfterSeconds As Integer = -1
    Private _TimeoutInSeconds As Integer = 0 ' 0 = use client's default timeout

    Public Sub New(ByVal baseUrl As String)
        Me.BaseUrl = baseUrl
    End Sub

    ''' <summary>
    ''' Only checks that a token is present and longer than 10 characters after trimming. It makes
    ''' no server call and cannot tell whether the token has expired.
    ''' </summary>
    Public Function IsAuthenticated() As Boolean
        Return (Not String.IsNullOrWhiteSpace(_AccessToken)) AndAlso _AccessToken.Trim.Length > 10
    End Function

    Protected Property TimeOffsetSeconds As Long
        Get
            Return _TimeOffsetSeconds
        End Get
        Set(value As Long)
            _TimeOffsetSeconds = value
        End Set
    End Property

    Public Property BaseUrl() As String
        Get
            Return _BaseUrl
        End Get
        Set(value As String)
            _BaseUrl = value
        End Set
    End Property

    Public Property PageSize() As Integer
        Get
            Return _PageSize
        End Get
        Set(value As Integer)
            _PageSize = value
        End Set
    End Property

    Public Property DownloadPageSize() As Integer
        Get
            Return _DownloadPageSize
        End Get
        Set(value As Integer)
            _DownloadPageSize = value
        End Set
    End Property

    ''' <summary>
    ''' The setter replaces the whole dictionary. AddStandardHeaders enumerates it, so it must not
    ''' be Nothing when a request is prepared.
    ''' </summary>
    Public Property Cookies As Dictionary(Of String, String)
        Get
            Return _Cookies
        End Get
        Set(value As Dictionary(Of String, String))
            _Cookies = value
        End Set
    End Property

    Public Property IgnoreSslErrors As Boolean
        Get
            Return _IgnoreSslErrors
        End Get
        Set(value As Boolean)
            _IgnoreSslErrors = value
        End Set
    End Property

    Public Property Proxy() As Net.IWebProxy
        Get
            Return _Proxy
        End Get
        Set(value As Net.IWebProxy)
            _Proxy = value
        End Set
    End Property

    Public Property LogPath() As String
        Get
            Return _LogPath
        End Get
        Set(value As String)
            _LogPath = value
        End Set
    End Property

    Public ReadOnly Property LongPeriodLimit() As Integer
        Get
            Return _LongPeriodLimit
        End Get
    End Property

    Public ReadOnly Property LongPeriodDecay() As Integer
        Get
            Return _LongPeriodDecay
        End Get
    End Property

    Public ReadOnly Property LongPeriodCallsLeft() As Integer
        Get
            Return _LongPeriodCallsLeft
        End Get
    End Property

    Public ReadOnly Property ShortPeriodLimit() As Integer
        Get
            Return _ShortPeriodLimit
        End Get
    End Property

    Public ReadOnly Property ShortPeriodDecay() As Integer
        Get
            Return _ShortPeriodDecay
        End Get
    End Property

    Public ReadOnly Property ShortPeriodCallsLeft() As Integer
        Get
            Return _ShortPeriodCallsLeft
        End Get
    End Property

    Public ReadOnly Property RetryAfterSeconds() As Integer
        Get
            Return _RetryAfterSeconds
        End Get
    End Property

    Public Property TimeoutInSeconds As Integer
        Get
            Return _TimeoutInSeconds
        End Get
        Set(value As Integer)
            _TimeoutInSeconds = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the deserialized login data and stores the access token, refresh token and user id
    ''' for later calls. If GetTimeOffset throws, nothing is stored, even after a successful HTTP
    ''' response.
    ''' </summary>
    public Function Login(ByVal username As String, ByVal password As String) as LoginResponse
        ' Register the certificate validation callback if required
        If (Me.IgnoreSslErrors = True) Then
            Net.ServicePointManager.ServerCertificateValidationCallback = AddressOf AcceptAllCertifications
        End If

        ' Prepare the request
        Dim client As RestSharp.RestClient = Me.CreateClient
        Dim request As New RestSharp.RestRequest("login", RestSharp.Method.POST)
        AddStandardHeaders(request)
        ' Credentials travel as query string parameters of the POST, not in the body.
        request.AddParameter("username", CObj(username), RestSharp.ParameterType.QueryString)
        request.AddParameter("password", CObj(password), RestSharp.ParameterType.QueryString)

        ' Retry max 3 times in case of 429 response
        Dim response As RestSharp.IRestResponse(Of LoginResponse) = Nothing
        ' Up to three executions. After each 429 the thread sleeps 30 seconds, including after the
        ' third, so a persistent 429 blocks for 90 seconds. The last 429 response then reaches
        ' HandleErrors, which throws because the status is not OK.
        Dim attemptsLeft As Integer = 3
        While (attemptsLeft > 0)
            ' Execute the request
            response = client.Execute(Of LoginResponse)(request)

            ' Record limit headers
            HandleHeaders(response)

            ' Process Too Many Requests responses
            If (response.StatusCode = CType(429, [Net].HttpStatusCode)) Then
                attemptsLeft -= 1
                ' A fixed wait is used, and the parsed RetryAfterSeconds value is not consulted.
                System.Threading.Thread.Sleep(30000)
            Else
                ' Any status other than 429 ends the loop at once, including errors, which
                ' HandleErrors then reports.
                attemptsLeft = 0
            End If
        End While

        ' Process the response data
        HandleErrors(response)
        GetTimeOffset(response)
        _AccessToken = response.Data.accessToken
        _RefreshToken = response.Data.refreshToken
        _UserId = response.Data.user_id

        Return response.Data
    End Function

    ''' <summary>
    ''' Lets a caller reuse tokens obtained earlier without calling Login. The time offset and user
    ''' id are left unchanged.
    ''' </summary>
    Public Sub SetAccessAndRefreshToken(accessToken As String, refreshToken As String)
        _AccessToken = accessToken
        _RefreshToken = refreshToken
    End Sub

    Private Function AcceptAllCertifications(sender As Object, certification As X509Certificate, chain As X509Chain, sslPolicyErrors As SslPolicyErrors) As Boolean
        Return True
    End Function

    ''' <summary>
    ''' A new client is built on every call, so changes to BaseUrl, Proxy or TimeoutInSeconds apply
    ''' to the next request. The timeout is converted to milliseconds: 30 becomes 30000. With 0, the
    ''' client's own default is kept.
    ''' </summary>
    Protected Function CreateClient() As RestSharp.RestClient
        Dim client As New RestSharp.RestClient(Me.BaseUrl)
        If Me.Proxy IsNot Nothing Then
            client.Proxy = Me.Proxy
        End If
        If TimeoutInSeconds <> 0 Then
            client.Timeout = TimeoutInSeconds * 1000
        End If
        Return client
    End Function

    ''' <summary>
    ''' Each entry of Cookies is sent as a cookie parameter. The JSON Accept header matches the
    ''' typed deserialization used by Execute(Of T).
    ''' </summary>
    Protected Sub AddStandardHeaders(ByVal request As RestSharp.RestRequest)
        request.AddHeader("Accept", "application/json")
        For Each cookie As KeyValuePair(Of String, String) In Cookies
            request.AddParameter(cookie.Key, cookie.Value, RestSharp.ParameterType.Cookie)
        Next cookie
    End Sub

    ''' <summary>
    ''' Requires a token from Login or SetAccessAndRefreshToken. Otherwise the header carries
    ''' "Bearer " with an empty token.
    ''' </summary>
    Protected Sub AddAuthorization(ByVal request As RestSharp.RestRequest)
        request.AddHeader("Authorization", "Bearer " & _AccessToken)
    End Sub

    ''' <summary>
    ''' The K specifier appends the offset from the DateTime kind: "Z" for Utc, a "+hh:mm" offset
    ''' for Local, and nothing for Unspecified.
    ''' </summary>
    Protected Function DateToIso8601(d As DateTime) As String
        ' Source: https://stackoverflow.com/questions/114983/given-a-datetime-object-how-do-i-get-an-iso-8601-date-in-string-format
        Return d.ToString("yyyy-MM-dd'T'HH:mm:ssK", System.Globalization.CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' Checks run in order: empty content first, then a non-OK status, then a transport or
    ''' deserialization exception. Only a 200 response with content and no ErrorException passes
    ''' without an exception.
    ''' </summary>
    Protected Sub HandleErrors(ByVal response As RestSharp.IRestResponse)
        ' A missing or blank body is treated as an error even with status 200. The message gets
        ' the transport error text appended when one exists.
        If response Is Nothing OrElse String.IsNullOrWhiteSpace(response.Content) Then
            Dim message As String = My.Resources.errResponseEmpty
            If response IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(response.ErrorMessage) Then
                message = message & " " & response.ErrorMessage
            End If
            Throw New ApplicationException(message)
        End If
        Dim isSuccess As Boolean = (response.StatusCode = System.Net.HttpStatusCode.OK)
        If response.StatusCode <> System.Net.HttpStatusCode.OK Then
            OnProcessFailed()
            Dim contentCopy As String = response.Content
            ' Long bodies are cut to keep the exception message readable. A 500-character body
            ' becomes its first 156 characters plus " ..." for 160 characters in total. The error
            ' text is cut the same way.
            If contentCopy.Length > 160 Then
                contentCopy = contentCopy.Substring(0, 156) & " ..."
            End If
            Dim errorCopy As String = response.ErrorMessage
            If Not String.IsNullOrEmpty(errorCopy) Then
                If errorCopy.Length > 160 Then
                    errorCopy = errorCopy.Substring(0, 156) & " ..."
                End If
                contentCopy = contentCopy & vbCrLf & errorCopy
            End If
            ' The resource format receives the numeric status, its description and the shortened
            ' content. The inner exception keeps the original cause.
            Throw New ApplicationException(String.Format(My.Resources.errResponseHttpStateNotOk, CType(response.StatusCode, Integer), response.StatusDescription, contentCopy), response.ErrorException)
        End If

        If response.ErrorException IsNot Nothing Then
            OnProcessFailed()
            Throw New ApplicationException(My.Resources.errResponseWithError, response.ErrorException)
        End If ' No structured error information in content -> complete abort
    End Sub

    ''' <summary>
    ''' Called after every execution, so each response overwrites all seven values. A header absent
    ''' from the latest response resets its value to -1 even if an earlier response had it.
    ''' </summary>
    Protected Sub HandleHeaders(ByVal response As RestSharp.IRestResponse)
        ' Read the values from the HTTP header
        _LongPeriodLimitString = GetHeader(response, "x-plenty-global-long-period-limit")
        _LongPeriodDecayString = GetHeader(response, "x-plenty-global-long-period-decay")
        _LongPeriodCallsLeftString = GetHeader(response, "x-plenty-global-long-period-calls-left")
        _ShortPeriodLimitString = GetHeader(response, "x-plenty-global-short-period-limit")
        _ShortPeriodDecayString = GetHeader(response, "x-plenty-global-short-period-decay")
        _ShortPeriodCallsLeftString = GetHeader(response, "x-plenty-global-short-period-calls-left")
        _RetryAfterString = GetHeader(response, "retry-after")

        ' Convert values to integers 
        If Not Integer.TryParse(_LongPeriodLimitString, _LongPeriodLimit) Then _LongPeriodLimit = -1
        If Not Integer.TryParse(_LongPeriodDecayString, _LongPeriodDecay) Then _LongPeriodDecay = -1
        If Not Integer.TryParse(_LongPeriodCallsLeftString, _LongPeriodCallsLeft) Then _LongPeriodCallsLeft = -1
        If Not Integer.TryParse(_ShortPeriodLimitString, _ShortPeriodLimit) Then _ShortPeriodLimit = -1
        If Not Integer.TryParse(_ShortPeriodDecayString, _ShortPeriodDecay) Then _ShortPeriodDecay = -1
        If Not Integer.TryParse(_ShortPeriodCallsLeftString, _ShortPeriodCallsLeft) Then _ShortPeriodCallsLeft = -1
        If Not Integer.TryParse(_RetryAfterString, _RetryAfterSeconds) Then _RetryAfterSeconds = -1
    End Sub

    ''' <summary>
    ''' Header names are matched without regard to case, and the first match wins. An absent header
    ''' yields an empty string, never Nothing.
    ''' </summary>
    Private Function GetHeader(ByVal response As RestSharp.IRestResponse, ByVal headerName As String) As String
        Dim value As Object = (From h As RestSharp.Parameter In response.Headers Where String.Equals(h.Name, headerName, System.StringComparison.OrdinalIgnoreCase) Select headerValue = h.Value).FirstOrDefault
        If value IsNot Nothing Then
            Return value.ToString
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' The offset is local time minus the server's Date header, in whole seconds. If the server
    ''' says 10:00:00 and the local clock reads 10:01:30, the offset is 90. A missing or unparsable
    ''' header leaves the previous offset in place.
    ''' </summary>
    Private Sub GetTimeOffset(response As RestSharp.IRestResponse)
        Dim srvDateString As String = GetHeader(response, "Date")
        If Not String.IsNullOrWhiteSpace(srvDateString) Then
            Dim srvDate As DateTime
            If DateTime.TryParse(srvDateString, srvDate) Then
                Dim now As DateTime = DateTime.Now
                Me.TimeOffsetSeconds = Convert.ToInt64((now - srvDate).TotalSeconds)

                ' 4200 seconds is 70 minutes. A deviation of that size or more in either direction
                ' aborts the login with the local and server times in the message.
                If (Math.Abs(Me.TimeOffsetSeconds) >= 4200) Then
                    Throw New ApplicationException(String.Format(My.Resources.errTimeOffsetToLarge, now, srvDate))
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The values come from the most recent HandleHeaders call, with -1 for unknown values, which
    ''' makes the string suitable for logging.
    ''' </summary>
    Public Function FormatApiLimits() As String
        Return String.Format("LongPeriodLimit={0}  LongPeriodDecay={1}  LongPeriodCallsLeft={2}  ShortPeriodLimit={3}  ShortPeriodDecay={4}  ShortPeriodCallsLeft={5}  RetryAfterSeconds={6}", _LongPeriodLimit, _LongPeriodDecay, _LongPeriodCallsLeft, _ShortPeriodLimit, _ShortPeriodDecay, _ShortPeriodCallsLeft, _RetryAfterSeconds)
    End Function

    ''' <summary>
    ''' Replaces a value instead of adding a duplicate. Calling it with "page" = "2" on a request
    ''' already holding "page" = "1" leaves only page=2. The name comparison is case-sensitive, and
    ''' only the first matching parameter of any type is removed before the new one is added as a
    ''' query string parameter.
    ''' </summary>
    Protected Sub SetQueryParameter(ByVal request As RestSharp.RestRequest, parameterName As String, value As String)
        Dim param As Restsharp.Parameter = (From p As Restsharp.Parameter In request.Parameters Where p.Name = parameterName Select p).FirstOrDefault
        If param IsNot Nothing Then
            request.Parameters.Remove(param)
        End If
        request.AddParameter(parameterName, value, RestSharp.ParameterType.QueryString)
    End Sub


End Class
