' Downloads account transactions from PayPal's SOAP API for a date range and turns them into a
' statement with a running balance per currency, which can also be written to a Windows-1252 text
' file. GetPayPalTransactionItems holds a one-slot semaphore and builds a fresh service client.
' DownloadTransactions then splits the range into UTC day periods, searches each one (narrowing a
' period when the service reports too many results), drops transactions that do not affect the
' balance and fetches details for each remaining one. GenerateTransactionItems accumulates
' balances starting from the caller's opening balances. Events report each phase, and the download
' and statement loops check the shared cancel flag that CancelDownload sets.
Imports briviBex
Imports System.ServiceModel

Public Class PayPalClient
    Implements IDisposable

    ''' <summary>
    ''' The last element is used as the default version when an empty or whitespace version is
    ''' passed, and any other value must appear in this array or construction throws.
    ''' </summary>
    Private _SupportedVersions As String() = New String() {"98"}
    ''' <summary>
    ''' Default retry count used by the constructors that take no retry argument.
    ''' </summary>
    Private Const DEFAULTRETRYATTEMPTS As Integer = 3
    ''' <summary>
    ''' Default service address. Each instance starts with it, and PayPalEndpoint can replace it
    ''' before a download.
    ''' </summary>
    Protected Const _PayPalEndpoint_2_0 As String = "https://api-3t.paypal.com/2.0/"
    ''' <summary>
    ''' Raised at the start of each phase with the progress range, for example 0 to the number of
    ''' day periods, then 0 to the number of transactions.
    ''' </summary>
    Public Event ProcessInit(Min As Integer, Max As Integer, Message As String)
    ''' <summary>
    ''' Handlers receive the shared _processEventArg object, and its IsCancel is checked right after
    ''' the event in the download and statement loops, so a handler can stop the run before the next
    ''' request.
    ''' </summary>
    Public Event ProcessProgress(Value As Integer, Message As String, e As PayPalProcessProgressArgs)
    Public Event ProcessComplete()
    Public Event ProcessFailed()

    ''' <summary>
    ''' Bei leerer PayPalSOAPAPIVersion wird 98 genommen.
    ''' </summary>
    Public Sub New(username As String,
                   password As System.Security.SecureString,
                   signature As System.Security.SecureString)
        ' Zero TimeSpans are replaced with the default timeouts in InitConnection, the empty
        ' version becomes the last supported version, and the empty proxy URL means no proxy is
        ' configured.
        MyClass.New(username, password, signature, New TimeSpan, New TimeSpan, New TimeSpan, New TimeSpan, "", DEFAULTRETRYATTEMPTS, TimeZoneInfo.Local, "", 0, "", "")
    End Sub


    ''' <summary>
    ''' Beim Initialisieren oder wenn eine leere String angegeben wird, so wird 98 als Standard-Version benutzt.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New(username As String,
                   password As System.Security.SecureString,
                   signature As System.Security.SecureString,
                   PayPalSOAPAPIVersion As String,
                   ProxyURL As String,
                   ProxyPort As Integer,
                   ProxyUserName As String,
                   ProxyPassword As String
                )

        ' Same as the simple constructor, but with a caller-chosen version and optional proxy,
        ' while keeping the default timeouts and retry count.
        MyClass.New(username, password, signature, New TimeSpan, New TimeSpan, New TimeSpan, New TimeSpan, PayPalSOAPAPIVersion, DEFAULTRETRYATTEMPTS, TimeZoneInfo.Local, ProxyURL, ProxyPort, ProxyUserName, ProxyPassword)
    End Sub

    ''' <summary>
    ''' Bei einer Zeitangabe von 0 wird ein Standardwert eingesetzt.
    ''' </summary>
    Public Sub New(username As String,
                        password As System.Security.SecureString,
                        signature As System.Security.SecureString,
                        receiveTimeout As TimeSpan,
                        sendTimeout As TimeSpan,
                        openTimeout As TimeSpan,
                        closeTimeout As TimeSpan,
                        version As String,
                        retryAttemtps As Integer,
                        timeZone As TimeZoneInfo,
                        proxyURL As String,
                        proxyPort As Integer,
                        proxyUserName As String,
                        proxyPassword As String
               )
        ' Readonly fields such as _SENDTIMEOUT are initialized before this constructor body runs,
        ' so InitConnection can substitute them for zero timeouts.
        InitConnection(username, password, signature, receiveTimeout, sendTimeout, openTimeout, closeTimeout, version, retryAttemtps, timeZone, proxyURL, proxyPort, proxyUserName, proxyPassword)
    End Sub

    Public Sub New(username As String,
                   password As System.Security.SecureString,
                   signature As System.Security.SecureString,
                   version As String,
                   payPalSystemBinding As BasicHttpBinding,
                   retryAttempts As Integer,
                   timezone As TimeZoneInfo,
                   proxyURL As String,
                   proxyPort As Integer,
                   proxyUserName As String,
                   proxyPassword As String
               )
        ' With this constructor the caller's binding is used unchanged, so its security mode must
        ' match the endpoint scheme.
        InitConnection(username, password, signature, version, payPalSystemBinding, retryAttempts, timezone, proxyURL, proxyPort, proxyUserName, proxyPassword)
    End Sub

    ''' <summary>
    ''' Builds a transport-secured BasicHttpBinding from the timeouts and hands it to the binding
    ''' overload, which does the validation and stores the state.
    ''' </summary>
    Private Sub InitConnection(
                   username As String,
                   password As System.Security.SecureString,
                   signature As System.Security.SecureString,
                   receiveTimeout As TimeSpan,
                   sendTimeout As TimeSpan,
                   openTimeout As TimeSpan,
                   closeTimeout As TimeSpan,
                   version As String,
                   retryAttemtps As Integer,
                   timeZone As TimeZoneInfo,
                   proxyURL As String,
                   proxyPort As Integer,
                   proxyUserName As String,
                   proxyPassword As String
               )

        ' New TimeSpan is zero, and comparing with Nothing tests for that zero value, so only zero
        ' timeouts are replaced. A send timeout of 0 becomes 1:30 and an open timeout of 0 becomes
        ' 2:00.
        If sendTimeout = Nothing Then sendTimeout = _SENDTIMEOUT
        If receiveTimeout = Nothing Then receiveTimeout = _RECEIVETIMEOUT
        If openTimeout = Nothing Then openTimeout = _OPENTIMEOUT
        If closeTimeout = Nothing Then closeTimeout = _CLOSETIMEOUT

        Dim payPalSystemBinding = New BasicHttpBinding()
        With payPalSystemBinding
            .ReaderQuotas.MaxNameTableCharCount = 65536
            .ReceiveTimeout = receiveTimeout
            .SendTimeout = sendTimeout
            .OpenTimeout = openTimeout
            .CloseTimeout = closeTimeout
            ' Removes the receive size limit so large search and detail responses are not rejected
            ' by the binding.
            .MaxReceivedMessageSize = System.Int32.MaxValue
            .UseDefaultWebProxy = True
            .Security = New BasicHttpSecurity
            ' Transport mode requires an https endpoint, and no HTTP-level client credential is
            ' sent because the API credentials travel in the SOAP header built by Credentials.
            .Security.Mode = BasicHttpSecurityMode.Transport
            .Security.Transport.ClientCredentialType = HttpClientCredentialType.None
        End With
        InitConnection(username, password, signature, version, payPalSystemBinding, retryAttemtps, timeZone, proxyURL, proxyPort, proxyUserName, proxyPassword)
    End Sub

    ''' <summary>
    ''' Validates the version, stores the connection state, optionally sets a proxy, and creates the
    ''' cancel-flag holder and the download lock. Every constructor ends here.
    ''' </summary>
    Private Sub InitConnection(
                   username As String,
                   password As System.Security.SecureString,
                   signature As System.Security.SecureString,
                   version As String,
                   payPalSystemBinding As BasicHttpBinding,
                   retryAttempts As Integer,
                   timezone As TimeZoneInfo,
                   proxyURL As String,
                   proxyPort As Integer,
                   proxyUserName As String,
                   proxyPassword As String
               )
        ' A version of Nothing, or a proxyURL or proxyUserName of Nothing further down, throws
        ' NullReferenceException at Trim, so callers pass empty strings instead.
        If version.Trim().Length() = 0 Then
            version = _SupportedVersions(_SupportedVersions.Length - 1)
        End If


        ' Only exact matches are accepted, so "98 " with a trailing space is rejected because only
        ' the empty check trims.
        If Not _SupportedVersions.Contains(version) Then
            Throw New PayPalClientException("Ungültige SOAP API-Versionsnummer " + version.ToString)
        End If

        _username = username
        _password = password
        _signature = signature
        _version = version
        _retryAttempts = retryAttempts
        _timeZone = timezone
        _payPalSystemBinding = payPalSystemBinding
        ' Every instance starts at the fixed default address, and PayPalEndpoint can change it
        ' afterwards.
        _endPointAddress = New EndpointAddress(_PayPalEndpoint_2_0)

        If proxyURL.Trim.Length > 0 Then
            ' WebRequest.DefaultWebProxy is a static, process-wide setting, so this also changes
            ' the proxy for every other WebRequest user in the process.
            System.Net.WebRequest.DefaultWebProxy = New System.Net.WebProxy(proxyURL, proxyPort)
            If proxyUserName.Trim.Length > 0 Then
                System.Net.WebRequest.DefaultWebProxy.Credentials = New System.Net.NetworkCredential(proxyUserName, proxyPassword)
            End If
        End If

        ' One args object is shared by all events and loops, so its cancel flag is the single
        ' switch that CancelDownload and event handlers use.
        _processEventArg = New PayPalProcessProgressArgs(Me)
        'Nicht mehrere Downloads gleichzeitig anstoßen
        Me._lockDownload = New System.Threading.Semaphore(1, 1)
    End Sub


    Protected ReadOnly Property GetServicepointURI As Uri
        Get
            ' Exposes the current endpoint to derived classes.
            Return _endPointAddress.Uri
        End Get
    End Property

    ''' <summary>
    ''' Adresse des SOAP-Dienstes, Standard ist PayPals Live-Endpunkt. Eine http-Adresse (etwa ein lokaler
    ''' Stand-in) braucht eine Bindung ohne Transportsicherheit (Konstruktor mit BasicHttpBinding).
    ''' </summary>
    Public Property PayPalEndpoint As String
        Get
            Return _endPointAddress.Uri.ToString
        End Get
        Set(value As String)
            ' The service client is only built inside GetPayPalTransactionItems, so a new address
            ' takes effect on the next download and not on one already running.
            _endPointAddress = New EndpointAddress(value)
        End Set
    End Property


    Friend ReadOnly Property SupportedVersions As String()
        Get
            ' Returns the array itself, so a caller inside the assembly that changes it also
            ' changes validation and the default version.
            Return _SupportedVersions
        End Get
    End Property

    ''' <summary>
    ''' Builds a new security header on every service call, passing the stored SecureStrings through
    ''' ixnoviaSecureString.ConvertToUnsecureString for the Password and Signature fields.
    ''' </summary>
    Private ReadOnly Property Credentials() As PayPalSOAP_LIVE.CustomSecurityHeaderType
        Get
            Return New PayPalSOAP_LIVE.CustomSecurityHeaderType With {
            .Credentials = New PayPalSOAP_LIVE.UserIdPasswordType With {
                .Username = _username,
                .Password = ixnoviaSecureString.ConvertToUnsecureString(_password),
                .Signature = ixnoviaSecureString.ConvertToUnsecureString(_signature)
            }
        }
        End Get
    End Property

    Private _username As String = ""
    Private _password As System.Security.SecureString
    Private _signature As System.Security.SecureString
    ''' <summary>
    ''' Replaced on each GetPayPalTransactionItems call. CancelDownload and Dispose act on whichever
    ''' client was set last.
    ''' </summary>
    Protected _client As PayPalSOAP_LIVE.PayPalAPIInterfaceClient
    Private _payPalSystemBinding As BasicHttpBinding
    Private _version As String = ""
    ''' <summary>
    ''' Used by both retry loops with different bounds. The search loop allows up to this value plus
    ''' one calls, and the detail loop also repeats until its counter reaches this value.
    ''' </summary>
    Protected _retryAttempts As Integer
    Private _timeZone As System.TimeZoneInfo
    Private _endPointAddress As System.ServiceModel.EndpointAddress
    Protected _processEventArg As PayPalProcessProgressArgs
    ''' <summary>
    ''' Released in the Finally of GetPayPalTransactionItems, so an exception inside the download
    ''' never leaves it held.
    ''' </summary>
    Private _lockDownload As System.Threading.Semaphore

    ''' <summary>
    ''' Defaults for zero timeouts: one and a half minutes for receive and send, and two minutes for
    ''' open and close.
    ''' </summary>
    Private ReadOnly _RECEIVETIMEOUT As New TimeSpan(0, 1, 30)
    Private ReadOnly _SENDTIMEOUT As New TimeSpan(0, 1, 30)
    Private ReadOnly _OPENTIMEOUT As New TimeSpan(0, 2, 0)
    Private ReadOnly _CLOSETIMEOUT As New TimeSpan(0, 2, 0)

    ''' <summary>
    ''' Anzahl der Versuche, die zum Downlaod der Daten gestartet werden. Das Netz 
    ''' sollte in Kernzeit bei einem Ausfall der Verbindung innerhalb von 60 Sekunden wieder hergestellt werden.
    ''' </summary>
    Public Property RetryAttempts() As Integer
        Get
            ' With the default of 3, a transaction search is attempted at most 4 times when every
            ' attempt times out.
            Return _retryAttempts
        End Get
        Set(ByVal value As Integer)
            _retryAttempts = value
        End Set
    End Property

    ''' <summary>
    ''' Runs a full download and writes a header line plus one row per statement item. With no items
    ''' the file is still created or overwritten, but left empty. The header is taken from the first
    ''' item, so the file's columns follow that item.
    ''' </summary>
    Public Function GetPayPalTransactionFile(FromDate As Date, ToDate As Date, OpeningBalances As List(Of PayPalClientBalance), FileName As String) As response(Of List(Of PayPalTransactionItem))
        Dim lines As New List(Of String)

        Dim result As response(Of List(Of PayPalTransactionItem)) = GetPayPalTransactionItems(FromDate, ToDate, OpeningBalances)
        Dim transactionItems As List(Of PayPalTransactionItem) = result.data
        If transactionItems.Count > 0 Then
            lines.Add(transactionItems(0).PayPalTransactionItemHeader())
            For Each paypalTransactionItem As PayPalTransactionItem In transactionItems
                'Als Zeile kodieren und in File-Liste übernehmen
                lines.Add(paypalTransactionItem.PayPalTransactionItemToRow)
            Next
        End If
        ' Writes after the download has succeeded, so a failed download leaves any existing file
        ' untouched.
        WriteToFile(lines, FileName)
        Return result
    End Function

    ''' <summary>
    ''' Serializes callers with the semaphore, creates a new client for this run, clears any earlier
    ''' cancel request, then downloads and builds the statement. The returned log combines the
    ''' search and detail logs.
    ''' </summary>
    Public Function GetPayPalTransactionItems(
                          FromDate As Date,
                          ToDate As Date,
                          OpeningBalances As List(Of PayPalClientBalance)
                      ) As response(Of List(Of PayPalTransactionItem))
        Me._lockDownload.WaitOne()
        Dim transactionItems As New List(Of PayPalTransactionItem)

        Dim allTransDetails As response(Of DownloadedData) = Nothing

        Try
            ' A fresh client per run means a client aborted by CancelDownload or faulted by a
            ' previous error is never reused.
            Me._client = New PayPalSOAP_LIVE.PayPalAPIInterfaceClient(Me._payPalSystemBinding, _endPointAddress)
            ' Clears a cancel left over from an earlier run so it does not abort this one right
            ' away.
            Me._processEventArg.SetCancel(False)

            allTransDetails = DownloadTransactions(FromDate, ToDate)
            transactionItems = GenerateTransactionItems(allTransDetails.data.nativeTransactions, OpeningBalances, allTransDetails.data.transDetails)

            Dim result As New response(Of List(Of PayPalTransactionItem))
            result.data = transactionItems
            result.log = allTransDetails.log
            Return result
        Catch ex As Exception
            ' Clears the flag on failure too, including a user abort, so the next call starts
            ' uncancelled.
            Me._processEventArg.SetCancel(False)
            Throw ex
        Finally
            ' A faulted client cannot be closed, only aborted.
            If Me._client.State = CommunicationState.Faulted Then Me._client.Abort() Else Me._client.Close()
            ' Released last, after the client is closed, so a waiting caller cannot replace
            ' _client while this one is still being shut down.
            Me._lockDownload.Release()
        End Try
    End Function

    ''' <summary>
    ''' Sets the shared flag checked by the loops before each request and aborts the current client,
    ''' so a pending service call fails right away instead of running until its timeout.
    ''' </summary>
    Public Sub CancelDownload()
        Me._processEventArg.SetCancel(True)
        ' Before the first download _client is still Nothing, and then only the flag is set.
        ' GetPayPalTransactionItems clears the flag again when it starts.
        If Me._client IsNot Nothing Then Me._client.Abort()
    End Sub

    ''' <summary>
    ''' Builds a readable dump of all public properties as "Name:  value" separated by four spaces,
    ''' with "---" for Nothing. A response with Ack Failure and Errors Nothing yields entries "Ack:
    ''' Failure" and "Errors:  ---". Used to attach raw responses to exceptions.
    ''' </summary>
    Friend Shared Function ObjectToString(obj As Object) As String
        Dim result As String = ""
        Dim props As System.Reflection.PropertyInfo() = obj.GetType().GetProperties()

        For Each prop As System.Reflection.PropertyInfo In props
            Dim value As Object = prop.GetValue(obj, Nothing)
            result += prop.Name + ":  "
            If value Is Nothing Then
                result += "---    "
            Else
                result += value.ToString + "    "
            End If
        Next
        Return result
    End Function

    Protected Function DownloadTransactionDetails(
          transactionID As String
      ) As response(Of KeyValuePair(Of String, PayPalSOAP_LIVE.PaymentTransactionType))
        ' Normal entry that runs the full retry and error handling.
        Return DownloadTransactionDetails(transactionID, False)
    End Function

    ''' <summary>
    ''' Requests one transaction's details, repeating a non-success reply while the counter is below
    ''' _retryAttempts. It logs notes and returns the ID together with the details, which may be
    ''' empty for the tolerated error 10004.
    ''' </summary>
    Protected Function DownloadTransactionDetails(
          transactionID As String, fDummy As Boolean
      ) As response(Of KeyValuePair(Of String, PayPalSOAP_LIVE.PaymentTransactionType))
        Dim log As New List(Of PayPalLog)
        Dim iGetTransactionDetailsRetryCounter As Integer = 0
        Dim fRetryGetTransactionDetails As Boolean = True
        ' The request is built once and sent again unchanged on each retry.
        Dim getTransactionDetailsRequest As New PayPalSOAP_LIVE.GetTransactionDetailsRequestType With {.Version = Me._version, .TransactionID = transactionID}

        Dim getTransactionDetailsResponse As New PayPalSOAP_LIVE.GetTransactionDetailsResponseType

        ' The loop only repeats when a non-success reply sets fRetryGetTransactionDetails again
        ' further down. An exception never sets it.
        While fRetryGetTransactionDetails
            fRetryGetTransactionDetails = False
            Try
                ' Checking the flag inside the Try sends a user abort through the catch branch
                ' that logs it and rethrows it unchanged.
                If Me._processEventArg.IsCancel Then Throw New PayPalUserAbortedException()
                ' This is a static ServicePointManager setting, so it forces TLS 1.2 for every
                ' later connection in the process, not only this client.
                System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12
                getTransactionDetailsResponse = Me._client.GetTransactionDetails(Me.Credentials, New PayPalSOAP_LIVE.GetTransactionDetailsReq With {.GetTransactionDetailsRequest = getTransactionDetailsRequest})
            Catch ex As Exception
                getTransactionDetailsResponse = Nothing 'Damit keine veralteten Infos auftauchen
                ' A timeout leaves the response Nothing and the loop ends, so the Nothing check
                ' after the loop turns it into PayPalTimeoutException with the collected log.
                If TypeOf ex Is System.TimeoutException Then
                    getTransactionDetailsResponse = Nothing
                    log.Add(New PayPalLog("Verbindungsabbruch beim Herunterladen der Details zur TransaktionsID " + transactionID.ToString, PayPalLog.LoggingPhase.DownloadDetails, ex, PayPalLog.LogState.Note))
                    iGetTransactionDetailsRetryCounter += 1
                Else
                    If TypeOf ex Is PayPalUserAbortedException Then
                        log.Add(New PayPalLog("Abbruch durch den Benutzer.", PayPalLog.LoggingPhase.DownloadDetails, Me._processEventArg, PayPalLog.LogState.Note))
                        Throw ex
                    Else
                        ' Any other error becomes a PayPalRemoteException carrying the log, with
                        ' the message also used as the exception text.
                        Dim logEntry = New PayPalLog("Fehler beim  beim Herunterladen der Details zur TransaktionsID " + transactionID.ToString + vbCrLf + ex.Message, PayPalLog.LoggingPhase.DownloadDetails, ex, PayPalLog.LogState.Note)
                        log.Add(logEntry)
                        Throw New PayPalRemoteException(logEntry.GetLogText, log, "")
                    End If
                End If
            End Try
            ' With fDummy set, the first completed call ends the method and returns a default
            ' response whose data and log are both Nothing.
            If fDummy Then Return Nothing
            If getTransactionDetailsResponse IsNot Nothing AndAlso getTransactionDetailsResponse.Ack <> PayPalSOAP_LIVE.AckCodeType.Success Then
                ' Error 10004 as the only error of a Failure reply ends retrying at once and is
                ' later accepted without throwing.
                If Me.tolerableFailure(getTransactionDetailsResponse) Then
                    Exit While
                End If
                ' With _retryAttempts = 3, the counter goes 0→1→2→3, so a failure keeps being
                ' requested up to four times in all before the loop gives up.
                If iGetTransactionDetailsRetryCounter < Me._retryAttempts Then
                    iGetTransactionDetailsRetryCounter += 1
                    fRetryGetTransactionDetails = True
                End If
            End If
        End While
        ' Reached after a timeout, since a timeout is the only path that leaves the response
        ' Nothing without throwing.
        If getTransactionDetailsResponse Is Nothing Then
            Throw New PayPalTimeoutException("Verbindungsabbruch. Die Transaktionsdetails konnten nicht heruntergeladen werden.", log, "Es wurde zum " & Me.RetryAttempts.ToString & ". mal versucht die Details für die Transaktionen " & transactionID.ToString & " abzurufen.")
        End If
        ' A failure still present after the retries is logged as a data error, and the first error
        ' code decides whether it is fatal.
        If getTransactionDetailsResponse.Ack <> PayPalSOAP_LIVE.AckCodeType.Success Then
            Dim responseString = ObjectToString(getTransactionDetailsResponse)
            log.Add(New PayPalLog("Fehler beim Herunterladen der Transaktionsdetails", PayPalLog.LoggingPhase.DownloadDetails, getTransactionDetailsResponse, PayPalLog.LogState.DataError))
            'Abbruch. Irgendetwas hat nicht geklappt, aber die Art des Fehlers hat auch nichts erschaffen, was toleriert werden kann.
            If getTransactionDetailsResponse.Errors(0).ErrorCode <> "10004" Then
                ' Listeners learn about the failure before the exception unwinds
                ' DownloadTransactions, which raises ProcessFailed again in its catch.
                RaiseEvent ProcessFailed()
                Throw New PayPalRemoteException("Unbekannter Fehler beim Abrufen der Transaktionsdetails für die Transaktions ID" + transactionID, log, responseString)
            End If
        End If
        ' The ID is returned as the key so the caller can index details by transaction ID and
        ' detect duplicates.
        Return New response(Of KeyValuePair(Of String, PayPalSOAP_LIVE.PaymentTransactionType)) With {
            .data = New KeyValuePair(Of String, PayPalSOAP_LIVE.PaymentTransactionType)(transactionID, getTransactionDetailsResponse.PaymentTransactionDetails),
            .log = log
        }
    End Function

    ''' <summary>
    ''' Bundles the filtered search results with their details keyed by transaction ID, for
    ''' GenerateTransactionItems.
    ''' </summary>
    Protected Structure DownloadedData
        Public nativeTransactions As List(Of PayPalSOAP_LIVE.PaymentTransactionSearchResultType)
        Public transDetails As Dictionary(Of String, PayPalSOAP_LIVE.PaymentTransactionType)
    End Structure

    Protected Class DownloadPeriod
        Friend Sub New(fromDate As DateTime, toDate As DateTime)
            ' Equal start and end are allowed, so a zero-length period is valid.
            If toDate < fromDate Then Throw New ArgumentException("Die End-Zeitpunkt muss nach dem Start-Zeitpunkt liegen!")
            Me.FromDate = fromDate
            Me.ToDate = toDate
        End Sub
        Friend Property FromDate As Date
        Friend Property ToDate As Date
    End Class

    ''' <summary>
    ''' Cuts the range into periods that end on UTC midnights. From UTC 10:30 on day D to 08:00 on
    ''' day D+2 gives D 10:30–D+1 00:00, D+1 00:00–D+2 00:00 and D+2 00:00–08:00. A range inside one
    ''' UTC day gives a single period.
    ''' </summary>
    Protected Function GetDownloadPeriods(FromDate As Date, ToDate As Date) As List(Of PayPalClient.DownloadPeriod)
        Dim periods As List(Of DownloadPeriod) = New List(Of DownloadPeriod)
        ' The inputs are treated as local time, regardless of the timeZone passed to the
        ' constructor.
        Dim fromDateUTC As DateTime = TimeZoneInfo.ConvertTimeToUtc(FromDate, TimeZoneInfo.Local)
        Dim toDateUTC As DateTime = TimeZoneInfo.ConvertTimeToUtc(ToDate, TimeZoneInfo.Local)
        Dim interMediateFromDate = fromDateUTC
        'Die Zeiträume nach UTC-Zeiten zum Download auf echte Tage runden, damit keine verlorengehen bzw. mehrfach gemeldet werden.
        Dim interMediateToDate = New DateTime(interMediateFromDate.AddDays(1).Year, interMediateFromDate.AddDays(1).Month, interMediateFromDate.AddDays(1).Day, 0, 0, 0, 0)
        ' The last period is added after the loop, so an end that falls exactly on a midnight ends
        ' the previous period there rather than creating a zero-length one. If ToDate is before
        ' FromDate, that final DownloadPeriod throws ArgumentException.
        While interMediateToDate < toDateUTC
            periods.Add(New DownloadPeriod(interMediateFromDate, interMediateToDate))
            interMediateFromDate = interMediateToDate
            interMediateToDate = New DateTime(interMediateFromDate.AddDays(1).Year, interMediateFromDate.AddDays(1).Month, interMediateFromDate.AddDays(1).Day, 0, 0, 0, 0)
        End While
        periods.Add(New DownloadPeriod(interMediateFromDate, toDateUTC))

        Return periods
    End Function


    ''' <summary>
    ''' Runs in two phases with their own progress ranges. First it searches each day period,
    ''' rejects duplicate IDs across periods and filters out transactions that do not affect the
    ''' balance. Then it fetches details for each remaining transaction. ProcessFailed is raised
    ''' before any exception leaves either phase.
    ''' </summary>
    Protected Overridable Function DownloadTransactions(FromDate As Date, ToDate As Date) As response(Of DownloadedData)
        Dim nativeTransactions As New List(Of PayPalSOAP_LIVE.PaymentTransactionSearchResultType)
        Dim log As New List(Of PayPalLog)
        Dim transDetails As New Dictionary(Of String, PayPalSOAP_LIVE.PaymentTransactionType)
        Dim iCount As Integer = 0
        ' Built before any event is raised, so an invalid range throws before ProcessInit.
        Dim periods As List(Of DownloadPeriod) = GetDownloadPeriods(FromDate, ToDate)

        RaiseEvent ProcessInit(0, periods.Count, "Transaktionen von " + FromDate.ToString + " bis " + ToDate.ToString + " abrufen.")
        Try
            For Each period In periods
                iCount += 1
                ' The progress value counts periods from 1 to periods.Count, matching the range
                ' announced by ProcessInit.
                RaiseEvent ProcessProgress(iCount, "Transaktionen von " + Format(period.FromDate, "dd.MM.yyyy HH:mm:ss") + " (UTC) bis " + Format(period.ToDate, "dd.MM.yyyy HH:mm:ss") + " (UTC) abrufen", Me._processEventArg)
                If Not (Me._processEventArg.IsCancel) Then
                    Dim result As response(Of List(Of PayPalSOAP_LIVE.PaymentTransactionSearchResultType)) = DownloadNativeTransactions(period.FromDate, period.ToDate)
                    log.AddRange(result.log)
                    nativeTransactions.AddRange(result.data)
                Else
                    ' A cancel noticed between periods drops what was collected and aborts through
                    ' the outer catch, which raises ProcessFailed.
                    nativeTransactions.Clear()
                    Throw New PayPalUserAbortedException
                End If
            Next
            ' Each period's results are already deduplicated by DownloadNativeTransactions, so a
            ' duplicate here means the same ID came from two different periods.
            Dim transactionRec = New Dictionary(Of String, PayPalSOAP_LIVE.PaymentTransactionSearchResultType)
            Dim convert As PayPalSOAP_LIVE.PaymentTransactionSearchResultType = Nothing
            Try
                For Each convert In nativeTransactions
                    transactionRec.Add(convert.TransactionID, convert)
                Next
            Catch ex As Exception
                ' convert still holds the element whose Add failed, so the message names the
                ' duplicate ID.
                Throw New PayPalClientException("Doppelter Eintrag " + convert.TransactionID)
            End Try
            ' Filtering happens after the duplicate check, so duplicates are reported even among
            ' transactions that would be filtered out.
            Dim filteredTransactions = FilterBalanceAffectingTransactions(nativeTransactions)
            log.AddRange(filteredTransactions.log)
            nativeTransactions = filteredTransactions.data
        Catch ex As Exception
            RaiseEvent ProcessFailed()
            Throw ex
        End Try

        ' With no balance-affecting transactions, the detail phase and ProcessComplete are skipped
        ' and empty collections are returned.
        If nativeTransactions.Count > 0 Then
            Try
                RaiseEvent ProcessInit(0, nativeTransactions.Count, "Transaktionsdetails abrufen.")
                iCount = 0
                For Each nativeTransaction As PayPalSOAP_LIVE.PaymentTransactionSearchResultType In nativeTransactions
                    iCount += 1
                    RaiseEvent ProcessProgress(iCount, "Details für Transaktion " + nativeTransaction.TransactionID + " herunterladen (" + iCount.ToString + " von " + nativeTransactions.Count.ToString + ")", Me._processEventArg)
                    If Not (Me._processEventArg.IsCancel) Then
                        Dim detailTransaction = DownloadTransactionDetails(nativeTransaction.TransactionID)
                        log.AddRange(detailTransaction.log)
                        ' The first details for an ID are kept. A second occurrence logs both
                        ' entries as data errors and is otherwise ignored.
                        If transDetails.ContainsKey(detailTransaction.data.Key) Then
                            log.Add(New PayPalLog("Doppelte TranskationsID", PayPalLog.LoggingPhase.DownloadDetails, transDetails(detailTransaction.data.Key), PayPalLog.LogState.DataError))
                            log.Add(New PayPalLog("Doppelte TranskationsID", PayPalLog.LoggingPhase.DownloadDetails, detailTransaction.data.Value, PayPalLog.LogState.DataError))
                        Else
                            transDetails.Add(detailTransaction.data.Key, detailTransaction.data.Value)
                        End If
                    Else
                        Throw New PayPalUserAbortedException
                    End If
                Next
            Catch ex As Exception
                RaiseEvent ProcessFailed()
                Throw ex
            End Try
            ' Only raised after a completed detail phase, so listeners see one completion per
            ' successful run with data.
            RaiseEvent ProcessComplete()
        End If

        ' A Structure, so its fields are assigned directly without New.
        Dim _downloadedData As DownloadedData
        _downloadedData.nativeTransactions = nativeTransactions
        _downloadedData.transDetails = transDetails
        Dim result2 As New response(Of DownloadedData)
        result2.data = _downloadedData
        result2.log = log
        Return result2
    End Function

    ''' <summary>
    ''' Erstellt den Kontoauszug: Es wird werden Daten aufbereitet, die Gegenposten hergestellt. Es wird der Kontostand errechnet.
    ''' </summary>
    Protected Function GenerateTransactionItems(nativeTransactions As List(Of PayPalSOAP_LIVE.PaymentTransactionSearchResultType),
                                                OpeningBalances As List(Of PayPalClientBalance),
                                                transDetails As Dictionary(Of String, PayPalSOAP_LIVE.PaymentTransactionType)
                                                ) As List(Of PayPalTransactionItem)
        ' Sorts transactions oldest first and adds each net amount to the running balance of its
        ' currency, starting from OpeningBalances. It numbers the items in that order and returns
        ' them newest first. A cancel skips the remaining transactions and returns what was built.
        Dim iNativeTransactionCounter As Integer = 0
        ' Holds one running balance per currency, and each one starts at the caller's opening
        ' balance.
        Dim netAmountDict As New Dictionary(Of PayPalSOAP_LIVE.CurrencyCodeType, Decimal)
        Dim transactionItems As New List(Of PayPalTransactionItem)

        Dim iOrder As Integer

        ' If cancelled before the statement starts, no events are raised and an empty list is
        ' returned.
        If Not Me._processEventArg.IsCancel Then
            RaiseEvent ProcessInit(0, nativeTransactions.Count, "Kontoauszug erstellen")

            For Each balance As PayPalClientBalance In OpeningBalances
                ' Dictionary.Add throws ArgumentException when two opening balances share a
                ' currency, so each currency may appear only once.
                netAmountDict.Add(balance.CurrencyID, balance.OpeningBalanceAmount)
            Next

            ' The balance must be accumulated in time order. Opening EUR 100 with nets of 20.50
            ' and then -5.00 gives 120.50 and then 115.50.
            Dim orderedTransactions As List(Of PayPalSOAP_LIVE.PaymentTransactionSearchResultType) = nativeTransactions.OrderBy(Function(trans) trans.Timestamp).ToList
            iOrder = 0
            For Each nativeTransaction As PayPalSOAP_LIVE.PaymentTransactionSearchResultType In orderedTransactions
                iNativeTransactionCounter += 1
                RaiseEvent ProcessProgress(iNativeTransactionCounter, "Kontoauszug erstellen", Me._processEventArg)

                If Not (Me._processEventArg.IsCancel) Then
                    Dim tmpOpeningBalanceAmount As Decimal
                    Dim tmpNetAmount As Decimal
                    Try
                        ' A currency without an opening balance throws KeyNotFoundException here,
                        ' which the catch turns into a PayPalClientException.
                        tmpOpeningBalanceAmount = netAmountDict(nativeTransaction.NetAmount.currencyID)
                        ' The amount string is parsed with the "en" culture, so "20.50" reads as
                        ' 20.50 regardless of the machine's regional settings.
                        tmpNetAmount = Convert.ToDecimal(nativeTransaction.NetAmount.Value, System.Globalization.CultureInfo.GetCultureInfo("en"))
                        'Kumulierten Betrag jeweils verändern
                        netAmountDict(nativeTransaction.NetAmount.currencyID) = tmpNetAmount + tmpOpeningBalanceAmount

                    Catch ex As Exception
                        If TypeOf ex Is Collections.Generic.KeyNotFoundException Then
                            Throw New PayPalClientException("Für den Währungscode " + nativeTransaction.GrossAmount.currencyID.ToString + " wurde kein Startsaldo übergeben.", ex)
                        Else
                            Throw ex
                        End If
                    End Try


                    ' The order number increases in time order, and the final sort reverses it so
                    ' the newest item comes first.
                    iOrder += 1
                    ' transDetails must contain every transaction ID, which DownloadTransactions
                    ' ensures by fetching details for each filtered transaction. A missing key
                    ' throws KeyNotFoundException.
                    Dim paypalTransactionItem As New PayPalTransactionItem(nativeTransaction, transDetails(nativeTransaction.TransactionID), netAmountDict(nativeTransaction.GrossAmount.currencyID), iOrder)
                    transactionItems.Add(paypalTransactionItem)
                End If
            Next
            ' Also raised when the loop stopped early on cancel, because the skipped items are not
            ' treated as a failure.
            RaiseEvent ProcessComplete()
        End If

        'Damit die Reihenfolge gleich wieder umgedreht wird, muss jetzt sortiert werden.
        transactionItems = transactionItems.OrderByDescending(Function(item) item.OrderID).ToList()

        ' Items carry balances computed oldest first but are returned newest first, so the first
        ' item holds the latest balance.
        Return transactionItems
    End Function

    ''' <summary>
    ''' Overwrites the file (append is False) using Windows code page 1252, one line per entry. An
    ''' empty list leaves an empty file. On any error the writer is closed before the exception is
    ''' rethrown.
    ''' </summary>
    Private Sub WriteToFile(lines As List(Of String), path As String)
        Dim encoding As System.Text.Encoding = System.Text.Encoding.GetEncoding(1252)
        Dim writer As System.IO.StreamWriter = Nothing
        Try
            writer = New System.IO.StreamWriter(path, False, encoding)
            For Each line As String In lines
                writer.WriteLine(line)
            Next
            writer.Close()
            writer.Dispose()
        Catch ex As Exception
            If writer IsNot Nothing Then
                writer.Close()
                writer.Dispose()
            End If
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Builds one semicolon-separated line from an object's public properties by reflection, as
    ''' headers when fHeader is True and as values otherwise. Properties of the types listed in
    ''' expand are flattened recursively. A property of Nothing gives "---" in both modes.
    ''' </summary>
    Private Shared Function ValuesToLine(obj As Object, fHeader As Boolean, preName As String, parent As Object) As String
        Dim csv = ""

        Dim props As System.Reflection.PropertyInfo() = obj.GetType().GetProperties()

        For Each prop As System.Reflection.PropertyInfo In props
            Dim value As Object = Nothing

            value = prop.GetValue(obj, Nothing)

            If value Is Nothing Then
                csv += "---; "
            ElseIf fHeader = False Then
                ' In value mode the nested values are inlined without a prefix, so the column
                ' order matches the header line built from an object of the same shape.
                If expand(prop) Then
                    csv += ValuesToLine(value, fHeader, "", parent)
                Else
                    csv += value.ToString + "; "
                End If
            Else
                If expand(prop) Then
                    ' Header names build a dotted path. A GrossAmount property of type
                    ' BasicAmountType under prefix "" yields ".GrossAmount.Value" and
                    ' ".GrossAmount.currencyID" style columns.
                    csv += ValuesToLine(value, fHeader, preName + "." + prop.Name, parent)
                Else
                    csv += preName + "." + prop.Name + "; "
                End If
            End If
        Next
        Return csv
    End Function

    ''' <summary>
    ''' Decides whether ValuesToLine descends into a property, by comparing the simple type name of
    ''' the property with the listed generated service types.
    ''' </summary>
    Private Shared Function expand(prop As System.Reflection.PropertyInfo) As Boolean
        Dim typeName = prop.PropertyType.Name

        Return {
            GetType(PayPalSOAP_LIVE.ReceiverInfoType).Name,
            GetType(PayPalSOAP_LIVE.PayerInfoType).Name,
            GetType(PayPalSOAP_LIVE.PaymentInfoType).Name,
            GetType(PayPalSOAP_LIVE.PaymentItemInfoType).Name,
            GetType(PayPalSOAP_LIVE.UserSelectedOptionType).Name,
            GetType(PayPalSOAP_LIVE.PaymentItemType).Name,
            GetType(PayPalSOAP_LIVE.BasicAmountType).Name,
            GetType(PayPalSOAP_LIVE.PersonNameType).Name,
            GetType(PayPalSOAP_LIVE.AddressType).Name,
            GetType(PayPalSOAP_LIVE.SubscriptionInfoType).Name,
            GetType(PayPalSOAP_LIVE.AuctionInfoType).Name,
            GetType(PayPalSOAP_LIVE.SeverityCodeType).Name,
            GetType(PayPalSOAP_LIVE.ErrorParameterType).Name,
            GetType(PayPalSOAP_LIVE.PaymentTransactionSearchResultType).Name,
            GetType(PayPalSOAP_LIVE.PaymentTransactionType).Name
        }.Contains(typeName)
    End Function

    ''' <summary>
    ''' Sends one TransactionSearch for the given UTC range, with transaction class All, retrying
    ''' only on TimeoutException. It adds a RemoteError note for each timeout to the caller's log
    ''' and returns Nothing when every attempt timed out.
    ''' </summary>
    Protected Function NativeTransactionRequest(startDate As System.DateTime, endDate As System.DateTime, log As List(Of PayPalLog)) As PayPalSOAP_LIVE.TransactionSearchResponseType
        Dim nativeTransactionType As PayPalSOAP_LIVE.PaymentTransactionClassCodeType = PayPalSOAP_LIVE.PaymentTransactionClassCodeType.All
        Dim transactionSearchRequest As New PayPalSOAP_LIVE.TransactionSearchRequestType With {
            .StartDate = startDate,
            .EndDate = endDate,
            .EndDateSpecified = True,
            .TransactionClass = nativeTransactionType,
            .TransactionClassSpecified = True,
            .Version = Me._version
        }

        Dim searchtransreq As New PayPalSOAP_LIVE.TransactionSearchReq With {.TransactionSearchRequest = transactionSearchRequest}
        Dim nativeTransactionResponse As New PayPalSOAP_LIVE.TransactionSearchResponseType
        'Falls die Akzeptable zeit überschritten wird kann es nach mehrmaligem Anmelden immernoch zu enem Abbruch kommen.
        'Allerdings sollte das Netz in Kernzeiten im wesentlichen nach 60 Sekunden wieder stehen.

        Dim iNativeTransactionCounter As Integer = 0

        ' The counter starts at 0 and the test is <=, so _retryAttempts = 3 allows four attempts
        ' before the loop ends with a Nothing response.
        While iNativeTransactionCounter <= Me._retryAttempts

            Try
                If Me._processEventArg.IsCancel Then Throw New PayPalUserAbortedException()
                System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12
                ' Uses the client created by GetPayPalTransactionItems, so this method depends on
                ' being called inside that run.
                nativeTransactionResponse = Me._client.TransactionSearch(Me.Credentials, searchtransreq)
            Catch ex As Exception
                If TypeOf ex Is System.TimeoutException Then

                    iNativeTransactionCounter += 1
                    nativeTransactionResponse = Nothing
                    log.Add(New PayPalLog("Verbindungsabbruch, es wird ein weiterer Versuch gestartet.", PayPalLog.LoggingPhase.DownloadNatives, ex, PayPalLog.LogState.RemoteError))
                Else
                    ' Non-timeout errors, including a user abort and the failure caused by
                    ' CancelDownload aborting the client, leave the loop immediately.
                    Throw ex
                End If
                Continue While
            End Try
            ' Reached only after a call returned, so a successful attempt is never repeated.
            Exit While
        End While

        Return nativeTransactionResponse
    End Function
    ''' <summary>
    ''' Collects all search results for one period. When the service answers with only warning
    ''' 11002, it moves the end date back to the oldest timestamp received and searches again. The
    ''' accumulated results are then deduplicated by transaction ID.
    ''' </summary>
    Private Function DownloadNativeTransactions(startDate As System.DateTime, endDate As System.DateTime) As response(Of List(Of PayPalSOAP_LIVE.PaymentTransactionSearchResultType))
        Dim fContinue As Boolean = True
        Dim paypalTransaction As PayPalSOAP_LIVE.PaymentTransactionSearchResultType()
        Dim paypalTransactions As New List(Of PayPalSOAP_LIVE.PaymentTransactionSearchResultType)
        Dim log As New List(Of PayPalLog)
        Dim fCriticalAmountRecieved As Boolean = False

        While fContinue
            fContinue = False

            Dim searchResponse As PayPalSOAP_LIVE.TransactionSearchResponseType = NativeTransactionRequest(startDate, endDate, log)
            ' A Nothing response means all attempts timed out, and the exception carries the
            ' timeout notes already logged.
            If searchResponse Is Nothing Then
                Throw New PayPalTimeoutException("Verbindungsabbruch. Daten konnten nicht heruntergeladen werden.", log, "Es wurde zum " & Me._retryAttempts.ToString & ". mal versucht Transaktionen für den Zeitbereich " & startDate.ToString & " bis " & endDate.ToString & " abzurufen.")
            End If
            If searchResponse IsNot Nothing AndAlso searchResponse.Ack <> PayPalSOAP_LIVE.AckCodeType.Success Then
                ' Exactly one warning with code 11002 marks a truncated result. Any other
                ' non-success reply is fatal.
                If searchResponse.Ack = PayPalSOAP_LIVE.AckCodeType.SuccessWithWarning AndAlso searchResponse.Errors.Count = 1 AndAlso searchResponse.Errors(0).ErrorCode = "11002" Then
                    'Eigner Abbruch wegen zuviel Daten. Für diesen Fall gibt es Sonderbehandlung.
                    Dim tmpMessage = "Es konnten nicht alle Transaktionen auf einmal abgerufen werden. Die Abfrage muss aufgeteilt werden." & vbCrLf _
                        & "Abgefragter Zeitraum: " & startDate.ToString & " bis " & endDate.ToString
                    log.Add(New PayPalLog(tmpMessage, PayPalLog.LoggingPhase.DownloadNatives, searchResponse, PayPalLog.LogState.Note))
                    fCriticalAmountRecieved = True
                Else
                    'Abruf fehlgeschlagen
                    Dim detailString = ObjectToString(searchResponse)
                    log.Add(New PayPalLog("Unbekannter Fehler beim Herunterladen der PayPal-BasisTransaktionen", PayPalLog.LoggingPhase.DownloadNatives, searchResponse, PayPalLog.LogState.RemoteError))
                    RaiseEvent ProcessFailed()
                    Throw New PayPalRemoteException("Unbekannter Fehler beim Abrufen der BasisTransaktionen", log, detailString)
                End If
            Else
                fCriticalAmountRecieved = False
            End If
            ' A reply without transactions ends the loop even if it was truncated, because there
            ' is no timestamp to narrow the range with.
            If searchResponse.PaymentTransactions IsNot Nothing Then
                paypalTransaction = searchResponse.PaymentTransactions

                ' Sorting newest first makes Last the oldest returned transaction, whose timestamp
                ' becomes the next end date.
                paypalTransaction = paypalTransaction.OrderByDescending(Function(tmp) tmp.Timestamp).ToArray

                'An dieser Stelle wird unterschieden, ob die Transaktionen vom PayPal-Web-Service bereits umgedreht zurückkommen oder nicht.
                'Achtung!!! Die Reihenfolge aller Transaktionen hat sich geändert. Der Auszug ist demnach umgedreht. 19.2.2014 Bugfix-Release: Die Reihenfolge Muss vom Client erzeugt werden.
                paypalTransactions.AddRange(paypalTransaction)
                If fCriticalAmountRecieved Then
                    fContinue = True
                    Dim saveEndDate = endDate
                    ' The next search ends at this timestamp, so transactions at that instant come
                    ' back again. They are removed by the deduplication after the loop.
                    endDate = paypalTransaction.Last.Timestamp
                    log.Add(New PayPalLog("Abzurufender Zeitraum wird aufgeteilt in: " + vbCrLf _
                            & startDate.ToString + " bis " + saveEndDate.ToString + " und " + vbCrLf _
                    & saveEndDate.ToString + " bis " + saveEndDate.ToString, PayPalLog.LoggingPhase.DownloadNatives, searchResponse, PayPalLog.LogState.Note))
                End If
            End If
        End While

        'Doppelte Einträge entfernen, da es vorkommen kann, dass Zeiträume überlappt gemeldet werden und die abgelegt werden. 
        'Hat der Anbietet bereits ISO-konform gearbeitet, so ist Sortieren nicht erforederlich.
        paypalTransactions = paypalTransactions.OrderBy(Function(t) t.TransactionID).ToList
        ' After sorting by ID, duplicates are adjacent. Walking backwards keeps removals from
        ' shifting entries not yet compared: A, A, B loses the second A.
        For iCount = paypalTransactions.Count - 1 To 1 Step -1
            If paypalTransactions(iCount).TransactionID = paypalTransactions(iCount - 1).TransactionID Then
                paypalTransactions.RemoveAt(iCount)
            End If
        Next

        ' The list is returned ordered by transaction ID, not by time, and
        ' GenerateTransactionItems re-sorts it by timestamp.
        Return New response(Of List(Of PayPalSOAP_LIVE.PaymentTransactionSearchResultType)) With {
            .data = paypalTransactions,
            .log = log
        }
    End Function


    ''' <summary>
    ''' Filtert für den Kontoauszug nur die Buchungen, die sich auf den Kontostand auswirken.
    ''' </summary>
    Private Function FilterBalanceAffectingTransactions(transactinos As List(Of PayPalSOAP_LIVE.PaymentTransactionSearchResultType)) As response(Of List(Of PayPalSOAP_LIVE.PaymentTransactionSearchResultType))
        ' A Structure needs no New, and both fields are set before use.
        Dim result As response(Of List(Of PayPalSOAP_LIVE.PaymentTransactionSearchResultType))
        result.data = New List(Of PayPalSOAP_LIVE.PaymentTransactionSearchResultType)
        result.log = New List(Of PayPalLog)
        For Each paypalTransaction As PayPalSOAP_LIVE.PaymentTransactionSearchResultType In transactinos
            'Balance differences.xlsx
            If IsBalanceAffecting(paypalTransaction) Then
                result.data.Add(paypalTransaction)
            End If
        Next
        Return result
    End Function

    ''' <summary>
    ''' Liefert true für Buchungen die sich auf den Bestand auswirken.
    ''' Die Daten sind in paypalTrans Exceltabelle.xlsx  enthalten und wurden nach den in paypal Balance differences.xlsx enthaltenen Regeln Filter gefiltert. 
    ''' </summary>
    Protected Function IsBalanceAffecting(transaction As PayPalSOAP_LIVE.PaymentTransactionSearchResultType) As Boolean
        ' Only the type classification and the status check that follow decide the returned value.
        Dim result As Boolean = True

        'Bank- oder auch Eingeld-Name
        Select Case transaction.PayerDisplayName.ToLower.Trim
            Case "fee", "rollingreserve", "paypal"
                result = False
        End Select

        ' Every type must be known. An unlisted type throws PayPalClientException, which stops the
        ' whole download, so new service types have to be added to one of these lists.
        Select Case transaction.Type.ToLower.Trim
            Case "payment review",
                 "fee reversal",
                 "reserve release",
                 "reserve hold",
                 "refund offer",
                 "funds availability",
                 "order",
                 "void",
                 "authorization"
                result = False
            Case "payment",
                 "transfer",
                 "refund",
                 "temporary hold",
                 "bill",
                 "canceledpayment",
                 "reversal",
                 "canceled payment",
                 "coupon",
                 "purchase",
                 "bonus",
                 "currency conversion (credit)",
                 "currency conversion (debit)",
                 "transfer (credit)",
                 "transfer (debit)",
                 "pending balance payment",
                 "pending balance",
                 "failed transfer",
                 "cash back bonus"
                result = True
            Case Else
                Throw New PayPalClientException("Nicht erkannte PayPal-Transaktionsart " + transaction.Type + vbCrLf + ",Datum: " + Format(transaction.Timestamp, "dd.MM.yyyy hh:mm:ss") + ",Name " + transaction.PayerDisplayName)
        End Select

        ' A balance-affecting type still counts only with status completed, partially refunded or
        ' placed. A refund with status pending returns False.
        If result = True Then
            result = False
            Select Case transaction.Status.ToLower.Trim
                Case "completed"
                    result = True
                Case "partially refunded"
                    result = True
                Case "placed" 'Der Acknowlege der Zahlung ist noch nicht da, der Betrag aber schon dem Absender belastet.
                    result = True
            End Select
        End If
        Return result
    End Function

    ''' <summary>
    ''' True only for a Failure reply whose single error has code 10004. DownloadTransactionDetails
    ''' then stops retrying and does not throw.
    ''' </summary>
    Private Function tolerableFailure(response As PayPalSOAP_LIVE.GetTransactionDetailsResponseType) As Boolean
        Dim result = False
        If response.Ack = PayPalSOAP_LIVE.AckCodeType.Failure AndAlso response.Errors.Count = 1 AndAlso response.Errors(0).ErrorCode = "10004" Then
            result = True
        End If

        Return result

    End Function
    ''' <summary>
    ''' Events can only be raised by their declaring class, so these let derived classes report
    ''' progress through the same events.
    ''' </summary>
    Protected Sub OnRaiseProcessInit(min As Integer, max As Integer, Message As String)
        RaiseEvent ProcessInit(min, max, Message)
    End Sub

    Protected Sub OnRaiseProcessProgress(Value As Integer, Message As String, e As PayPalProcessProgressArgs)
        RaiseEvent ProcessProgress(Value, Message, e)
    End Sub

    Protected Sub OnRaiseProcessComplete()
        RaiseEvent ProcessComplete()
    End Sub

    Protected Sub OnRaiseProcessFailed()
        RaiseEvent ProcessFailed()
    End Sub

    ''' <summary>
    ''' Returned by all download steps so callers can merge each step's log entries while passing
    ''' the data on.
    ''' </summary>
    Public Structure response(Of T)
        Public log As List(Of PayPalLog)
        Public data As T
    End Structure

    ''' <summary>
    ''' Derives from PayPalRemoteException, so a handler for remote errors also catches exhausted
    ''' retries and gets the same log and details.
    ''' </summary>
    Public Class PayPalTimeoutException
        Inherits PayPalRemoteException

        Public Sub New(Message As String, log As List(Of PayPalLog), details As String)
            MyBase.New(Message, log, details)
        End Sub
    End Class

    ''' <summary>
    ''' Raised for local problems such as an invalid version, duplicate IDs, an unknown transaction
    ''' type or a missing opening balance.
    ''' </summary>
    Public Class PayPalClientException
        Inherits Exception
        Public Sub New(Message As String)
            MyBase.New(Message)
        End Sub
        Public Sub New(Message As String, innerexception As Exception)
            MyBase.New(Message, innerexception)
        End Sub
    End Class

    ''' <summary>
    ''' Carries the PayPalLog entries collected up to the failure and a dump of the raw response,
    ''' where one exists, in Details.
    ''' </summary>
    Public Class PayPalRemoteException
        Inherits Exception
        Private _log As List(Of PayPalLog)
        Private _details As String

        Public Sub New(Message As String, log As List(Of PayPalLog), details As String)
            MyBase.New(Message)
            _log = log
            _details = details
        End Sub

        Public ReadOnly Property Details As String
            Get
                Return _details
            End Get
        End Property

        Public ReadOnly Property Log As List(Of PayPalLog)
            Get
                Return _log
            End Get
        End Property
    End Class


    ''' <summary>
    ''' Uses a fixed message, and a caller can tell a user cancel apart from failures by its type.
    ''' </summary>
    Public Class PayPalUserAbortedException
        Inherits System.ApplicationException
        Public Sub New(Optional ByVal innerException As Exception = Nothing)
            MyBase.New("Abbruch durch den Benutzer.", innerException)
        End Sub
    End Class

    ''' <summary>
    ''' Closes the last service client and disposes the password SecureString on the first explicit
    ''' Dispose. Later calls do nothing.
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not disposedValue Then
            If disposing Then
                If Me._client IsNot Nothing Then Me._client.Close()
                ' After disposal the password cannot be read, so the instance must not start
                ' another download.
                Me._password.Dispose()
            End If
        End If
        disposedValue = True
    End Sub


    Private disposedValue As Boolean
#Region "IDisposable Support"
    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
        ' Dispose already cleaned up, so finalization is not needed.
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
