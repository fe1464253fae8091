Imports System.Data.SqlClient
Imports System.IO
Imports System.Text
Imports Ixnovia.Model.NREI
Imports Ixnovia.Strings

''' <summary>
''' Verbindet ixnovia mit der Datenbank einer JTL-Wawi (Microsoft SQL Server): listet die Firmen
''' und exportiert Rechnungen, Gutschriften und externe Belege als NREI-Datei.
''' </summary>
Public Class Connector

    Implements IDisposable

#Region "Variablen"

    ''' <summary>
    ''' Schlüssel der Verschlüsselung, derselbe wie beim Pixi-Connector (16 Null-Bytes).
    ''' </summary>
    Private Shared ReadOnly _Key() As Byte = {&H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0}

    Private _Connection As SqlConnection
    Private _CommandTimeout As Integer
    Private _QueryProvider As QueryProvider = Nothing
    Private ReadOnly _SQLProtocol As New StringBuilder

#End Region

#Region "Eigenschaften"

    ''' <summary>
    ''' Gibt an, ob nur die Rohdaten der Abfragen exportiert werden, ohne Sendungsnummern und
    ''' ohne Ermittlung der eBay-Zahlungs-ID aus dem Verwendungszweck.
    ''' </summary>
    Public Property ExportOnlyRawData As Boolean

    ''' <summary>
    ''' Gibt an, ob die NREI-Datei verschlüsselt geschrieben wird (siehe DecryptString).
    ''' </summary>
    Public Property EncryptExportFile As Boolean

    ''' <summary>
    ''' Gibt an, ob nur externe Belege (ab JTL-Wawi 1.10.8) exportiert werden.
    ''' </summary>
    Public Property ExportOnlyExternalDocuments As Boolean

    ''' <summary>
    ''' Interner Modus des aufrufenden Programms; wird nur mitgeführt.
    ''' </summary>
    Public Property Imperatormodus As Boolean

    ''' <summary>
    ''' Name und Version des aufrufenden Programms; ergeben das Quellsystem der NREI-Datei.
    ''' </summary>
    Public Property CallingAppName As String
    Public Property CallingAppVersion As String

    ''' <summary>
    ''' Protokoll aller ausgeführten SQL-Anweisungen mit ihren Parametern und Zeilenzahlen.
    ''' </summary>
    Public ReadOnly Property SQLProtocol As String
        Get
            Return _SQLProtocol.ToString
        End Get
    End Property

#End Region

#Region "Methoden"

    ''' <summary>
    ''' Öffnet die Verbindung zur JTL-Datenbank (SQL-Server-Anmeldung).
    ''' </summary>
    ''' <param name="server">SQL-Server, z.B. "SERVER\JTLWAWI" oder "127.0.0.1,1433"</param>
    ''' <param name="database">Name der JTL-Datenbank, z.B. "eazybusiness"</param>
    ''' <param name="user">SQL-Benutzer</param>
    ''' <param name="password">Passwort des SQL-Benutzers</param>
    ''' <param name="timeoutSeconds">Timeout in Sekunden für Verbindung und Abfragen</param>
    ''' <exception cref="SqlException">Die Verbindung kann nicht hergestellt werden.</exception>
    Public Sub New(server As String, database As String, user As String, password As String, timeoutSeconds As Integer)
        Dim builder As New SqlConnectionStringBuilder With {.DataSource = server, .InitialCatalog = database,
                                                            .UserID = user, .Password = password,
                                                            .ConnectTimeout = timeoutSeconds}
        _CommandTimeout = timeoutSeconds
        _Connection = New SqlConnection(builder.ConnectionString)
        _Connection.Open()
    End Sub

    ''' <summary>
    ''' Liefert alle Firmen der JTL-Datenbank, nach Namen sortiert.
    ''' </summary>
    Public Function GetJTLCompaniesAsDataTable() As dtsJTL.tabJTLCompaniesDataTable
        Dim result As New dtsJTL.tabJTLCompaniesDataTable
        FillDataTable(result, QueryTypes.Companies, Nothing)
        Return result
    End Function

    ''' <summary>
    ''' Exportiert die Rechnungen, Gutschriften und externen Belege der Firmen im Zeitraum in eine
    ''' NREI-Datei (JSON, auf Wunsch verschlüsselt).
    ''' </summary>
    ''' <param name="companyIds">JTL-Firmen (kFirma)</param>
    ''' <param name="dateFrom">Belegdatum von (einschließlich)</param>
    ''' <param name="dateTo">Belegdatum bis (einschließlich)</param>
    ''' <param name="fileName">NREI-Datei [mit Verzeichnis]</param>
    ''' <returns>Anzahl der exportierten Belege</returns>
    Public Function GetInvoicesAsNreiFile(companyIds As List(Of Integer), dateFrom As Date, dateTo As Date, fileName As String) As Integer
        Dim container As New NreiContainer With {.SourceSystem = $"{CallingAppName} {CallingAppVersion}".Trim}
        ' Die Abfragen filtern halboffen (>= @DateFrom, < @DateTo), daher endet der Zeitraum
        ' am Folgetag um 0 Uhr. @CompanyIDs wird mit LIKE '%,' + kFirma + ',%' verglichen.
        Dim parameters As New Dictionary(Of QueryParams, Object) From {
            {QueryParams.InvoiceDateFrom, dateFrom.Date},
            {QueryParams.InvoiceDateTo, dateTo.Date.AddDays(1)},
            {QueryParams.CompanyIDs, "," & String.Join(",", companyIds) & ","}}

        If Not ExportOnlyExternalDocuments Then
            AddDocuments(container, parameters, QueryTypes.InvoicesNreiHeader, QueryTypes.InvoicesNreiPositions, QueryTypes.InvoicesNreiPaymentInfos, QueryTypes.TrackingNumbers)
            AddDocuments(container, parameters, QueryTypes.CreditNotesNreiHeader, QueryTypes.CreditNotesNreiPositions, QueryTypes.CreditNotesNreiPaymentInfos, Nothing)
        End If
        If GetQueryProvider().SupportsExternalDocuments Then
            AddDocuments(container, parameters, QueryTypes.ExternalDocumentsNreiHeader, QueryTypes.ExternalDocumentsNreiPositions, QueryTypes.ExternalDocumentsNreiPaymentInfos, QueryTypes.ExternalDocumentsTrackingNumbers)
        End If

        WriteNreiFile(fileName, container)
        Return container.Data.Count
    End Function

    ''' <summary>
    ''' Entschlüsselt den Inhalt einer verschlüsselten NREI-Datei.
    ''' </summary>
    Public Shared Function DecryptString(text As String) As String
        Return Stringfunctions.DecryptString(_Key, text)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If _Connection IsNot Nothing Then
            _Connection.Dispose()
            _Connection = Nothing
        End If
    End Sub

#End Region

#Region "Hilfsmethoden"

    ''' <summary>
    ''' Liest Köpfe, Positionen und Zahlungen einer Belegart und hängt je Kopf eine Rechnung an.
    ''' </summary>
    Private Sub AddDocuments(container As NreiContainer, parameters As Dictionary(Of QueryParams, Object),
                             headerQuery As QueryTypes, positionsQuery As QueryTypes, paymentsQuery As QueryTypes,
                             trackingNumbersQuery As QueryTypes?)
        Dim headers = DatatableToNrei.DatatableToNreiHdr(FillDataTable(New DataTable, headerQuery, parameters))
        If headers.Count = 0 Then Return
        Dim positions = DatatableToNrei.DatatableToNreiInvcPstn(FillDataTable(New DataTable, positionsQuery, parameters))
        Dim payments = DatatableToNrei.DatatableToNreiPmI(FillDataTable(New DataTable, paymentsQuery, parameters))
        Dim trackingNumbers As Dictionary(Of Long, String) = Nothing
        If Not ExportOnlyRawData AndAlso trackingNumbersQuery.HasValue Then
            trackingNumbers = GetTrackingNumbers(trackingNumbersQuery.Value, headers.Keys.Min, headers.Keys.Max)
        End If

        For Each docId As Long In headers.Keys
            For Each header As Hdr In headers(docId)
                If Not ExportOnlyRawData Then
                    header.EbPmtID = RegexHelper.GetEbayPamentId(header.EbPmtID, False)
                    If trackingNumbers IsNot Nothing AndAlso trackingNumbers.ContainsKey(docId) Then header.TNo = trackingNumbers(docId)
                End If
                container.Data.Add(New Invc With {.Hdr = header,
                                                  .InvcPstns = If(positions.ContainsKey(docId), positions(docId), New List(Of InvcPstn)),
                                                  .PmIs = If(payments.ContainsKey(docId), payments(docId), New List(Of PmI)),
                                                  .IsValid = True, .ValidationMessage = ""})
            Next
        Next
    End Sub

    ''' <summary>
    ''' Sendungsnummern je Beleg im Schlüsselbereich, mehrere durch ";" getrennt.
    ''' </summary>
    Private Function GetTrackingNumbers(queryType As QueryTypes, minDocId As Long, maxDocId As Long) As Dictionary(Of Long, String)
        Dim table As New dtsJTL.tabJTLOrdersTrackingNumbersDataTable
        FillDataTable(table, queryType, New Dictionary(Of QueryParams, Object) From {
                          {QueryParams.MinOrderPrimaryKey, CInt(minDocId)}, {QueryParams.MaxOrderPrimaryKey, CInt(maxDocId)}})
        Return table.GroupBy(Function(row) row.OrderPrimaryKey).ToDictionary(Function(g) g.Key, Function(g) String.Join(";", g.Select(Function(row) row.TrackingNumber.Trim).Distinct))
    End Function

    ''' <summary>
    ''' Der QueryProvider wird beim ersten Bedarf mit der JTL-Version (dbo.tVersion) und der
    ''' Produktversion des SQL-Servers (z.B. "15.0.2000.5") erzeugt.
    ''' </summary>
    Private Function GetQueryProvider() As QueryProvider
        If _QueryProvider Is Nothing Then
            Dim versionTable As DataTable = RunQuery(New DataTable, "SELECT cVersion FROM dbo.tVersion", Nothing, "JTL-Version")
            If versionTable.Rows.Count = 0 Then Throw New ApplicationException("Die JTL-Version (dbo.tVersion) konnte nicht ermittelt werden.")
            Dim serverVersion As DataTable = RunQuery(New DataTable, "SELECT CONVERT(NVARCHAR(128), SERVERPROPERTY('ProductVersion'))", Nothing, "SQL-Server-Version")
            _QueryProvider = New QueryProvider(CStr(versionTable.Rows(0)(0)).Trim, CStr(serverVersion.Rows(0)(0)))
        End If
        Return _QueryProvider
    End Function

    Private Function FillDataTable(Of T As DataTable)(table As T, queryType As QueryTypes, parameters As Dictionary(Of QueryParams, Object)) As T
        Dim query As GetQueryResult = GetQueryProvider().GetQuery(queryType)
        Dim sqlParameters As New List(Of SqlParameter)
        For Each param As QueryParams In query.NeededParams
            sqlParameters.Add(New SqlParameter(GetParameterName(param), parameters(param)))
        Next
        Return RunQuery(table, query.Query, sqlParameters, queryType.ToString)
    End Function

    ''' <summary>
    ''' Name, unter dem die SQL-Texte des QueryProviders einen Parameter erwarten.
    ''' </summary>
    Private Shared Function GetParameterName(param As QueryParams) As String
        Select Case param
            Case QueryParams.InvoiceDateFrom
                Return "@DateFrom"
            Case QueryParams.InvoiceDateTo
                Return "@DateTo"
            Case Else
                Return "@" & param.ToString
        End Select
    End Function

    Private Function RunQuery(Of T As DataTable)(table As T, sql As String, parameters As List(Of SqlParameter), title As String) As T
        _SQLProtocol.AppendLine($"-- {Now:dd.MM.yyyy HH:mm:ss} {title}")
        Using command As New SqlCommand(sql, _Connection) With {.CommandTimeout = _CommandTimeout}
            If parameters IsNot Nothing Then
                For Each parameter As SqlParameter In parameters
                    command.Parameters.Add(parameter)
                    _SQLProtocol.AppendLine($"-- {parameter.ParameterName} = '{parameter.Value}'")
                Next
            End If
            _SQLProtocol.AppendLine(sql)
            Using adapter As New SqlDataAdapter(command)
                adapter.Fill(table)
            End Using
        End Using
        _SQLProtocol.AppendLine($"-- {table.Rows.Count} Zeile(n)")
        Return table
    End Function

    ''' <summary>
    ''' Schreibt den Container als JSON wie der Pixi-Connector; verschlüsselt als eine Zeichenkette
    ''' (Base64, ASCII).
    ''' </summary>
    Private Sub WriteNreiFile(nreiFilename As String, nreiContainer As NreiContainer)
        If File.Exists(nreiFilename) Then
            File.Delete(nreiFilename)
        End If
        Dim nreiJsonSerializerSettings As New Newtonsoft.Json.JsonSerializerSettings With
                {
                    .Formatting = Newtonsoft.Json.Formatting.Indented,
                    .NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore
                }
        Dim json As String = Newtonsoft.Json.JsonConvert.SerializeObject(nreiContainer, nreiJsonSerializerSettings)
        If EncryptExportFile Then
            File.WriteAllText(nreiFilename, Stringfunctions.EncryptString(_Key, json), Encoding.ASCII)
        Else
            File.WriteAllText(nreiFilename, json, Encoding.UTF8)
        End If
    End Sub

#End Region

End Class
