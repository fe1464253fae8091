Imports Ixnovia.Model.NREI
Imports dtsPIXI
Imports System.Data
Imports System.IO
Imports System.Net
Imports System.Security.Cryptography
Imports System.Text
Imports System.Xml
Imports meltenex.Connectors.Pixi.Readers
Imports meltenex.nexuspixi

''' <summary>
''' Verbindet ixnovia mit PIXI
''' </summary>
Public Class Connector

    Implements IDisposable

    ''' <summary>
    ''' Exception, die auf Anwendungsebene generiert wird, wenn ein Problem innerhalb des Klassenlibarys auftritt
    ''' </summary>
    Public Class GetInvoicesException

        Inherits ApplicationException

        ''' <summary>
        ''' Initialisiert des Exception-Objekt mit der Fehlermeldung
        ''' </summary>
        ''' <param name="Message">Meldung</param>
        Public Sub New(ByVal Message As String)
            MyBase.New(Message)
        End Sub

    End Class

    ''' <summary>
    ''' Exception beim Transformieren der DataTable
    ''' </summary>
    Public Class DataTableTransformingException

        Inherits Exception

        ''' <summary>
        ''' Initialisiert des Exception-Objekt mit der Fehlermeldung
        ''' </summary>
        ''' <param name="Message"></param>
        Friend Sub New(ByVal Message As String)
            MyBase.New(Message)
        End Sub

    End Class

    ''' <summary>
    ''' Exception, die ausgelöst wird, wenn ein Verbindungsfehler auftritt
    ''' </summary>
    Public Class ConnectionException

        Inherits Exception

        Friend Sub New(ByVal Message As String, ByVal InnerException As Exception)
            MyBase.New(Message, InnerException)
        End Sub

    End Class

    ''' <summary>
    ''' Exception, die ausgelöst wird, wenn die Verbindungsparameter beim Testen nicht korrekt sind
    ''' </summary>
    Public Class InvalidConnectionParametersException

        Inherits ArgumentException

        Friend Sub New(ByVal Message As String)
            MyBase.New(Message)
        End Sub

    End Class

    ''' <summary>
    ''' gibt den aktuellen Fortschritt an 
    ''' </summary>
    ''' <param name="Sender">Auslöser des Events</param>
    ''' <param name="e">Prozess-Status</param>
    Public Event ConnectorProgress(ByVal Sender As Object, ByVal e As ConnectorProgressArgs)

#Region "Eigenschaften/Felder"

    ''' <summary>
    ''' Url der Pixi-Schnittstelle
    ''' </summary>
    Private _PixiApiUri As Uri = Nothing

    ''' <summary>
    ''' Username für Verbindung
    ''' </summary>
    Private _UserName As String = ""

    ''' <summary>
    ''' Passwort für Verbindung
    ''' </summary>
    Private _Password As String = ""

    ''' <summary>
    ''' Zeit in Sekunden bis die Verbindung abbricht
    ''' </summary>
    Private _ConnectionTimeout As Integer = 0

    ''' <summary>
    ''' Client für die Verbindung zu PIXI
    ''' </summary>
    Private _NexusPixiClient As Client = Nothing

    ''' <summary>
    ''' Identifiziert den Shop, von dem die Rechnungsdaten übetragen werden sollen
    ''' </summary>
    Private _ShopID As String = Nothing

    ''' <summary>
    ''' Proxy-Konfiguration
    ''' </summary>
    Private _Proxy As WebProxy = Nothing

    ''' <summary>
    ''' Gibt an , ob zur REI-Datei encryptet werden soll
    ''' </summary>
    Private _EncryptExportFile As Boolean

    ''' <summary>
    ''' Wird nur dann auf true gesetzt, wenn die Connector-Testcases ausgeführt werden.
    ''' </summary>
    Private _IsInUnitTestMode As Boolean = False

    ''' <summary>
    ''' Gibt an, ob die Felder SubShopOrderID und OrderID umgetauscht werden sollen
    ''' </summary>
    Private _UseSubShopOrderIDAsOrderID As Boolean

    ''' <summary>
    ''' Gibt an, ob zur REI-Datei encryptet werden soll
    ''' </summary>
    ''' <value>true encrypted, false unencryptet (Standardeinstellung)</value>
    ''' <returns>true encrypted, false unencryptet</returns>
    Public Property EncryptExportFile() As Boolean
        Get
            Return _EncryptExportFile
        End Get
        Set(ByVal value As Boolean)
            _EncryptExportFile = value
        End Set
    End Property

    ''' <summary>
    ''' Gibt an, ob nur die Rohdaten ausgegeben werden sollen
    ''' </summary>
    ''' <remarks>Diese Eigenschaft wird nur für Testzwecke (Unittest) benötigt</remarks>
    Public Property ExportOnlyRawData() As Boolean

    ''' <summary>
    ''' Bestimmt, ob die Felder OrderID und SubShopOrderID umgetaucht werden sollen, um die
    ''' SubShopOrderID als OrderID zu exportieren.
    ''' </summary>
    ''' <value>True, wenn SubShopOrderID als OrderID exportiert werden soll</value>
    ''' <returns>True, wenn SubShopOrderID als OrderID exportiert werden soll, sonst false (Defaultwert=false)</returns>
    Public Property UseSubShopOrderIDAsOrderID() As Boolean
        Get
            Return _UseSubShopOrderIDAsOrderID
        End Get
        '@Ignore ValueRequired
        Set(ByVal value As Boolean)
            _UseSubShopOrderIDAsOrderID = value
        End Set
    End Property

    ''' <summary>
    ''' Wird nur auf true gesetzt, wenn die TestCAses laufen, die mit NUnit
    ''' entwickelt worden sind
    ''' </summary>
    ''' <value>true=wird durch Unittest ausgeführt</value>
    ''' <returns>true=wird durch Unittest ausgeführt</returns>
    Friend Property IsInUnitTestMode() As Boolean
        Get
            Return _IsInUnitTestMode
        End Get
        Set(ByVal value As Boolean)
            _IsInUnitTestMode = value
        End Set
    End Property

#End Region

#Region "Methoden"

    ''' <summary>
    ''' Initialisert das Connector-Objekt
    ''' </summary>
    ''' <param name="PixiApiUri">http-Pfad zur NexusPIXI PHP-API-Installation (auf dem Server, nicht PIXI.exe)</param>
    ''' <param name="UserName">vom PIXI-Programm (Filiale) bekannt gegebene API-ID</param>
    ''' <param name="Password">vom PIXI-Programm (Filiale) bekannt gegebene API-Passwort</param>
    ''' <param name="ConnectionTimeout">Timeout in Sekunden Min. 5 Sekunden. 10 Sekunden scheinen ein guter Mittelwert zu sein</param>
    Public Sub New(ByVal PixiApiUri As Uri, ByVal UserName As String, ByVal Password As String, ByVal ConnectionTimeout As Integer)
        Me.New(PixiApiUri, UserName, Password, ConnectionTimeout, "", Nothing)
    End Sub

    ''' <summary>
    ''' Initialisert das Connector-Objekt
    ''' </summary>
    ''' <param name="PixiApiUri">http-Pfad zur NexusPIXI PHP-API-Installation (auf dem Server, nicht PIXI.exe)</param>
    ''' <param name="UserName">vom PIXI-Programm (Filiale) bekannt gegebene API-ID</param>
    ''' <param name="Password">vom PIXI-Programm (Filiale) bekannt gegebene API-Passwort</param>
    ''' <param name="ConnectionTimeout">Timeout in Sekunden Min. 5 Sekunden. 10 Sekunden scheinen ein guter Mittelwert zu sein</param>
    ''' <param name="Proxy">IP-Adresse und Port, wenn Proxy-Server zwischengeschalten ist / null, wenn kein Proxy benötigt wird</param>
    Public Sub New(ByVal PixiApiUri As Uri, ByVal UserName As String, ByVal Password As String, ByVal ConnectionTimeout As Integer,
                   ByVal Proxy As WebProxy)
        Me.New(PixiApiUri, UserName, Password, ConnectionTimeout, "", Proxy)
    End Sub

    ''' <summary>
    ''' Initialisert das Connector-Objekt
    ''' </summary>
    ''' <param name="PixiApiUri">http-Pfad zur NexusPIXI PHP-API-Installation (auf dem Server, nicht PIXI.exe)</param>
    ''' <param name="UserName">vom PIXI-Programm (Filiale) bekannt gegebene API-ID</param>
    ''' <param name="Password">vom PIXI-Programm (Filiale) bekannt gegebene API-Passwort</param>
    ''' <param name="ConnectionTimeout">Timeout in Sekunden Min. 5 Sekunden. 10 Sekunden scheinen ein guter Mittelwert zu sein</param>
    ''' <param name="ShopID">bestimmt den Shop, von dem die Daten synchronisiert werden soll
    ''' Eine Liste mit Sub-Shop-Ids kann abgerufen werden durch GetShopIDs()</param>
    Public Sub New(ByVal PixiApiUri As Uri, ByVal UserName As String, ByVal Password As String, ByVal ConnectionTimeout As Integer, ByVal ShopID As String)
        Me.New(PixiApiUri, UserName, Password, ConnectionTimeout, ShopID, Nothing)
    End Sub

    ''' <summary>
    ''' Initialisert das Connector-Objekt
    ''' </summary>
    ''' <param name="PixiApiUri">http-Pfad zur NexusPIXI PHP-API-Installation (auf dem Server, nicht PIXI.exe)</param>
    ''' <param name="UserName">vom PIXI-Programm (Filiale) bekannt gegebene API-ID</param>
    ''' <param name="Password">vom PIXI-Programm (Filiale) bekannt gegebene API-Passwort</param>
    ''' <param name="ConnectionTimeout">Timeout in Sekunden Min. 5 Sekunden. 10 Sekunden scheinen ein guter Mittelwert zu sein</param>
    ''' <param name="ShopID">bestimmt den Shop, von dem die Daten synchronisiert werden soll
    ''' Eine Liste mit Sub-Shop-Ids kann abgerufen werden durch GetShopIDs()</param>
    ''' <param name="Proxy">IP-Adresse und Port, wenn Proxy-Server zwischengeschalten ist / null, wenn kein Proxy benötigt wird</param>
    Public Sub New(ByVal PixiApiUri As Uri, ByVal UserName As String, ByVal Password As String, ByVal ConnectionTimeout As Integer, ByVal ShopID As String,
                   ByVal Proxy As WebProxy)
        CheckPixiAPIUrl(PixiApiUri)
        CheckUserName(UserName)
        CheckPassword(Password)
        CheckConnectionTimout(ConnectionTimeout)

        _PixiApiUri = PixiApiUri
        _UserName = UserName
        _Password = Password
        _ConnectionTimeout = ConnectionTimeout

        If ShopID IsNot Nothing AndAlso ShopID.Trim().Length > 0 Then
            _ShopID = ShopID
        End If

        If Proxy IsNot Nothing Then
            _Proxy = Proxy
        End If
        EncryptExportFile = True
        ExportOnlyRawData = False
        UseSubShopOrderIDAsOrderID = False
    End Sub

    Public Shared Function TestConnection(ByVal PixiApiUri As Uri, ByVal UserName As String, ByVal Password As String,
                                          ByVal ConnectionTimeout As Integer) As String
        Return TestConnection(PixiApiUri, UserName, Password, ConnectionTimeout, Nothing)
    End Function


    Public Shared Function TestConnection(ByVal PixiApiUri As Uri, ByVal UserName As String, ByVal Password As String,
                                          ByVal ConnectionTimeout As Integer, ByVal Proxy As WebProxy) As String
        Dim [Namespace] As String = ""

        CheckPixiAPIUrl(PixiApiUri)
        CheckUserName(UserName)
        CheckPassword(Password)
        CheckConnectionTimout(ConnectionTimeout)

        Dim sWSDLLocation As String = PixiApiUri.ToString()
        If sWSDLLocation.EndsWith("\") OrElse sWSDLLocation.EndsWith("/") Then
            sWSDLLocation = sWSDLLocation.Substring(0, sWSDLLocation.Length - 1)
        End If
        sWSDLLocation = sWSDLLocation + "/?wsdl"

        Dim HttpWebRequest As Net.HttpWebRequest = CType(Net.WebRequest.Create(New Uri(sWSDLLocation)), Net.HttpWebRequest)
        If Proxy IsNot Nothing Then
            HttpWebRequest.Proxy = Proxy
        End If

        HttpWebRequest.Timeout = ConnectionTimeout * 1000
        HttpWebRequest.ServerCertificateValidationCallback = AddressOf ServerCertificateValidationCallbackDelegate
        Dim oCredentials As NetworkCredential = New NetworkCredential(UserName, Password)
        HttpWebRequest.Credentials = oCredentials

        Dim HttpWebResponse As HttpWebResponse = Nothing
        Dim SReadStream As IO.Stream = Nothing
        Dim sWSDL As String
        Try
            HttpWebResponse = HttpWebRequest.GetResponse()
        Catch ex As WebException
            If ex.Message.Contains("404") Then
                Throw New InvalidConnectionParametersException("Ungültige API-Url.")
            ElseIf ex.Message.Contains("401") Then
                Throw New InvalidConnectionParametersException("Benutzername / Passwort falsch.")
            Else
                Throw
            End If
        End Try
        Try
            SReadStream = HttpWebResponse.GetResponseStream()
            Dim StreamReader As IO.StreamReader = New IO.StreamReader(SReadStream, Encoding.UTF8)
            sWSDL = StreamReader.ReadToEnd()
            StreamReader.Close()
            StreamReader.Dispose()
        Finally
            HttpWebResponse.Close()
        End Try

        If sWSDL.Trim().Length = 0 Then
            Throw New InvalidConnectionParametersException("WSDL-Datei wurde nicht empfangen. Die URL verweist nicht auf eine PIXI-API.")
        End If

        Dim iNSIndex As Integer = sWSDL.IndexOf("targetNamespace=")
        Dim iENDIndex As Integer = -1
        If iNSIndex > 0 Then
            iENDIndex = sWSDL.IndexOf(">", iNSIndex + "targetNamespace=".Length)
        End If
        If iENDIndex > iNSIndex Then
            [Namespace] = sWSDL.Substring(iNSIndex + "targetNamespace=".Length, iENDIndex - (iNSIndex + "targetNamespace=".Length)).Replace(Chr(34), "").Trim()
        End If
        If [Namespace] = "" Then
            Throw New InvalidConnectionParametersException("Die empfangene WSDL-Datei enthält keinen Namespace!")
        End If

        Return [Namespace]

    End Function

    ''' <summary>
    ''' Ermittelt eine Liste von Shop-Ids (Shop-IDs und Shop-Namen) des entsprechenden Nutzers
    ''' </summary>
    ''' <param name="PixiApiUri">Url des PIXI-Servers (Bspl.: http://xxx/PIXI)</param>
    ''' <param name="UserName">Username für PIXI</param>
    ''' <param name="Password">Passwort für PIXI</param>
    ''' <param name="ConnectionTimeout">Vebindungs-Timeout.</param>
    ''' <returns>Die alphanumerische Id des Shops und den Shop-Namen können eine Liste von Rohdaten extrahiert werden.
    ''' Nothing, sofern keine Daten existieren oder ein Fehler aufgetreten ist</returns>
    Public Shared Function GetShopIDs(ByVal PixiApiUri As Uri, ByVal UserName As String,
                                ByVal Password As String, ByVal ConnectionTimeout As Integer) As List(Of String)
        Return GetShopIDs(PixiApiUri, UserName, Password, ConnectionTimeout, Nothing)
    End Function

    ''' <summary>
    ''' Ermittelt eine Liste von Shop-Ids (Shop-IDs und Shop-Namen) des entsprechenden Nutzers
    ''' </summary>
    ''' <param name="PixiApiUri">Url des PIXI-Servers (Bspl.: http://xxx/PIXI)</param>
    ''' <param name="UserName">Username für PIXI</param>
    ''' <param name="Password">Passwort für PIXI</param>
    ''' <param name="ConnectionTimeout">Vebindungs-Timeout.</param>
    ''' <param name="Proxy">Proxy (sofern nötig), um eine Verbindung zum PIXI-Server herzustellen</param>
    ''' <returns>Die alphanumerische Id des Shops und den Shop-Namen können eine Liste von Rohdaten extrahiert werden.
    ''' Nothing, sofern keine Daten existieren oder ein Fehler aufgetreten ist</returns>
    Public Shared Function GetShopIDs(ByVal PixiApiUri As Uri, ByVal UserName As String,
                                ByVal Password As String, ByVal ConnectionTimeout As Integer, ByVal Proxy As WebProxy) As List(Of String)
        Dim Shops As New List(Of String)
        Dim PixiAPINamespace As String = TestConnection(PixiApiUri, UserName, Password, ConnectionTimeout, Proxy)
        Dim NexusPixiClient As New Client
        NexusPixiClient.Connect(PixiApiUri, PixiAPINamespace, UserName, Password, 100, 10, Proxy)
        Dim PixiShops As List(Of PixiShop) = NexusPixiClient.GetShops()
        If PixiShops IsNot Nothing AndAlso PixiShops.Count > 0 Then
            For Each S As PixiShop In PixiShops
                Dim Shop As String = S.ShopID.ToString() + " (" + S.ShopName + ")"
                Shops.Add(Shop)
            Next
        End If
        If Shops IsNot Nothing AndAlso Shops.Count = 0 Then
            Shops = Nothing
        End If
        Return Shops
    End Function

    Private Shared Function ServerCertificateValidationCallbackDelegate(sender As Object, certificate As System.Security.Cryptography.X509Certificates.X509Certificate,
                             chain As System.Security.Cryptography.X509Certificates.X509Chain,
                             sslPolicyErrors As Net.Security.SslPolicyErrors) As Boolean
        Return sslPolicyErrors = Net.Security.SslPolicyErrors.None
    End Function

    ''' <summary>
    ''' Exportiert die in PIXI vorhandenen Rechnungen in dei Datei im CSV-Format
    ''' </summary>
    ''' <param name="DateFrom">Zeitraum von Rechnungsdatum (Invoice-Date)</param>
    ''' <param name="DateTo">Zeitraum bis Rechnungsdatum (Invoice-Date)</param>
    ''' <param name="FileName">REI-Datei [mit Verzeichnis], wohin das CSV-File exportiert werden soll</param>
    ''' <returns>Anzahl der verarbeiteten Rechnungen (nicht der Rechnungszeilen) in der REI-Datei</returns>
    ''' <exception cref="GetInvoicesException">Schwere Fehler beim Datenabruf, beim Transformieren der Daten und beim Zugriff auf den REI-Dateinamen.</exception>
    ''' <exception cref="ConnectionException">Fehler treten auf, wenn die Verbindung zur Pixi-Schnittstelle nicht hergestellt werden kann.</exception>
    ''' <remarks>Die CSV-Datei wird mit deutschem CSV-Trennzeichen (;), KOdierung ANSI, Datumsformat (Deutsch) und Dezimaltrennzeichen Komma (,) erzeugt.
    ''' Die Datei ist also Excel-konform und kann ohne Konvertierung geöffnet werden.</remarks>
    Public Function GetInvoicesAsCSVFile(ByVal DateFrom As Date, ByVal DateTo As Date,
                                       ByVal FileName As String) As Integer
        Dim iInvoiceCount As Integer = 0
        Dim InvoiceNoToCount As String = ""
        Dim oKey() As Byte = {&H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0}
        Dim oStreamWriter As StreamWriter = Nothing
        Dim oEncoding As Encoding = Encoding.GetEncoding(1252)
        Dim Invoices As List(Of tabInvoicesRow) = Nothing

        'ixnovia-Mapping => Pixi

        Invoices = GetInvoicesAsDataTable(DateFrom, DateTo)

        If Invoices IsNot Nothing AndAlso Invoices.Count > 0 Then
            Dim MappingDic As Dictionary(Of String, String) = GetTabledekodiStandardCSVMapping(Invoices)

            Try
                If IO.File.Exists(FileName) Then
                    IO.File.Delete(FileName)
                End If
                oStreamWriter = New IO.StreamWriter(FileName, False, oEncoding)
                Dim Line As String = GetdekodiStandardCSVHeader()
                If EncryptExportFile Then
                    Line = EncryptString(oKey, Line)
                End If

                oStreamWriter.WriteLine(Line)

                For Each row As tabInvoicesRow In Invoices
                    Dim sLine As String = GetdekodiStandardCSVLineFromInvoiceTableRow(row, MappingDic)
                    If EncryptExportFile Then
                        sLine = EncryptString(oKey, sLine)
                    End If
                    oStreamWriter.WriteLine(sLine)
                    If InvoiceNoToCount <> row.InvoiceNo Then
                        iInvoiceCount += 1
                        InvoiceNoToCount = row.InvoiceNo
                    End If
                Next

                oStreamWriter.Flush()
                oStreamWriter.Close()
                oStreamWriter.Dispose()
                oStreamWriter = Nothing
            Catch ex As Exception
                If oStreamWriter IsNot Nothing Then
                    oStreamWriter.Close()
                    oStreamWriter.Dispose()
                    oStreamWriter = Nothing
                End If
                Throw
            End Try

        End If

        Return iInvoiceCount
    End Function

    Private Function ConvertInvoiceRowsToNreiContainer(ByVal Invoices As List(Of tabInvoicesRow)) As NreiContainer
        Dim Container =
                New NreiContainer With {
                                            .SourceSystem = My.Application.Info.AssemblyName
                                        }

        Dim GroupingResults = Invoices.GroupBy(Function(invoiceRow) New With
                                                   {
                                                       Key .InvoiceNo = invoiceRow.InvoiceNo,
                                                       Key .InvoiceDate = invoiceRow.InvoiceDate,
                                                       Key .OrderID = invoiceRow.OrderID}, Function(e, o) New With
                                                           {
                                                               Key .InvoiceNo = e.InvoiceNo,
                                                               Key .InvoiceDate = e.InvoiceDate,
                                                               Key .OrderID = e.OrderID,
                                                               Key .grp = o})

        For Each Item In GroupingResults
            Dim Invc As New Invc With {.Hdr = New Hdr, .InvcPstns = New List(Of InvcPstn), .PmIs = New List(Of PmI),
                                       .IsValid = True, .ValidationMessage = ""}
            Dim Invoice As tabInvoicesRow = Item.grp.First
            Invc.Hdr.SID = Invoice.ShopID
            Invc.Hdr.SN = Invoice.ShopName
            Invc.Hdr.OID = Item.OrderID
            Invc.Hdr.CID = Invoice.CustomerID
            Invc.Hdr.SSID = Invoice.SubShopID
            Invc.Hdr.SSN = Invoice.SubShopName
            Invc.Hdr.SSOID = Invoice.SubShopOrderID
            Invc.Hdr.CC = Invoice.CurrencyCode
            Invc.Hdr.DN = Invoice.DebtorNo
            Invc.Hdr.INo = Item.InvoiceNo
            Invc.Hdr.IDt = Item.InvoiceDate

            Invc.Hdr.TNetA = Item.grp.Last.TotalNetAmount
            Invc.Hdr.TVatA = Invoice.TotalVATAmount
            Invc.Hdr.TGrossA = Invoice.TotalGrossAmount
            Invc.Hdr.ShA = Invoice.ShippingAmount
            Invc.Hdr.CoDA = Invoice.CashOnDeliveryAmount
            Invc.Hdr.CA = Invoice.CouponAmount
            Invc.Hdr.CN = Invoice.CompanyName
            Invc.Hdr.FN = Invoice.FirstName
            Invc.Hdr.FamN = Invoice.FamilyName
            Invc.Hdr.EM = Invoice.EMail
            Invc.Hdr.VatID = Invoice.VATID
            Invc.Hdr.C = Invoice.Country
            Invc.Hdr.DlC = Invoice.DeliveryCountry
            Invc.Hdr.TNo = Invoice.TrackingNumber
            Invc.Hdr.DL = Invoice.DocumentLink
            Invc.Hdr.PmDt = Invoice.PaymentDate
            Invc.Hdr.ShDt = Invoice.ShipmentDate

            Invc.Hdr.FS = Convert.ToInt32(Invoice.FactoringStatus)

            Dim PmI As New PmI With {.PTID = Invoice.PaymentTypeID, .PTN = Invoice.PaymentTypeName,
                                     .PTNo1 = Invoice.PaymentTransactionNo1, .PTNo2 = Invoice.PaymentTransactionNo2}

            Invc.PmIs.Add(PmI)
            For Each InvoicePosition As tabInvoicesRow In Item.grp
                Dim InvcPstn As New InvcPstn With
                        {
                            .DiC = InvoicePosition.DistributionCountry, .DiCeID = InvoicePosition.DistributionCenterID,
                            .ANo = InvoicePosition.ArticleNo, .ADes = InvoicePosition.ArticleDescription,
                            .AQ = InvoicePosition.ArticleQuantity, .ANetA = InvoicePosition.ArticleNetAmount,
                            .AVatP = InvoicePosition.ArticleVATPercent, .PosNetA = InvoicePosition.PositionTotalNetAmount,
                            .PosGrossA = InvoicePosition.PositionTotalGrossAmount
                        }
                Invc.InvcPstns.Add(InvcPstn)
            Next
            Container.Data.Add(Invc)
        Next
        Return Container
    End Function

    ''' <summary>
    ''' Exportiert die in PIXI vorhandenen Rechnungen in dei Datei im Format - NREI 1.0 - 
    ''' </summary>
    ''' <param name="DateFrom">Zeitraum von Rechnungsdatum (Invoice-Date)</param>
    ''' <param name="DateTo">Zeitraum bis Rechnungsdatum (Invoice-Date)</param>
    ''' <param name="FileName">REI-Datei [mit Verzeichnis], wohin das CSV-File exportiert werden soll</param>
    ''' <returns>Anzahl der verarbeiteten Rechnungen (nicht der Rechnungszeilen) in der REI-Datei</returns>
    ''' <exception cref="GetInvoicesException">Schwere Fehler beim Datenabruf, beim Transformieren der Daten und beim Zugriff auf den REI-Dateinamen.</exception>
    ''' <exception cref="ConnectionException">Fehler treten auf, wenn die Verbindung zur Pixi-Schnittstelle nicht hergestellt werden kann.</exception>
    Public Function GetInvoicesAsNreiFile(ByVal dateFrom As Date, ByVal dateTo As Date, ByVal fileName As String) As Integer
        Dim container As NreiContainer = GetInvoicesAsNreiContainer(dateFrom, dateTo)
        Dim invoiceCount As Integer = container.Data.Count
        WriteNreiFile(fileName, container)
        Return invoiceCount
    End Function

    Friend Function GetInvoicesAsNreiContainer(ByVal dateFrom As Date, ByVal dateTo As Date) As NreiContainer
        Dim Invoices As List(Of tabInvoicesRow) = GetInvoicesAsDataTable(dateFrom, dateTo)
        Dim container As NreiContainer = ConvertInvoiceRowsToNreiContainer(Invoices)
        Return container
    End Function

    Private Sub WriteNreiFile(ByVal nreiFilename As String, ByVal nreiContainer As NreiContainer)
        If nreiContainer IsNot Nothing Then

            If File.Exists(nreiFilename) Then
                File.Delete(nreiFilename)
            End If

            Dim NreiJsonSerializerSettings As New Newtonsoft.Json.JsonSerializerSettings With
                    {
                        .Formatting = Newtonsoft.Json.Formatting.Indented,
                        .NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore
                    }

            File.WriteAllText(nreiFilename, Newtonsoft.Json.JsonConvert.SerializeObject(nreiContainer, NreiJsonSerializerSettings), Encoding.UTF8)
        End If

    End Sub

    ''' <summary>
    ''' Gibt eine Zeile des Exportfiles zurück
    ''' </summary>
    ''' <param name="Invoice">Rechnungsdaten</param>
    ''' <param name="Mapping">Mapping von ixnovia zu PIXI</param>
    ''' <returns>formatierte Exportzeile</returns>
    Private Function GetdekodiStandardCSVLineFromInvoiceTableRow(ByVal Invoice As tabInvoicesRow, ByVal Mapping As Dictionary(Of String, String)) As String
        Dim sLine As String = ""
        For Each MappingPair As KeyValuePair(Of String, String) In Mapping
            Dim sField As String = ""
            Dim sColumnToGetValue As String = ""
            If (MappingPair.Value <> "") Then
                sColumnToGetValue = MappingPair.Value
                If Not Invoice.IsNull(sColumnToGetValue) Then
                    Select Case Invoice.Table.Columns(sColumnToGetValue).DataType
                        Case GetType(String), GetType(Integer)
                            sField = Invoice.Item(sColumnToGetValue).ToString()
                        Case GetType(DateTime)
                            sField = Format(Invoice.Item(sColumnToGetValue), "dd.MM.yyyy")
                        Case GetType(Decimal)
                            sField = Format(Invoice.Item(sColumnToGetValue), "0.00")
                        Case GetType(Integer), GetType(Long)
                            sField = Invoice.Item(sColumnToGetValue).ToString()
                        Case Else
                            Throw New ApplicationException("Unexpected datatype " & Invoice.Table.Columns(sColumnToGetValue).DataType.Name & " in Invoicetable. Datatype")
                    End Select
                End If
            Else
                sField = ""
                Select Case Invoice.Table.Columns(sColumnToGetValue).DataType
                    Case GetType(Decimal)
                        sField = "0,00"
                    Case GetType(Int32), GetType(Int64)
                        sField = "0"
                End Select
            End If
            If Invoice.Table.Columns(sColumnToGetValue).DataType Is GetType(String) Then
                sField = Chr(34) + sField + Chr(34)
            End If
            If sLine.Length > 0 Then
                sLine += vbTab
            End If
            sLine += sField
        Next

        Return sLine
    End Function

    ''' <summary>
    ''' Gibt den Header der CSV-Datei zurück. Die Spalten sind schon im Exportformat für PIXI angegeben
    ''' </summary>
    ''' <returns>Header der REI-Datei mit vbTab als Trennzeichen</returns>
    Private Function GetdekodiStandardCSVHeader() As String
        Dim sHeader As String = "ShopID;ShopName;OrderID;CustomerID;SubShopID;SubShopName;SubShopOrderID;CurrencyCode;DebtorNo;" +
                "InvoiceNo;InvoiceDate;" +
                "TotalNetAmount;TotalVATAmount;TotalGrossAmount;" +
                "ShippingAmount;" +
                "CashOnDeliveryAmount;" +
                "CouponAmount;" +
                "CompanyName;" +
                "FirstName;FamilyName;Email;VATID;" +
                "Country;DeliveryCountry;" +
                "TrackingNumber;" +
                "PaymentTypeID;PaymentTypeName;PaymentTransactionNo1;PaymentTransactionNo2;FactoringStatus;DocumentLink;" +
                "DistributionCountry;DistributionCenterID;NetAmount;VATPercent;GrossAmount;" +
                "ArticleNo;ArticleDescription;ArticleQuantity;" +
                "ArticleNetAmount;" +
                "ArticleRebatePercent;" +
                "ArticleVATPercent;" +
                "PositionTotalNetAmount;" +
                "PositionTotalGrossAmount"
        sHeader = sHeader.Replace(";", vbTab)
        Return sHeader
    End Function

    ''' <summary>
    ''' Bildet dtsPIXI.tabInvoices auf das Exportformat-CSV ab
    ''' </summary>
    ''' <returns>Dictionary (key=REI-Zeilenname, value=SpaltenName in DataTable/Klasse)</returns>
    Private Function GetTabledekodiStandardCSVMapping(ByVal Invoices As List(Of tabInvoicesRow)) As Dictionary(Of String, String)
        Dim Mapping As New Dictionary(Of String, String)
        Dim sColumns() As String = Split(GetdekodiStandardCSVHeader, vbTab)
        For Each sColumn As String In sColumns
            Dim sFieldname As String = sColumn
            Dim sTablename As String = sColumn
            Mapping.Add(sFieldname, sTablename)
        Next

        Return Mapping
    End Function

    ''' <summary>
    ''' Ruft die Rechnungsdaten von PIXI ab
    ''' </summary>
    ''' <param name="DateFrom">Zeitraum von Rechnungsdatum (Invoice-Date)</param>
    ''' <param name="DateTo">Zeitraum bis Rechnungsdatum  (Invoice-Date)</param>
    ''' <returns>Rückgabetabelle mit den Rücksendeinformationen</returns>
    ''' <exception cref="GetInvoicesException">Schwere Fehler beim Datenabruf, beim Transformieren der Daten und beim Zugriff auf den REI-Dateinamen.</exception>
    ''' <exception cref="ConnectionException">Fehler treten auf, wenn die Verbindung zur Pixi-Schnittstelle nicht hergestellt werden kann.</exception>
    Private Function GetInvoicesAsDataTable(ByVal DateFrom As Date, ByVal DateTo As Date) As List(Of tabInvoicesRow)
        Dim Invoices As New List(Of tabInvoicesRow)
        If Not IsInUnitTestMode Then
            Dim Date0 As Date
            If DateFrom = Date0 Then
                Throw New ArgumentException("Missing DateFrom")
            End If
            If DateTo = Date0 Then
                Throw New ArgumentException("MssingDateTo")
            End If
            If DateFrom.Date > DateTo.Date Then
                Throw New ArgumentException("DateFrom is not allowed to be greater than DateTo")
            End If
            If DateTo.Date >= Now.Date Then
                Throw New ArgumentException("Maximum value for DateTo is " + Now.AddDays(-1).Date.ToString)
            End If

            Dim PixiAPINamespace As String = TestConnection(_PixiApiUri, _UserName, _Password, _ConnectionTimeout, _Proxy)
            If _NexusPixiClient Is Nothing Then
                _NexusPixiClient = New Client()
            End If
            Try
                _NexusPixiClient.Connect(_PixiApiUri, PixiAPINamespace, _UserName, _Password, 100, 10, _Proxy)
            Catch ex As Exception
                Throw New ConnectionException("Error Connection PIXI-API. Url=" + _PixiApiUri.ToString() +
                                              " Namespace=" + PixiAPINamespace, ex)
            End Try
        End If
        Try
            Dim Invoicetable As New DataTable
            If IsInUnitTestMode Then
                Invoicetable.ReadXml("..\..\TestData\PIXI.XML")
            Else
                AddHandler _NexusPixiClient.ClientProgress, AddressOf NexusPixiClientClientProgressEventhandler
                Invoicetable = _NexusPixiClient.GetInvoices(DateFrom, DateTo, 1000, Client.OUTPUT_TYPE.TYPE_P2, "", _ShopID)
                RemoveHandler _NexusPixiClient.ClientProgress, AddressOf NexusPixiClientClientProgressEventhandler
            End If


            If Invoicetable IsNot Nothing AndAlso Invoicetable.Rows.Count > 0 Then
                Dim tabInvoices As tabInvoicesDataTable = TransformPIXIAPIInvoicesToInvoicesTable(Invoicetable)
                ReworkInvoicesDataTable(tabInvoices)
                tabInvoices.AcceptChanges()

                Dim SortedRows = From r In tabInvoices Order By r.OrderID, r.InvoiceDate, r.InvoiceNo, r.ID

                Invoices = SortedRows.ToList
                Invoicetable.Clear()
                Invoicetable.Dispose()
                Invoicetable = Nothing
            End If
        Catch ex As Exception
            If _NexusPixiClient IsNot Nothing Then
                RemoveHandler _NexusPixiClient.ClientProgress, AddressOf NexusPixiClientClientProgressEventhandler
            End If
            Throw New GetInvoicesException(ex.Message)
        End Try

        Return Invoices
    End Function

    ''' <summary>
    ''' Passt die Rechnungsdaten an. Wird ein Lieferkostenbetrag gefunden, wird er bei der ersten
    ''' Rechnungszeile als Versandkostenbetrag vernerkt.
    ''' Folgender Artikelsatz wird nicht in die Datei übertragen:
    ''' ArticleNo="SHPAMT" (nur für shopkosten)/"VHCR" (PIXI-Gutscheinembuchung)
    ''' VArticleDescription="Versandkosten"/"Gutschein"
    ''' ArticleRebatePercent=0
    ''' </summary>
    ''' <param name="Invoices"></param>
    Private Sub ReworkInvoicesDataTable(ByVal Invoices As tabInvoicesDataTable)
        Dim SortedRowsAsList = (From r In Invoices Order By r.ID, r.InvoiceNo, r.InvoiceDate).ToList

        Dim ActInvoiceNo As String = ""
        Dim ActInvoiceDate As Date = Nothing
        Dim NormalInvoicePositions As New List(Of tabInvoicesRow)

        For Each InvoicePosition As tabInvoicesRow In SortedRowsAsList
            If ActInvoiceNo <> InvoicePosition.InvoiceNo OrElse ActInvoiceDate <> InvoicePosition.InvoiceDate Then
                If NormalInvoicePositions.Count > 0 Then
                    ReworkInvoiceChangigAmounts(NormalInvoicePositions)
                End If
                NormalInvoicePositions.Clear()
                ActInvoiceNo = InvoicePosition.InvoiceNo
                ActInvoiceDate = InvoicePosition.InvoiceDate
            End If

            NormalInvoicePositions.Add(InvoicePosition)

        Next

        If NormalInvoicePositions.Count > 0 Then
            ReworkInvoiceChangigAmounts(NormalInvoicePositions)
        End If
    End Sub

    Private Sub ReworkInvoiceChangigAmounts(ByVal InvoiceRows As List(Of tabInvoicesRow))
        If InvoiceRows IsNot Nothing AndAlso InvoiceRows.Count > 0 Then
            Dim FirstRowID As Integer = InvoiceRows(0).ID
            Dim ShippingAmount As Decimal = 0
            Dim CouponAmount As Decimal = 0
            Dim FirstRowToBeDeletedByShipping As Boolean = False
            Dim InvoiceRowsToBeDeleted As New List(Of tabInvoicesRow)
            For Each InvoiceRow As tabInvoicesRow In InvoiceRows
                Dim RowToBeIgnored As Boolean = False
                If (InvoiceRow.ArticleNo = "SHPAMT") AndAlso (InvoiceRow.ArticleDescription = "Versandkosten") Then
                    ShippingAmount += InvoiceRow.PositionTotalGrossAmount
                    If InvoiceRow.ID = FirstRowID Then
                        FirstRowToBeDeletedByShipping = True
                    End If
                    RowToBeIgnored = True
                End If
                If (InvoiceRow.ArticleNo = "VHCR") AndAlso (InvoiceRow.ArticleDescription = "Gutscheinsumme") Then
                    CouponAmount += InvoiceRow.PositionTotalGrossAmount
                    If InvoiceRow.ID = FirstRowID Then
                        FirstRowToBeDeletedByShipping = True
                    End If
                    RowToBeIgnored = True
                End If
                If RowToBeIgnored Then
                    If InvoiceRow.ArticleVATPercent <> 0 Then
                        Throw New ApplicationException(String.Format(
                            "ReworkInvoiceChangigAmounts(): Invoicechangingamount with VAT " +
                            "(InvoiceNo {0}, {1})", InvoiceRow.InvoiceNo, InvoiceRow.ArticleDescription))
                    End If
                    InvoiceRowsToBeDeleted.Add(InvoiceRow)
                End If
            Next

            If InvoiceRowsToBeDeleted.Count > 0 Then
                If FirstRowToBeDeletedByShipping Then
                    With InvoiceRows(0)
                        .ArticleNo = ""
                        .ArticleDescription = ""
                        .ArticleRebatePercent = 0
                        .ArticleVATPercent = 0
                        .PositionTotalNetAmount = 0
                        .PositionTotalGrossAmount = 0
                        .AcceptChanges()
                    End With
                End If

                With InvoiceRows(0)
                    If ShippingAmount <> 0 Then
                        If (.ShippingAmount <> 0) AndAlso (.ShippingAmount <> ShippingAmount) Then
                            Throw New ApplicationException(
                                String.Format(
                                    "ReworkInvoiceChangigAmounts(): Inconsistent values for ShippingAmount" +
                                    " (InvoiceNo {0})", InvoiceRows(0).InvoiceNo))

                        End If
                        .ShippingAmount = ShippingAmount
                    End If
                    If CouponAmount <> 0 Then
                        .CouponAmount = CouponAmount
                    End If
                End With

                For Each InvoiceRow As tabInvoicesRow In InvoiceRowsToBeDeleted
                    If InvoiceRow.ID <> FirstRowID Then
                        InvoiceRow.Delete()
                    End If
                Next

            End If

        End If

    End Sub


    ''' <summary>
    ''' Wandelt die DataTable für die Daten von PIXI in Dataables von ixnovia um
    ''' </summary>
    ''' <param name="dtPIXIAPIInvoices">DataTable der Rechnungen von PIXI</param>
    ''' <returns>Rückgabetabelle mit den Rücksendeinformationen</returns>
    ''' <exception cref="DataTableTransformingException">Fehler tritt auf, wenn eine gültige DataTable von PIXI-API-RückgabeTable nicht in ixnovia-Systemübergabe-Datatable umgewandelt
    ''' werden konnte</exception>
    Private Function TransformPIXIAPIInvoicesToInvoicesTable(dtPIXIAPIInvoices As DataTable) _
            As tabInvoicesDataTable
        Dim tabInvoices As tabInvoicesDataTable = Nothing
        Dim LastInvoiceImported As String = ""
        Dim LineNo As Integer = 0
        Dim EmptyDate As Date = Nothing
        If ((dtPIXIAPIInvoices IsNot Nothing) AndAlso (dtPIXIAPIInvoices.Rows.Count > 0)) Then
            tabInvoices = New tabInvoicesDataTable
            For Each r As DataRow In dtPIXIAPIInvoices.Rows
                Try
                    For c As Integer = 0 To dtPIXIAPIInvoices.Columns.Count - 1
                        Dim col As DataColumn = dtPIXIAPIInvoices.Columns(c)
                        If r.IsNull(c) Then
                            Select Case col.DataType
                                Case GetType(String)
                                    r.Item(c) = ""
                                Case GetType(Boolean)
                                    r.Item(c) = False
                                Case GetType(Integer), GetType(Long), GetType(Decimal), GetType(Double)
                                    r.Item(c) = 0
                                Case GetType(DateTime)
                                    r.Item(c) = EmptyDate
                                Case Else
                                    Throw New ApplicationException("Unhandled Pixi-Datatype while DBNull-Value Clearing detected")
                            End Select
                        End If
                    Next

                    LineNo += 1
                    LastInvoiceImported = "Fehler beim Umandlung Rechnung-Nr.:" + _
                                r("InvoiceNo").ToString().Trim() + ", Order-ID " + _
                                r("OrderID").ToString() + ", Zeile-Nr. " + LineNo.ToString()
                    Dim tabInvoice As tabInvoicesRow = tabInvoices.NewtabInvoicesRow
                    tabInvoice.FactoringStatus = 0
                    tabInvoice.ArticleRebatePercent = 0
                    tabInvoice.CouponAmount = 0
                    tabInvoice.NetAmount = 0
                    tabInvoice.VATPercent = 0
                    tabInvoice.GrossAmount = 0
                    'Datenmapping
                    tabInvoice.ShippingAmount = CType(r("ShippingAmount"), Decimal)
                    tabInvoice.ShopID = r("ShopID").ToString().Trim()
                    tabInvoice.ShopName = r("ShopName").ToString().Trim()
                    tabInvoice.OrderID = r("OrderID").ToString().Trim()
                    tabInvoice.CustomerID = r("CustomerID").ToString().Trim()
                    tabInvoice.SubShopID = r("SubShopID").ToString().Trim()
                    tabInvoice.SubShopName = r("SubShopName").ToString().Trim()
                    tabInvoice.SubShopOrderID = r("SubShopOrderID").ToString().Trim()
                    tabInvoice.CurrencyCode = r("CurrencyCode").ToString().Trim()
                    tabInvoice.DebtorNo = CType(r("DebtorNo").ToString().Trim(), Integer)
                    tabInvoice.InvoiceNo = r("InvoiceNo").ToString().Trim()
                    tabInvoice.InvoiceDate = CType(r("InvoiceDate"), Date)
                    tabInvoice.TotalNetAmount = CType(r("TotalNetAmount"), Decimal)

                    tabInvoice.TotalVATAmount = CType(r("TotalVATAmount"), Decimal)
                    tabInvoice.TotalGrossAmount = CType(r("TotalGrossAmount"), Decimal)
                    tabInvoice.CashOnDeliveryAmount = CType(r("CashOnDeliveryAmount"), Decimal)
                    tabInvoice.CompanyName = r("CompanyName").ToString.Trim
                    tabInvoice.FirstName = r("FirstName").ToString.Trim
                    tabInvoice.FamilyName = r("FamilyName").ToString.Trim
                    tabInvoice.EMail = r("EMail").ToString.Trim
                    tabInvoice.VATID = r("VATID").ToString.Trim
                    tabInvoice.Country = r("Country").ToString.Trim
                    tabInvoice.DeliveryCountry = r("DeliveryCountry").ToString.Trim
                    tabInvoice.TrackingNumber = r("TrackingNumber").ToString.Trim
                    tabInvoice.DistributionCountry = r("DistributionCountry").ToString.Trim
                    tabInvoice.PaymentDate = CType(r("PaymentDate"), Date)
                    tabInvoice.ShipmentDate = CType(r("ShipmentDate"), Date)
                    tabInvoice.DistributionCenterID = r("DistributionCenterID").ToString.Trim
                    tabInvoice.PaymentTypeID = r("PaymentTypeID").ToString.Trim
                    tabInvoice.PaymentTypeName = r("PaymentTypeName").ToString.Trim
                    tabInvoice.PaymentTransactionNo1 = r("PaymentTransactionNo1").ToString.Trim
                    tabInvoice.PaymentTransactionNo2 = r("PaymentTransactionNo2").ToString.Trim
                    tabInvoice.DocumentLink = r("DocumentLink").ToString.Trim
                    tabInvoice.ArticleNo = r("ArticleNo").ToString.Trim
                    tabInvoice.ArticleDescription = r("ArticleDescription").ToString.Trim
                    tabInvoice.ArticleQuantity = CType(r("ArticleQuantity"), Decimal)
                    tabInvoice.ArticleNetAmount = CType(r("ArticleNetAmount"), Decimal)
                    tabInvoice.ArticleVATPercent = CType(r("ArticleVATPercent"), Decimal)
                    tabInvoice.PositionTotalNetAmount = CType(r("PositionTotalNetAmount"), Decimal)
                    tabInvoice.PositionTotalGrossAmount = CType(r("PositionTotalGrossAmount"), Decimal)
                    If UseSubShopOrderIDAsOrderID Then
                        tabInvoice.OrderID = tabInvoice.SubShopOrderID
                        tabInvoice.SubShopOrderID = ""
                    End If
                    tabInvoices.AddtabInvoicesRow(tabInvoice)
                    tabInvoice.AcceptChanges()
                Catch ex As Exception
                    If LastInvoiceImported <> "" Then
                        'Reale Programmierfehler werden ignoriert und mit normaler Fehlermeldung zurückgegeben
                        Throw New DataTableTransformingException(LastInvoiceImported + vbCrLf + ex.Message)
                    Else
                        Throw
                    End If
                End Try
            Next
        End If

        Return tabInvoices
    End Function

    ''' <summary>
    ''' Enkodiert einen Text mit dem RijndaelAlgorithmus
    ''' </summary>
    ''' <param name="key">Schlüssel</param>
    ''' <param name="TextToEncrypt">Text, der enkodiert werden soll</param>
    ''' <returns>Enkodierter Text</returns>
    Private Function EncryptString(ByVal key() As Byte, ByVal TextToEncrypt As String) As String
        Dim sEncrypted As String = ""

        Dim oRijndaelCSP As New RijndaelManaged
        Dim oMD5CSP As New MD5CryptoServiceProvider
        Dim abytClearPassword() As Byte
        Dim abytIV() As Byte
        Dim MemoryStream As MemoryStream
        Dim CryptoStream As CryptoStream

        oMD5CSP.Clear()
        oRijndaelCSP.Key = key
        oRijndaelCSP.GenerateIV()
        abytIV = oRijndaelCSP.IV

        MemoryStream = New MemoryStream()
        MemoryStream.Write(abytIV, 0, abytIV.Length)
        CryptoStream = New CryptoStream(MemoryStream, oRijndaelCSP.CreateEncryptor(),
                                         CryptoStreamMode.Write)
        abytClearPassword = Encoding.UTF8.GetBytes(TextToEncrypt)
        CryptoStream.Write(abytClearPassword, 0, abytClearPassword.Length)
        CryptoStream.FlushFinalBlock()
        sEncrypted = Convert.ToBase64String(MemoryStream.ToArray())
        MemoryStream.Close()
        CryptoStream.Close()
        oRijndaelCSP.Clear()

        MemoryStream.Dispose()
        CryptoStream.Dispose()

        Return sEncrypted
    End Function

#Region "Hilfsmethoden"

    Private Sub NexusPixiClientClientProgressEventhandler(ByVal sender As Object, ByVal e As ClientProgressEventArgs)
        Dim Cancel As Boolean = False
        Dim ConnectorProgressArgs As New ConnectorProgressArgs(e.Start, e.End, e.CurrentDate, e.Duration, e.EstimatedTotal, e.Remaining, _
                                                                e.DaysTotal, e.DaysDone, e.DaysRemaining, e.Percentage, Cancel)
        RaiseEvent ConnectorProgress(Me, ConnectorProgressArgs)
        If ConnectorProgressArgs.Cancel Then
            e.Cancel = True
        End If
    End Sub

    Private Shared Sub CheckPixiAPIUrl(ByVal PixiApiUrl As Uri)
        If (PixiApiUrl Is Nothing) OrElse (PixiApiUrl.ToString.Trim.Length = 0) Then
            Throw New ArgumentException("Invalid Pixi-Api-Url")
        End If
    End Sub

    Private Shared Sub CheckUserName(ByVal UserName As String)
        If (UserName Is Nothing) OrElse (UserName.Trim.Length = 0) Then
            Throw New ArgumentException("Missing Username for Authentication to Pixi-API")
        End If
    End Sub

    Private Shared Sub CheckPassword(ByVal Password As String)
        If (Password Is Nothing) OrElse (Password.Trim.Length = 0) Then
            Throw New ArgumentException("Missing Password for Authenication to Pixi-API")
        End If
    End Sub

    Private Shared Sub CheckConnectionTimout(ByVal ConnectionTimeout As Integer)
        If (ConnectionTimeout < 5) Then
            Throw New ArgumentException("Minimumvalue for connection-timeout Is 5 seconds)")
        End If
    End Sub

#End Region

#End Region

#Region "IDisposabel Support"

    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
            End If
        End If
        Me.disposedValue = True
    End Sub

#Region "IDisposable Support"
    ' Dieser Code wird vom Visual Basic-Compiler hinzugefügt, um das Objekt ordnungsgemäß zu implementieren.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Ändern Sie diesen Code nicht. Fügen Sie oben eine Bereinigungsanweisung in der Dispose(disposing As Boolean)-Anweisung ein.
        Dispose(True)
    End Sub
#End Region

#End Region

End Class
