Imports System.Text

''' <summary>
''' GetQuery picks one of four version methods. Each newer method writes only the queries that
''' changed for its version range and hands the rest to the method for the previous range.
''' </summary>
Friend Class QueryProvider

    ''' <summary>
    ''' Created in the constructor before its first use, then read by GetQuery for every range test.
    ''' The comparer keeps no state between calls, so each Compare splits and converts both strings
    ''' again. One GetQuery call parses the stored version up to eight times, once for each Compare
    ''' that AndAlso actually reaches. The same string has already parsed once in the constructor,
    ''' so these later calls do not throw for a version that got through construction.
    ''' </summary>
    Private _JTLDatabaseVersionComparer As JTLDataBaseVersionComparer = Nothing
    Private _JTLDataBaseVersion As String = ""
    ''' <summary>
    ''' Only GetSelectForOrderAttributes_168 reads this value, to decide whether the order-attribute
    ''' column is selected.
    ''' </summary>
    Private _SqlServerVersion As String = ""

    ' Ab diesem Stichtag gilt die neue VatID/UstID-Logik
    Private _keyDateForNewVatIDLogic As New Date(2024, 9, 1)

    ''' <summary>
    ''' Filled once by the constructor and only read afterwards. String.Join turns it into the NOT
    ''' IN list each time the ExternalDocumentsNreiHeader query is built, so the list is read when a
    ''' query is requested, not at construction. The external position, payment and tracking queries
    ''' never read it.
    ''' </summary>
    Private _ExternalDocTypesToIgnore As List(Of Integer)
    ''' <summary>
    ''' Set once in the constructor and never changed. GetQuery itself does not look at it. For
    ''' versions below 1.10.8 an external-document query type falls into the Case Else of the 1.6.8
    ''' or 1.6.30 method and throws an ApplicationException. A caller can therefore test
    ''' SupportsExternalDocuments up front and skip those query types, instead of learning about the
    ''' missing support from that exception.
    ''' </summary>
    Private _SupportsExternalDocuments As Boolean

    ''' <summary>
    ''' Takes both versions as plain text, and only the database version is checked here, through
    ''' the Compare call at the end. The SQL Server version is stored unparsed and first goes
    ''' through Version.Parse when a payment-info query embeds GetSelectForOrderAttributes_168. A
    ''' value without a minor part, such as "14", therefore fails with an ArgumentException on the
    ''' first such GetQuery call, not here. Queries without the attribute fragment never parse it at
    ''' all.
    ''' </summary>
    Friend Sub New(jTLDataBaseVersion As String, sqlServerVersion As String)
        ' Stored before the comparison at the end of the constructor, which reads this field.
        ' Nothing else in the class writes it afterwards.
        _JTLDataBaseVersion = jTLDataBaseVersion
        _SqlServerVersion = sqlServerVersion
        ' GetExternalDocTypesToIgnore reads no field, so its place among these assignments does
        ' not matter. It returns a new list on every call, so this object holds the only reference
        ' to the instance stored here, and no other code in the class adds to it.
        _ExternalDocTypesToIgnore = GetExternalDocTypesToIgnore()
        ' The comparer has no fields and no constructor logic, so this one instance serves every
        ' Compare call of this object.
        _JTLDatabaseVersionComparer = New JTLDataBaseVersionComparer
        ' The constructor already parses the version, so a malformed version string throws here
        ' rather than at the first GetQuery call. The comparer has to be created before this line.
        ' 1.10.8 is also the lowest version for which GetQuery reaches a method with
        ' external-document queries.
        _SupportsExternalDocuments = _JTLDatabaseVersionComparer.Compare(_JTLDataBaseVersion, "1.10.8") >= 0
    End Sub

    ''' <summary>
    ''' The values are pasted into the external-document header SQL as NOT IN (...), so the list
    ''' must hold at least one integer. It is read once, in the constructor.
    ''' </summary>
    Private Function GetExternalDocTypesToIgnore() As List(Of Integer)

        ' A new list is created on each call. Each Add here lengthens the NOT IN list of the
        ' external header query: adding 5 next to 2 would make String.Join produce "2, 5" and the
        ' filter NOT IN (2, 5). Only integers are added, so the joined text holds nothing but
        ' digits, commas and spaces.
        Dim result As New List(Of Integer)

        ' Diese Belegtypen sollen, obwohl sie prinzipiell in den SQL-Statements vorkommen, in
        ' den NREI-Dateien aktuell nicht ausgewertet werden.
        result.Add(2)

        Return result
    End Function

    ''' <summary>
    ''' In der JTL-Datenbank können externe Belege (auch Fremdbelege genannt) vorhanden sein. 
    ''' Diese Belege werden nicht in der JTL-Wawi angezeigt, befinden sich aber in der JTL-Datenbank. 
    ''' Es handelt sind um Belege von einem anderen System, die von der JTL-Wawi aus 
    ''' der JTL-Datenbank erfasst wurden.
    ''' Die Möglichkeit muss beim Abruf berücksichtigt werden, um kein Doppeldateien mit 
    ''' Belegdaten zu bekommen.
    ''' </summary>
    Friend ReadOnly Property SupportsExternalDocuments As Boolean
        Get
            ' Returns the flag cached by the constructor instead of comparing again. The
            ' comparison behind it is numeric per part, so "1.9.20" gives False even though it
            ' sorts after "1.10.8" as plain text: the majors are equal, minor 9 is below 10, and
            ' Compare returns -1. "2.0.0" gives True through the major part alone. "1.10.8" itself
            ' gives True, because Compare returns 0.
            Return _SupportsExternalDocuments
        End Get
    End Property

    ''' <summary>
    ''' Returns the SQL text and its parameter list for one query type, chosen by the database
    ''' version given to the constructor. A type that no method handles ends in the
    ''' ApplicationException of a Case Else.
    ''' </summary>
    Friend Function GetQuery(QueryType As QueryTypes) As GetQueryResult
        ' Replaced by whichever branch matches. The four branches test adjacent ranges, so at most
        ' one of them assigns this. The instance created here would be returned only if no branch
        ' ran, and the test after the branches throws before that could happen.
        Dim gqReturn As New GetQueryResult
        Dim bFound As Boolean = False
        ' The "= -1" test works only because Compare returns exactly -1, 0 or 1. Versions below
        ' 1.6.8 throw before any branch is tried.
        If _JTLDatabaseVersionComparer.Compare(_JTLDataBaseVersion, "1.6.8") = -1 Then
            ' Reached for any version below 1.6.8. For example, with "1.5.40" the majors are equal
            ' and minor 5 is below 6, so Compare returns -1. A version that cannot be parsed never
            ' gets this far, because the constructor's own Compare call has already thrown the
            ' comparer's conversion or index exception.
            Throw New ApplicationException("Query für JTL-Version " & _JTLDataBaseVersion & " konnte nicht ermittelt werden. JTL-Wawi Versionen kleiner als 1.6.8 werden nicht mehr unterstützt")
        End If
        ' Each branch covers a half-open range [lower, upper). So 1.6.30 goes to the 1.6.30
        ' method, and every version from 1.6.8 up matches exactly one branch.
        If _JTLDatabaseVersionComparer.Compare(_JTLDataBaseVersion, "1.6.8") >= 0 AndAlso _JTLDatabaseVersionComparer.Compare(_JTLDataBaseVersion, "1.6.30") = -1 Then
            ' For "1.6.8" the first Compare returns 0, and the second compares build 8 with build
            ' 30 and returns -1, so this method is chosen. "1.6.29" also lands here, while
            ' "1.6.30" does not, because its second Compare returns 0. In this range GetQuery
            ' calls the 1.6.8 method directly, so every type that method does not list throws with
            ' that method's own message.
            gqReturn = GetQuery_EqualOrGreater_1_6_8_AndLess_1_6_30(QueryType)
            ' The flag, not the order of the If blocks, tells the check after the branches that
            ' some range matched.
            bFound = True
        End If
        If _JTLDatabaseVersionComparer.Compare(_JTLDataBaseVersion, "1.6.30") >= 0 AndAlso _JTLDatabaseVersionComparer.Compare(_JTLDataBaseVersion, "1.10.8") < 0 Then
            ' Covers, for example, "1.7.0" and "1.10.7". "1.10.7" against "1.10.8" differs only in
            ' the build, 7 below 8, so the upper test passes. The chosen method builds only the
            ' invoice header itself and passes the other listed types down to the 1.6.8 method, so
            ' both methods may run for one GetQuery call.
            gqReturn = GetQuery_EqualOrGreater_1_6_30_AndLess_1_10_8(QueryType)
            bFound = True
        End If
        If _JTLDatabaseVersionComparer.Compare(_JTLDataBaseVersion, "1.10.8") >= 0 AndAlso _JTLDatabaseVersionComparer.Compare(_JTLDataBaseVersion, "2.1.0") < 0 Then
            ' Covers "1.10.8" up to every 2.0.x build. "2.0.99" against "2.1.0" has equal majors
            ' and minor 0 below 1, so it lands here even though its build number is the larger
            ' one. The build is consulted only when major and minor are both equal.
            gqReturn = GetQuery_EqualOrGreater_1_10_8_AndLess_2_1_0(QueryType)
            bFound = True
        End If
        If _JTLDatabaseVersionComparer.Compare(_JTLDataBaseVersion, "2.1.0") >= 0 Then
            ' This branch has no upper bound, so any newer version, such as "3.0.0", uses the
            ' 2.1.0 queries. A new range needs its lower bound added here as this branch's upper
            ' bound. Otherwise two branches would match, and because each branch overwrites
            ' gqReturn and none stops the chain, the later If would win.
            gqReturn = GetQuery_EqualOrGreater_2_1_0(QueryType)
            bFound = True
        End If

        If Not bFound Then
            ' Quotes the raw version string, so the message shows exactly what the constructor
            ' received rather than the parsed numbers.
            Throw New ApplicationException("Query für JTL-Version " & _JTLDataBaseVersion & " konnte nicht ermittelt werden.")
        End If
        ' Exceptions from inside the version methods, such as the unsupported-format and
        ' unhandled-type ones, are not caught here. They reach the caller unchanged, with the name
        ' of the method that threw in their message.
        Return gqReturn
    End Function

#Region "Rechnungsabruf: GetQuery_EqualOrGreater_1_6_8_AndLess_1_6_30"

    ''' <summary>
    ''' Hinweis 1: Das Query für NREI-Rechnungsdateien muss sehr performant sein.
    ''' Die durchzuführenden Zugriffe und Tabellen-Joins 
    ''' dürfen keine Festplattenzugriffe erzeugen.
    ''' Achten Sie bei neu hinzugefügten Index-Zugriffe (z.B. JOINS oder WHERE-Bedingungen)
    ''' darauf, dass diese auch Indizes besitzen. Vorhandene Indizes können Sie in der 
    ''' Management Studio unterhalb der jeweiligen Tabelle einsehen.
    ''' </summary>
    Friend Function GetQuery_EqualOrGreater_1_6_8_AndLess_1_6_30(queryType As QueryTypes) As GetQueryResult
        ' A placeholder. Every path through this method that does not throw replaces it with the
        ' object built after End Select.
        Dim result As New GetQueryResult
        Dim bFound As Boolean = False
        ' Every Case in this method that does not throw assigns this, so a result returned from
        ' here never carries the initial empty text.
        Dim sqlQuery As String = ""
        ' Entries are added in the order each Case lists them. Companies adds none, so its result
        ' carries an empty list rather than Nothing.
        Dim queryParams As New List(Of QueryParams)

        ' Dispatches on the query type only. The version range was settled by GetQuery, or by a
        ' newer method that forwarded here. The SQL in this method therefore has to run on every
        ' version from 1.6.8 upward for the types that the newer methods pass down unchanged.
        Select Case queryType

            Case QueryTypes.InvoicesForOneCompany, QueryTypes.CreditNotesForOneCompany, QueryTypes.InvoicePayments
                ' These formats throw instead of returning an empty query. The newer methods hand
                ' these types down to here, so they fail for every supported version.
                Throw New ApplicationException("QueryProvider.GetQuery_EqualOrGreater_1_6_8(): Abruf im CSV-Format wird ab JTL 1.6.0 nicht mehr unterstützt." & vbCrLf & _
                                               "Bitte verwenden Sie den Abruf im NREI-Format.")

            ' Selects by invoice key range instead of by date or company, so which invoices are
            ' covered depends only on the two keys passed in. With the minimum above the maximum,
            ' BETWEEN matches nothing and the result is empty rather than an error. The same query
            ' serves every supported version, because all newer methods forward this type.
            Case QueryTypes.TrackingNumbers
                ' BETWEEN includes both bounds. Each tracking code gives its own row, so an
                ' invoice with several shipments gives several rows, ordered by kRechnung. Rows
                ' with an empty cIdentCode are dropped. Only invoices linked through
                ' tAuftragRechnung to an order with delivery notes appear.
                sqlQuery = "SELECT tRechnung.kRechnung AS OrderPrimaryKey, tVersand.cIdentCode AS TrackingNumber " & _
                    "FROM Rechnung.tRechnung " & _
                    "JOIN Verkauf.tAuftragRechnung ON tAuftragRechnung.kRechnung = tRechnung.kRechnung " & _
                    "JOIN dbo.tLieferschein ON tLieferschein.kBestellung = tAuftragRechnung.kAuftrag " & _
                    "JOIN dbo.tVersand ON tLieferschein.kLieferschein = tVersand.kLieferschein " & _
                    "WHERE tRechnung.kRechnung BETWEEN @MinOrderPrimaryKey And @MaxOrderPrimaryKey " & _
                    " AND tVersand.cIdentCode <> '' " & _
                    "ORDER BY tRechnung.kRechnung"
                ' The SQL uses @MinOrderPrimaryKey and @MaxOrderPrimaryKey, the same names as
                ' these two entries, and it needs both bounds.
                queryParams.Add(JTL.Connector.QueryParams.MinOrderPrimaryKey)
                queryParams.Add(JTL.Connector.QueryParams.MaxOrderPrimaryKey)

            ' Reads every row of dbo.tfirma without a filter, sorted by name. The JTLCompanyID
            ' values it returns are the kFirma keys that the NREI queries look for in @CompanyIDs,
            ' so a caller can build that comma list from this result.
            Case QueryTypes.Companies
                ' Takes no parameters, so NeededParams stays empty.
                sqlQuery = "SELECT kFirma as JTLCompanyID, cName as JTLCompanyName, cOrt as JTLCompanyCity FROM dbo.tfirma ORDER BY cName"

            ' Rows are sorted by shop, customer, order number, invoice number and date. Invoices
            ' without an order have a NULL kShop and a NULL order number, and SQL Server sorts
            ' NULLs first in ascending order. Those invoices therefore come before all invoices
            ' that have an order.
            Case QueryTypes.InvoicesNreiHeader
                ' The SQL refers to these as @DateFrom, @DateTo and @CompanyIDs, so the caller has
                ' to bind them under those names. The date range is half-open (>= @DateFrom, <
                ' @DateTo); to include a whole day, pass the next day's midnight as @DateTo.
                ' @CompanyIDs is matched with LIKE '%,' + kFirma + ',%', so it must be a comma
                ' list with a comma at both ends. ",1,3," selects companies 1 and 3, "1,3" selects
                ' neither, and ",13," does not select 3.
                queryParams.Add(JTL.Connector.QueryParams.InvoiceDateFrom)
                ' Every date-filtered NREI query in this class adds the same three entries in the
                ' same order: date from, date to, then company list, whatever table it filters.
                queryParams.Add(JTL.Connector.QueryParams.InvoiceDateTo)
                ' Some header columns are fixed or derived rather than read. CouponAmount and
                ' ShippingAmount are the constant 0.0, IsNet is 1 only when nSteuereinstellung
                ' equals 20, and CustomerID is the customer key as text. FirstName reads only the
                ' order's billing address and has no fallback to the fallback order row. It is
                ' therefore NULL for invoices without an order, while FamilyName and the other
                ' address columns fall back.
                queryParams.Add(JTL.Connector.QueryParams.CompanyIDs)

                ' The order is picked as MAX(kAuftrag) over the invoice's positions, so each
                ' invoice gives at most one header row even when its positions belong to several
                ' orders. When no order is found, the address fields fall back to the
                ' pf_amazon_bestellung row whose cOrderId equals the invoice's external order
                ' number. TOP 1 there and in tAdresse2, plus the grouping in Versandinfo, keep one
                ' row per invoice. tAdresse2 is the customer's nTyp 1 address: highest nStandard
                ' first, then highest kAdresse. Currency is trimmed, upper-cased, and "US-DOLLAR"
                ' becomes "USD", so "us-dollar " gives "USD". ShippingDate is the earliest
                ' dVersendet across the order's delivery notes.
                sqlQuery = "SELECT
tRechnung.kRechnung                                     AS docId,           -- DB-Key der Rechnung                     
    -- wird nicht selektiert                            AS -                -- ID                                      
    -- wird nicht selektiert                            AS -                -- ImportID                                
    -- wird nicht selektiert                            AS -                -- ImportItemInformation                   
    -- wird nicht selektiert                            AS -                -- WebObjectMappingID                      
    -- wird nicht selektiert                            AS -                -- WebSubObjectMappingID                   
    -- wird nicht selektiert                            AS -                -- BookingStateID                          
    -- wird nicht selektiert                            AS -                -- BookingStateRemarks                     
    -- wird nicht selektiert                            AS Hdr_APmtA        -- AdditionalPaymentAmount                 
    -- wird nicht selektiert                            AS Hdr_APmtAEUR     -- AdditionalPaymentAmountEUR              
    -- wird nicht selektiert                            AS -                -- AncillaryServicesVATRate                
    -- wird nicht selektiert                            AS Hdr_CoDa         -- CashOnDeliveryAmount                    
    -- wird nicht selektiert                            AS Hdr_CoDaEUR      -- CashOnDeliveryAmountEUR                 
CASE WHEN vAuftrag.kAuftrag IS NULL                                                                                    
  THEN amazonBestellung2.cBuyerCompanyName                                                                             
  ELSE vAuftragRechnungsadresse.cFirma                                                                                 
END                                                     AS Hdr_CN,          -- CompanyName                             
CASE WHEN vAuftrag.kAuftrag IS NULL                                                                                    
  THEN amazonBestellung2.cBillCountry                                                                                  
  ELSE vAuftragRechnungsadresse.cISO                                                                                   
END                                                     AS Hdr_C,           -- Country                                 
0.0                                                     AS Hdr_CA,          -- CouponAmount                            
    -- wird nicht selektiert                            AS Hdr_CAEur,       -- CouponAmountEUR                         
REPLACE(UPPER(RTRIM(tRechnung.cWaehrung)), 'US-DOLLAR', 'USD') AS Hdr_CC,   -- Currency                                
tKundenGruppe.cName                                     AS Hdr_CGrp,        -- CustomerGroup                           
CONVERT(NVARCHAR, tRechnung.kKunde)                     AS Hdr_CID,         -- CustomerID                              
AuftragRechnungsadresseKunde.cKundenNr                  AS Hdr_CNo,         -- CustomerNo                              
CASE WHEN vAuftrag.kAuftrag IS NULL                                                                                    
  THEN amazonBestellung2.cBillCity                                                                                     
  ELSE vAuftragRechnungsadresse.cOrt                                                                                   
END                                                     AS Hdr_City,        -- City                                    
tKunde.nDebitorennr                                     AS Hdr_DN,          -- DebtorNo                                
CASE WHEN vAuftrag.kAuftrag IS NULL                                                                                    
  THEN amazonBestellung2.cShipCountry                                                                                  
  ELSE vAuftragLieferadresse.cISO                                                                                      
END                                                     AS Hdr_DlC,         -- DeliveryCountry                         
CASE WHEN vAuftrag.kAuftrag IS NULL                                                                                    
  THEN amazonBestellung2.cShipCity                                                                                     
  ELSE vAuftragLieferadresse.cOrt                                                                                      
END                                                     AS Hdr_DlCt,        -- DeliveryCity                            
CASE WHEN vAuftrag.kAuftrag IS NULL                                                                                    
  THEN CONVERT(DATE, amazonBestellung2.dEarliestDeliveryAt)                                                            
  ELSE CONVERT(DATE, vAuftrag.dVoraussichtlichesLieferdatum)                                                           
END                                                     AS Hdr_DlDt,        -- DeliveryDate                            
CASE WHEN vAuftrag.kAuftrag IS NULL                                                                                    
  THEN amazonBestellung2.cShipPostalCode                                                                               
  ELSE vAuftragLieferadresse.cPLZ                                                                                      
END                                                     AS Hdr_DlZ,         -- DeliveryZIP                             
    -- wird nicht selektiert                            AS Hdr_DL,          -- DocumentLink                            
10                                                      AS Hdr_DT,          -- Document Type; 10 = Rechnung            
tKunde.cEbayName                                        AS Hdr_EbNm,        -- EbayName                                
vAuftrag.cVerwendungszweck                              AS Hdr_EbPmtID,     -- EbayPaymentID                           
CASE WHEN vAuftrag.kAuftrag IS NULL                                                                                    
  THEN amazonBestellung2.cBuyerEmail                                                                                   
  ELSE vAuftragRechnungsadresse.cMail                                                                                  
END                                                     AS Hdr_EM,          -- EMail                                   
CASE WHEN vAuftrag.kAuftrag IS NULL                                                                                    
  THEN amazonBestellung2.cBuyerName                                                                                    
  ELSE vAuftragRechnungsadresse.cName                                                                                  
END                                                     AS Hdr_FamN,        -- FamiliyName                             
tRechnung.fWaehrungsfaktor                                        AS Hdr_FCExR,       -- ForeignCurrencyExchangeRate   
vAuftragRechnungsadresse.cVorname                       AS Hdr_FN,          -- FirstName                               
    -- wird nicht selektiert                            AS Hdr_FS,          -- FactoringStatus                         
    -- wird nicht selektiert                            AS Hdr_GwA,         -- GiftWrapAmount                          
    -- wird nicht selektiert                            AS Hdr_GwAEUR,      -- GiftWrapAmountEUR                       
CONVERT(DATE, tRechnung.dErstellt)                      AS Hdr_IDt,         -- InvoiceDate                             
tRechnung.cRechnungsNr                                  AS Hdr_INo,         -- InvoiceNo                               
CONVERT(BIT, CASE WHEN tRechnung.nSteuereinstellung = 20 THEN 1 ELSE 0 END) AS Hdr_IsNet,          -- IsNet             
    -- wird nicht selektiert                            AS Hdr_IsPf,        -- IsProForma                              
    -- wird nicht selektiert                            AS Hdr_IT,          -- IncoTerm                                
    -- TODO: noch klaeren                               AS Hdr_KlnId,       -- KlarnaID                                
CASE WHEN vAuftrag.kAuftrag IS NULL                                                                                    
  THEN CONVERT(DATE, amazonBestellung2.dErstellt)                                                                      
  ELSE CONVERT(DATE, vAuftrag.dErstellt)                                                                               
END                                                     AS  Hdr_ODt,         -- OrderDate                              
CASE WHEN vAuftrag.kAuftrag IS NULL                                                                                    
  THEN tRechnung.cExterneAuftragsnummer                                                                                
  ELSE vAuftrag.cAuftragsNr                                                                                            
END                                                     AS Hdr_OID,         -- OrderID                                 
    -- wird nicht selektiert                            AS Hdr_PB,          -- PostBox                                 
CONVERT(DATE, vRechnungEckdaten.dBezahlt)               AS Hdr_PmDt,        -- PaymentDate                             
CASE WHEN vAuftrag.kAuftrag IS NULL                                                                                    
  THEN amazonBestellung2.cBuyerEmail                                                                                   
  ELSE vAuftragLieferadresse.cMail                                                                                     
END                                                     AS Hdr_PPEm,        -- PayPalEMail                             
    -- wird nicht selektiert                            AS Hdr_PrvOID,      -- PreviousOrderID                         
    -- wird nicht selektiert                            AS Hdr_PrvINo,      -- PreviousInvoiceNo                       
    -- wird nicht selektiert                            AS Hdr_PrvIDt,      -- PreviousInvoiceDate                     
    -- wird nicht selektiert                            AS Hdr_PL,          -- PurchaseLink                            
tAuftragText.cHinweis                                   AS Hdr_Rmrks,       -- Remarks                                 
0.0                                                     AS Hdr_ShA,         -- ShippingAmount                          
    -- wird nicht selektiert                            AS Hdr_ShAEUR,      -- ShippingAmountEUR                       
CONVERT(DATE, Versandinfo.Versanddatum)                 AS Hdr_ShDt,        -- ShippingDate                            
    -- TODO: noch klaeren -> Berger                     AS Hdr_ShGrp,       -- ShippingGroup                           
CONVERT(NVARCHAR, vAuftrag.kShop)                       AS Hdr_SID,         -- ShopID                                  
tShop.cName                                             AS Hdr_SN,          -- ShopName                                
CASE WHEN vAuftrag.kAuftrag IS NULL                                                                                    
  THEN amazonBestellung2.cBillAddress1                                                                                 
  ELSE vAuftragRechnungsadresse.cStrasse                                                                               
END                                                     AS Hdr_Str,         -- Street                                  
CONVERT(NVARCHAR, tREchnung.kPlattform)                 AS Hdr_SSID,        -- SubShopID                               
tPlattform.cName                                        AS Hdr_SSN,         -- SubShopName                             
tRechnung.cExterneAuftragsnummer                        AS Hdr_SSOID,       -- SubShopOrderID                          
ROUND(vRechnungEckdaten.fVkBruttoGesamt, 2)             AS Hdr_TGrossA,     -- TotalGrossAmount                        
    -- TODO: noch klären                                AS Hdr_TGrossAEUR,  -- TotalGrossAmountEUR                     
    -- wird nicht selektiert                            AS Hdr_TNetA,       -- TotalNetAmount                          
    -- wird nicht selektiert                            AS Hdr_TNetAEur,    -- TotalNetAmountEUR                       
    -- wird nicht selektiert                            AS Hdr_TVatA,       -- TotalVATAmount                          
    -- wird nicht selektiert                            AS Hdr_TVatAEur,    -- TotalVATAmountEUR                       
    -- wird nicht selektiert                            AS Hdr_TNo,         -- TrackingNumbers                         
    -- wird nicht selektiert                            AS Hdr_TT,          -- TransactionType                         
    -- TODO: noch klaeren -> Berger                     AS Hdr_VatDp,       -- VATDisplayed                            
tAdresse2.cUstId                                        AS Hdr_VatID,       -- VATID                                   
CASE WHEN vAuftrag.kAuftrag IS NULL                                                                                    
  THEN amazonBestellung2.cBillPostalCode                                                                               
  ELSE vAuftragRechnungsadresse.cPLZ                                                                                   
END                                                     AS Hdr_Zip          -- ZIP                                     
                                                                                                                       
FROM Rechnung.tRechnung                                                                                                
LEFT OUTER JOIN Verkauf.vAuftrag ON vAuftrag.kAuftrag =                                                                
  (SELECT MAX(tRechnungPosition.kAuftrag) FROM Rechnung.tRechnungPosition WHERE tRechnungPosition.kRechnung = tRechnung.kRechnung) 
LEFT OUTER JOIN Rechnung.vRechnungEckdaten ON vRechnungEckdaten.kRechnung = tRechnung.kRechnung                        
LEFT OUTER JOIN Verkauf.vAuftragRechnungsadresse ON vAuftragRechnungsadresse.kAuftrag = vAuftrag.kAuftrag              
LEFT OUTER JOIN dbo.tKunde AS AuftragRechnungsadresseKunde ON AuftragRechnungsadresseKunde.kKunde = vAuftragRechnungsadresse.kKunde 
LEFT OUTER JOIN Verkauf.vAuftragLieferadresse ON vAuftragLieferadresse.kAuftrag = vAuftrag.kAuftrag                    
LEFT OUTER JOIN dbo.tkunde ON tkunde.kKunde = tRechnung.kKunde                                                         
LEFT OUTER JOIN dbo.tKundengruppe ON tKundengruppe.kKundenGruppe = tkunde.kKundenGruppe                                
OUTER APPLY (SELECT TOP 1 *                                                                                            
  FROM dbo.tAdresse adr2                                                                                               
  WHERE adr2.kKunde = tkunde.kKunde AND adr2.nTyp = 1                                                                  
  ORDER BY adr2.nStandard DESC, adr2.kAdresse DESC) tAdresse2                                                          
LEFT OUTER JOIN dbo.tShop ON tShop.kShop = vAuftrag.kShop                                                              
LEFT OUTER Join dbo.tPlattform ON tPlattform.nPlattform = tREchnung.kPlattform                                         
LEFT OUTER JOIN Verkauf.tAuftragText ON tAuftragText.kAuftrag = vAuftrag.kAuftrag                                      
LEFT OUTER JOIN (                                                                                                      
  SELECT                                                                                                               
    vLieferschein.kBestellung AS kAuftrag,                                                                             
    MIN(tVersand.dVersendet) AS Versanddatum                                                                           
    FROM Auslieferung.vLieferschein JOIN dbo.tVersand ON tVersand.kLieferschein = vLieferschein.kLieferschein          
    GROUP BY vLieferschein.kBestellung                                                                                 
  ) AS Versandinfo ON Versandinfo.kAuftrag = vAuftrag.kAuftrag                                                         
OUTER APPLY (                                                                                                          
    SELECT TOP 1 * FROM dbo.pf_amazon_bestellung WHERE pf_amazon_bestellung.cOrderId = tRechnung.cExterneAuftragsnummer 
  ) AS amazonBestellung2                                                                                               
                                                                                                                       
WHERE tRechnung.kFirmaHistory IN (SELECT kFirmaHistory FROM dbo.tFirmaHistory WHERE @CompanyIDs LIKE CONCAT('%,', tFirmaHistory.kFirma, ',%')) 
AND tRechnung.dErstellt >= @DateFrom AND tRechnung.dErstellt < @DateTo AND tRechnung.kPlattform <> 7                                    
ORDER BY vAuftrag.kShop, tRechnung.kKunde, vAuftrag.cAuftragsNr, tRechnung.cRechnungsNr, tRechnung.dErstellt           "

            ' Sorted by invoice key and then position key, so all positions of one invoice arrive
            ' together and are matched to their header through docId. Every newer range reuses
            ' this query unchanged, so it has no draft or pro-forma exclusion even where that
            ' range's header query has one. Position rows can then exist for invoices that have no
            ' header row.
            Case QueryTypes.InvoicesNreiPositions
                ' The description falls back to an empty string, never NULL. The distribution
                ' country is the invoice's cVersandlandISO, so every position of one invoice
                ' carries the same value. Quantity, unit and VAT rate are copied from the position
                ' row without conversion.
                queryParams.Add(JTL.Connector.QueryParams.InvoiceDateFrom)
                ' The header, position and payment queries share the same company test and the
                ' same half-open date test, so for the same arguments they select invoices by
                ' identical date and company rules.
                queryParams.Add(JTL.Connector.QueryParams.InvoiceDateTo)
                ' ArticleNetAmount is the unit net price fVKNetto before quantity and discount,
                ' while NetAmount is the discounted line total. With the example position above,
                ' these are 10 and 18.00. No amount is negated here; only the credit-note
                ' positions change the sign.
                queryParams.Add(JTL.Connector.QueryParams.CompanyIDs)

                ' The CTE computes the factors. Example with fVKNetto 10, fAnzahl 2, fMwSt 19 and
                ' fRabatt 10: fVKNettoPos 20, fMwstFaktor 1.19, fRabattFaktor 0.9, GrossAmount
                ' ROUND(20 * 1.19 * 0.9, 2) = 21.42 and NetAmount 18.00. A discount of 100 or more
                ' gives 0, never a negative amount. Weight multiplies article weight by quantity
                ' and by 1000, so 0.25 and 2 give 500. Positions with a NULL nType come out as 99,
                ' and positions without a matching article keep NULL article fields. Unlike the
                ' header query, this query does not exclude platform 7.
                sqlQuery = "WITH tRechnungPosition2 AS                                                                                            
(SELECT                                                                                                                
  tRechnungPosition.*,		                                                                                          
  fVKNetto * fAnzahl     AS fVKNettoPos,		-- Nettopreis für die gesamte Position (Preis * Anzahl)                   
  (100 + fMwSt) / 100    AS fMwstFaktor,		-- Faktor für Mehrwertsteuer (z.B. 1,19 bei 19% MwSt)                     
  (CASE WHEN fRabatt >= 100 THEN 0 ELSE (100 - fRabatt) / 100 END)  AS fRabattFaktor		                              
    -- Faktor für Rabatt (z.B. 0,95 bei 5% Rabatt oder 1,1 bei -10% (Aufschlag)); Rabatt >= 100% führt zu Rabattfaktor 0 
FROM Rechnung.tRechnungPosition)		                                                                                  
                                                                                                                       
SELECT                                                                                                                 
tRechnung.kRechnung                                     AS docId,                 -- DB-Key der Rechnung               
tRechnungPosition2.kRechnungPosition                    AS posId,                 -- DB-Key der Bestellpos             
    -- wird nicht selektiert                            AS -                      -- ID                                
    -- wird nicht selektiert                            AS -                      -- InvoiceHeaderID                   
tArtikel.cBarcode                                       AS InvcPstn_ABcd,         -- ArticleBarCode                    
ISNULL(tRechnungPosition2.cName, '')                    AS InvcPstn_ADes,         -- ArticleDescription                
tRechnungPosition2.cArtNr                               AS InvcPstn_ANo,          -- ArticleNo1                        
    -- wird nicht selektiert ???                        AS InvcPstn_ANo1,         -- ArticleNo2                        
    -- wird nicht selektiert ???                        AS InvcPstn_ANo2,         -- ArticleNo3                        
    -- wird nicht selektiert ???                        AS InvcPstn_ANoEx,        -- ArticleNoExternal                 
    -- wird nicht selektiert ???                        AS InvcPstn_ANoM,         -- ArticleNoMaster                   
    -- wird nicht selektiert ???                        AS InvcPstn_ASku,         -- ArticleSKU                        
    -- wird nicht selektiert ???                        AS InvcPstn_ATT,          -- ArticleTaxTypeID                  
tArtikel.cHerkunftsland                                 AS InvcPstn_OC,           -- CountryOfOrigin                   
    -- wird nicht selektiert ???                        AS InvcPstn_DlDt,         -- DeliveryDate                      
    -- wird nicht selektiert ???                        AS InvcPstn_DiCeID,       -- DistributionCenterID              
    -- wird nicht selektiert ???                        AS InvcPstn_DiCeN,        -- DistributionCenterName            
tRechnung.cVersandlandISO                               AS InvcPstn_DiC,          -- DistributionCountry               
    -- wird nicht selektiert ???                        AS InvcPstn_DiZ,          -- DistributionZIP                   
ROUND(fVKNettoPos * fMwstFaktor * fRabattFaktor, 2)     AS InvcPstn_PosGrossA,    -- GrossAmount                       
    -- wird nicht selektiert ???                        AS InvcPstn_PosGrossAEUR, -- GrossAmountEUR                    
ROUND(fVKNettoPos * fRabattFaktor, 2)                   AS InvcPstn_PosNetA,      -- NetAmount                         
    -- wird nicht selektiert ???                        AS InvcPstn_PosNetAEUR,   -- NetAmountEUR                      
tRechnungPosition2.fAnzahl                              AS InvcPstn_AQ,           -- Quantity                          
tArtikel.cTaric                                         AS InvcPstn_ATrn,         -- TaricNo                           
tRechnungPosition2.cEinheit                             AS InvcPstn_AU,           -- Unit                              
tRechnungPosition2.fMwSt                                AS InvcPstn_AVatP,        -- VATRate                           
tArtikel.fGewicht * tRechnungPosition2.fAnzahl * 1000   AS InvcPstn_AWgt,         -- Weight                            
tRechnungPosition2.fVKNetto                             AS InvcPstn_ANetA,        -- ArticleNetAmount                  
    -- wird nicht selektiert ???                        AS InvcPstn_ANetAEUR,     -- ArticleNetAmountEUR               
ISNULL(tRechnungPosition2.nType, 99)                    AS nType                  -- Positionstype. Wird später ins Feld AST/AncillaryServiceType übernommen 
                                                                                                                       
FROM Rechnung.tRechnung                                                                                                
JOIN tRechnungPosition2 ON tRechnungPosition2.kRechnung = tRechnung.kRechnung                                               
LEFT OUTER JOIN dbo.tArtikel ON tArtikel.kArtikel = tRechnungPosition2.kArtikel                                         
WHERE tRechnung.kFirmaHistory IN (SELECT kFirmaHistory FROM dbo.tFirmaHistory WHERE @CompanyIDs LIKE CONCAT('%,', tFirmaHistory.kFirma, ',%')) 
AND tRechnung.dErstellt >= @DateFrom AND tRechnung.dErstellt < @DateTo 
ORDER BY tRechnung.kRechnung, tRechnungPosition2.kRechnungPosition                                                         "

            ' Sorted by invoice, payment type and payment key. An invoice without payments has
            ' NULL payment-type and payment keys. Its single row still sorts in invoice order,
            ' because the invoice key comes first. PmI_PTNo3 repeats the invoice number on every
            ' payment row of that invoice.
            Case QueryTypes.InvoicesNreiPaymentInfos
                ' Because tAuftragRechnung is joined for the attribute fragment, an invoice linked
                ' to two orders returns each of its payments twice, once per order. The two rows
                ' can differ only in PmI_PTNo14. tZahlung itself is matched on kRechnung, so the
                ' order plays no part in choosing the payments.
                queryParams.Add(JTL.Connector.QueryParams.InvoiceDateFrom)
                ' PmI_PTID treats a NULL tRechnung.kZahlungsart like zero: NULL <> 0 is unknown,
                ' so the CASE takes the ELSE branch and uses the payment's type. The tZahlungsart
                ' join repeats that CASE without the final ISNULL, so when neither type is set,
                ' PmI_PTN is NULL.
                queryParams.Add(JTL.Connector.QueryParams.InvoiceDateTo)
                ' PmI_PTNo4 to PmI_PTNo10 and PmI_PTNo12 all read the linked bank transaction, so
                ' a payment without one gives NULL there. FORMAT of NULL is NULL, so PmI_PTNo7 and
                ' PmI_PTNo9 are NULL as well. This query has no fallback to tZahlung.fBetrag.
                queryParams.Add(JTL.Connector.QueryParams.CompanyIDs)
                ' Only payments with fBetrag >= 0 are joined. Each payment gives its own row, and
                ' an invoice without payments still gives one row with NULL payment columns. The
                ' payment type is the invoice's kZahlungsart when it is non-zero, otherwise the
                ' payment's; PmI_PTID is "0" when both are missing. PmI_PTNo2 is filled only when
                ' the bank transaction ID differs from cExternalTransactionID, with NULL and empty
                ' counting as equal. PmI_PTNo7 has two decimals and a comma, so 1234.5 gives
                ' "1234,50"; PmI_PTNo9 is formatted yyyy-MM-dd. The PmI_PTNo14 fragment reads
                ' vAuftrag, which is why the order joins are present.
                sqlQuery = "SELECT                                                                                                               
tRechnung.kRechnung                                     AS docId,           -- DB-Key der Rechnung                     
tZahlungsart.kZahlungsart                               AS kZahlungsart,    -- DB-Key der Zahlungsart                  
tZahlung.kZahlung                                       AS kZahlung,        -- DB-Key der Zahlung                      
tZahlungsabgleichUmsatz.kZahlungsabgleichUmsatz         AS kZahlungsabgleichUmsatz, -- DB-Key der ZahlungsabgleichUmsatz 
    -- wird nicht selektiert                            AS -                -- ID                                      
    -- wird nicht selektiert                            AS -                -- InvoiceHeaderID                         
tZahlungsart.cName                                      AS PmI_PTN,         -- PaymentTypeName                         
CONVERT(NVARCHAR, CASE WHEN tRechnung.kZahlungsart <> 0                                                                 
  THEN tRechnung.kZahlungsart ELSE ISNULL(tZahlung.kZahlungsart, 0) END) AS PmI_PTID, -- PaymentTypeID                  
tZahlung.cExternalTransactionID                         AS PmI_PTNo1,       -- PaymentTransactionNo1                   
(CASE WHEN ISNULL(tZahlung.cExternalTransactionID, '') <> ISNULL(tZahlungsabgleichUmsatz.cTransaktionID, '')           
  THEN tZahlungsabgleichUmsatz.cTransaktionID ELSE NULL END) AS PmI_PTNo2,  -- PaymentTransactionNo2                   
tRechnung.cRechnungsNr                                  AS PmI_PTNo3,       -- PaymentTransactionNo3                   
tZahlungsabgleichUmsatz.cVerwendungszweck               AS PmI_PTNo4,       -- PaymentTransactionNo4                   
tZahlungsabgleichUmsatz.cKonto                          AS PmI_PTNo5,       -- PaymentTransactionNo5                   
tZahlungsabgleichUmsatz.cKontozusatz                    AS PmI_PTNo6,       -- PaymentTransactionNo6                   
REPLACE(FORMAT(tZahlungsabgleichUmsatz.fBetrag, '0.00'), '.', ',') AS PmI_PTNo7, -- PaymentTransactionNo7              
tZahlungsabgleichUmsatz.cWaehrungISO                    AS PmI_PTNo8,       -- PaymentTransactionNo8                   
FORMAT(tZahlungsabgleichUmsatz.dBuchungsdatum, 'yyyy-MM-dd') AS PmI_PTNo9,  -- PaymentTransactionNo9                   
tZahlungsabgleichUmsatz.cName                           AS PmI_PTNo10,      -- PaymentTransactionNo10                  
    -- wird nicht selektiert                            AS PmI_PTNo11,      -- PaymentTransactionNo11                  
tZahlungsabgleichUmsatz.cKontoIdentifikation            AS PmI_PTNo12,      -- PaymentTransactionNo12                  
tZahlung.cHinweis                                       AS PmI_PTNo13       -- PaymentTransactionNo13                  
" & GetSelectForOrderAttributes_168() & "                        AS PmI_PTNo14       -- PaymentTransactionNo14                  
    -- wird nicht selektiert                            AS PmI_PTNo15       -- PaymentTransactionNo15                  
                                                                                                                       
FROM Rechnung.tRechnung                                                                                                
LEFT OUTER JOIN Verkauf.tAuftragRechnung ON tAuftragRechnung.kRechnung = tRechnung.kRechnung                           
LEFT OUTER JOIN Verkauf.vAuftrag ON vAuftrag.kAuftrag = tAuftragRechnung.kAuftrag                                      
LEFT OUTER JOIN dbo.tZahlung ON tZahlung.kRechnung = tRechnung.kRechnung AND tZahlung.fBetrag >= 0                     
LEFT OUTER JOIN dbo.tZahlungsart ON tZahlungsart.kZahlungsart =                                                        
  (CASE WHEN tRechnung.kZahlungsart <> 0 THEN tRechnung.kZahlungsart ELSE tZahlung.kZahlungsart END)                     
LEFT OUTER JOIN dbo.tZahlungsabgleichUmsatz ON tZahlungsabgleichUmsatz.kZahlungsabgleichUmsatz = tZahlung.kZahlungsabgleichUmsatz 
WHERE tRechnung.kFirmaHistory IN (SELECT kFirmaHistory FROM dbo.tFirmaHistory WHERE @CompanyIDs LIKE CONCAT('%,', tFirmaHistory.kFirma, ',%')) 
AND tRechnung.dErstellt >= @DateFrom AND tRechnung.dErstellt < @DateTo 
ORDER BY tRechnung.kRechnung, tZahlungsart.kZahlungsart, tZahlung.kZahlung                                               "

#Region "Gutschriftsabruf"

            ' The credit note drives the query and every other source is a LEFT OUTER JOIN, so
            ' each credit note in the date and company range gives at least one row. If
            ' tAuftragRechnung links the referenced invoice to two orders, the same credit note
            ' gives two rows, each with its own order columns.
            Case QueryTypes.CreditNotesNreiHeader
                ' For credit notes, the InvoiceDateFrom and InvoiceDateTo entries bound
                ' tGutschrift.dErstellt, the credit note's own date. A credit note in the range is
                ' therefore returned even when its invoice lies outside it.
                queryParams.Add(JTL.Connector.QueryParams.InvoiceDateFrom)
                ' PreviousInvoiceNo and PreviousInvoiceDate carry the referenced invoice's number
                ' and date, and SubShopOrderID carries its external order number. All three are
                ' NULL for a credit note without an invoice. The fallback order row is looked up
                ' by that same external number, so such credit notes get nothing from it either.
                queryParams.Add(JTL.Connector.QueryParams.InvoiceDateTo)
                ' Before the key date, CustomerNo prefers the order's billing-address customer and
                ' falls back to the credit note's own customer. From the key date on, it prefers
                ' the number stored on the invoice, again falling back to the customer. FirstName
                ' has only two sources and never reaches the fallback order row.
                queryParams.Add(JTL.Connector.QueryParams.CompanyIDs)
                ' Credit notes are filtered on tGutschrift.kFirma directly, not through
                ' tFirmaHistory as invoices are. Most address columns switch on the date of the
                ' referenced invoice, but CustomerNo and VATID switch on the credit note's own
                ' date. A credit note without an invoice has a NULL tRechnung.dErstellt, which
                ' sends the invoice-dated columns to the else branch. Before the key date, address
                ' fields fall back through COALESCE from the order address to tAdresse2 to the
                ' Amazon order row. TotalGrossAmount is negated, so fPreis 50 gives -50. Remarks
                ' join short and long text with a space, and LTRIM drops the leading space when
                ' cKurzText is empty: '' and 'Retoure' give 'Retoure'. IsNet is read from the
                ' order, so credit notes without an order report 0.
                sqlQuery = "SELECT                                                                                                               
tGutschrift.kGutschrift                                 AS docId,           -- DB-Key der Gutschrift                   
    -- wird nicht selektiert                            AS -                -- ID                                      
    -- wird nicht selektiert                            AS -                -- ImportID                                
    -- wird nicht selektiert                            AS -                -- ImportItemInformation                   
    -- wird nicht selektiert                            AS -                -- WebObjectMappingID                      
    -- wird nicht selektiert                            AS -                -- WebSubObjectMappingID                   
    -- wird nicht selektiert                            AS -                -- BookingStateID                          
    -- wird nicht selektiert                            AS -                -- BookingStateRemarks                     
    -- wird nicht selektiert                            AS Hdr_APmtA        -- AdditionalPaymentAmount                 
    -- wird nicht selektiert                            AS Hdr_APmtAEUR     -- AdditionalPaymentAmountEUR              
    -- wird nicht selektiert                            AS -                -- AncillaryServicesVATRate                
    -- wird nicht selektiert                            AS Hdr_CoDa         -- CashOnDeliveryAmount                    
    -- wird nicht selektiert                            AS Hdr_CoDaEUR      -- CashOnDeliveryAmountEUR                 
" & SqlSwitchByVatidKeyDate("tRechnung.dErstellt", "COALESCE(vAuftragRechnungsadresse.cFirma, tAdresse2.cFirma, amazonBestellung2.cBuyerCompanyName)", "vRechnungRechnungsadresse.cFirma") & "            AS Hdr_CN,          -- CompanyName                             
" & SqlSwitchByVatidKeyDate("tRechnung.dErstellt", "COALESCE(vAuftragRechnungsadresse.cISO, tAdresse2.cISO, amazonBestellung2.cBillCountry)", "vRechnungRechnungsadresse.cISO") & "              AS Hdr_C,           -- Country                                 
    -- wird nicht selektiert                            AS Hdr_CA,          -- CouponAmount                            
    -- wird nicht selektiert                            AS Hdr_CAEur,       -- CouponAmountEUR                         
REPLACE(UPPER(RTRIM(tGutschrift.cWaehrung)), 'US-DOLLAR', 'USD') AS Hdr_CC, -- Currency                                
tKundenGruppe.cName                                     AS Hdr_CGrp,        -- CustomerGroup                           
CONVERT(NVARCHAR, tGutschrift.kKunde)                   AS Hdr_CID,         -- CustomerID                              
" & SqlSwitchByVatidKeyDate("tGutschrift.dErstellt", "ISNULL(AuftragRechnungsadresseKunde.cKundenNr, tKunde.cKundenNr)", "ISNULL(tRechnung.cKundenNr, tKunde.cKundenNr)") & "
                                                        AS Hdr_CNo,         -- CustomerNo                              
" & SqlSwitchByVatidKeyDate("tRechnung.dErstellt", "COALESCE(vAuftragRechnungsadresse.cOrt, tAdresse2.cOrt, amazonBestellung2.cBillCity)", "vRechnungRechnungsadresse.cOrt") & "              AS Hdr_City,        -- City                                    
tKunde.nDebitorennr                                     AS Hdr_DN,          -- DebtorNo                                
" & SqlSwitchByVatidKeyDate("tRechnung.dErstellt", "CASE WHEN vAuftrag.kAuftrag IS NULL THEN amazonBestellung2.cShipCountry ELSE vAuftragLieferadresse.cISO END", "vRechnungLieferadresse.cISO") & "                 AS Hdr_DlC,         -- DeliveryCountry                         
" & SqlSwitchByVatidKeyDate("tRechnung.dErstellt", "CASE WHEN vAuftrag.kAuftrag IS NULL THEN amazonBestellung2.cShipCity ELSE vAuftragLieferadresse.cOrt END", "vRechnungLieferadresse.cOrt") & "                 AS Hdr_DlCt,         -- DeliveryCity                           
CASE WHEN vAuftrag.kAuftrag IS NULL                                                                                    
  THEN CONVERT(DATE, amazonBestellung2.dEarliestDeliveryAt)                                                            
  ELSE CONVERT(DATE, vAuftrag.dVoraussichtlichesLieferdatum)                                                           
END                                                     AS Hdr_DlDt,        -- DeliveryDate                            
" & SqlSwitchByVatidKeyDate("tRechnung.dErstellt", "CASE WHEN vAuftrag.kAuftrag IS NULL THEN amazonBestellung2.cShipPostalCode ELSE vAuftragLieferadresse.cPLZ END", "vRechnungLieferadresse.cPLZ") & "                 AS Hdr_DlZ,         -- DeliveryZIP                             
    -- wird nicht selektiert                            AS Hdr_DL,          -- DocumentLink                            
20                                                      AS Hdr_DT,          -- Document Type; 20 = Gutschrift          
tKunde.cEbayName                                        AS Hdr_EbNm,        -- EbayName                                
vAuftrag.cVerwendungszweck                              AS Hdr_EbPmtID,     -- EbayPaymentID    -- TODO: Klären, ob das so passt 
" & SqlSwitchByVatidKeyDate("tRechnung.dErstellt", "COALESCE(vAuftragRechnungsadresse.cMail, tAdresse2.cMail, amazonBestellung2.cBuyerEmail)", "vRechnungRechnungsadresse.cMail") & "             AS Hdr_EM,          -- EMail                                   
" & SqlSwitchByVatidKeyDate("tRechnung.dErstellt", "COALESCE(vAuftragRechnungsadresse.cName, tAdresse2.cName, amazonBestellung2.cBuyerName)", "vRechnungRechnungsadresse.cName") & "             AS Hdr_FamN,        -- FamiliyName                             
tGutschrift.fFaktor                                     AS Hdr_FCExR,       -- ForeignCurrencyExchangeRate             
" & SqlSwitchByVatidKeyDate("tRechnung.dErstellt", "ISNULL(vAuftragRechnungsadresse.cVorname, tAdresse2.cVorname)", "vRechnungRechnungsadresse.cVorname") & "          AS Hdr_FN,          -- FirstName                               
    -- wird nicht selektiert                            AS Hdr_FS,          -- FactoringStatus                         
    -- wird nicht selektiert                            AS Hdr_GwA,         -- GiftWrapAmount                          
    -- wird nicht selektiert                            AS Hdr_GwAEUR,      -- GiftWrapAmountEUR                       
CONVERT(DATE, tGutschrift.dErstellt)                    AS Hdr_IDt,         -- InvoiceDate                             
tGutschrift.cGutschriftNr	                            AS Hdr_INo,         -- InvoiceNo                              
CONVERT(BIT, CASE WHEN vAuftrag.nSteuereinstellung = 20 THEN 1 ELSE 0 END) AS Hdr_IsNet, -- IsNet                      
    -- wird nicht selektiert                            AS Hdr_IsPf,        -- IsProForma                              
    -- wird nicht selektiert                            AS Hdr_IT,          -- IncoTerm                                
    -- TODO: noch klaeren                               AS Hdr_KlnId,       -- KlarnaID                                
CASE WHEN vAuftrag.kAuftrag IS NULL                                                                                    
  THEN CONVERT(DATE, amazonBestellung2.dErstellt)                                                                      
  ELSE CONVERT(DATE, vAuftrag.dErstellt)                                                                               
END                                                     AS  Hdr_ODt,         -- OrderDate                              
CASE WHEN vAuftrag.kAuftrag IS NULL                                                                                    
  THEN tRechnung.cExterneAuftragsnummer                                                                                
  ELSE vAuftrag.cAuftragsNr                                                                                            
END                                                     AS Hdr_OID,         -- OrderID                                 
    -- wird nicht selektiert                            AS Hdr_PB,          -- PostBox                                 
CONVERT(DATE, vRechnungEckdaten.dBezahlt)               AS Hdr_PmDt,        -- PaymentDate                             
" & SqlSwitchByVatidKeyDate("tRechnung.dErstellt", "CASE WHEN vAuftrag.kAuftrag IS NULL THEN amazonBestellung2.cBuyerEmail ELSE vAuftragLieferadresse.cMail END", "vRechnungLieferadresse.cMail") & "                AS Hdr_PPEm,        -- PayPalEMail                             
    -- wird nicht selektiert                            AS Hdr_PrvOID,      -- PreviousOrderID                         
tRechnung.cRechnungsNr                                  AS Hdr_PrvINo,      -- PreviousInvoiceNo                       
CONVERT(DATE, tRechnung.dErstellt)                      AS Hdr_PrvIDt,      -- PreviousInvoiceDate                     
    -- wird nicht selektiert                            AS Hdr_PL,          -- PurchaseLink                            
LTRIM(ISNULL(tGutschrift.cKurzText, '') + ' ' + ISNULL(tGutschrift.cText, '')) AS Hdr_Rmrks, -- Remarks                
    -- wird nicht selektiert                            AS Hdr_ShA,         -- ShippingAmount                          
    -- wird nicht selektiert                            AS Hdr_ShAEUR,      -- ShippingAmountEUR                       
    -- wird nicht selektiert                            AS Hdr_ShDt,        -- ShippingDate                            
    -- TODO: noch klaeren -> Berger                     AS Hdr_ShGrp,       -- ShippingGroup                           
CONVERT(NVARCHAR, vAuftrag.kShop)                       AS Hdr_SID,         -- ShopID                                  
tShop.cName                                             AS Hdr_SN,          -- ShopName                                
" & SqlSwitchByVatidKeyDate("tRechnung.dErstellt", "COALESCE(vAuftragRechnungsadresse.cStrasse, tAdresse2.cStrasse, amazonBestellung2.cBillAddress1)", "vRechnungRechnungsadresse.cStrasse") & "          AS Hdr_Str,         -- Street                                  
CONVERT(NVARCHAR, tGutschrift.kPlattform)               AS Hdr_SSID,        -- SubShopID                               
tPlattform.cName                                        AS Hdr_SSN,         -- SubShopName            TODO: noch klären: noch klären 
tRechnung.cExterneAuftragsnummer                        AS Hdr_SSOID,       -- SubShopOrderID                          
- ROUND(tGutschrift.fPreis, 2)                          AS Hdr_TGrossA,     -- TotalGrossAmount       TODO: noch klären ob tBestellungEckDaten.fGutschrift 
    -- TODO: noch klären                                AS Hdr_TGrossAEUR,  -- TotalGrossAmountEUR                     
    -- wird nicht selektiert                            AS Hdr_TNetA,       -- TotalNetAmount                          
    -- wird nicht selektiert                            AS Hdr_TNetAEur,    -- TotalNetAmountEUR                       
    -- wird nicht selektiert                            AS Hdr_TVatA,       -- TotalVATAmount                          
    -- wird nicht selektiert                            AS Hdr_TVatAEur,    -- TotalVATAmountEUR                       
    -- wird nicht selektiert                            AS Hdr_TNo,         -- TrackingNumbers                         
    -- wird nicht selektiert                            AS Hdr_TT,          -- TransactionType                         
    -- TODO: noch klaeren -> Berger                     AS Hdr_VatDp,       -- VATDisplayed                            
" & SqlSwitchByVatidKeyDate("tGutschrift.dErstellt", "tAdresse2.cUstId", "tGutschrift.cKundeUstId") & "   AS Hdr_VatID,       -- VATID                                   
" & SqlSwitchByVatidKeyDate("tRechnung.dErstellt", "COALESCE(vAuftragRechnungsadresse.cPLZ, tAdresse2.cPLZ, amazonBestellung2.cBillPostalCode)", "vRechnungRechnungsadresse.cPLZ") & "              AS Hdr_Zip          -- ZIP                                     
                                                                                                                       
FROM dbo.tGutschrift                                                                                                   
LEFT OUTER JOIN Rechnung.tRechnung ON tRechnung.kRechnung = tGutschrift.kRechnung                                      
LEFT OUTER JOIN Verkauf.tAuftragRechnung ON tAuftragRechnung.kRechnung = tRechnung.kRechnung                           
LEFT OUTER JOIN Verkauf.vAuftrag ON vAuftrag.kAuftrag = tAuftragRechnung.kAuftrag                                      
LEFT OUTER JOIN Rechnung.vRechnungEckdaten ON vRechnungEckdaten.kRechnung = tRechnung.kRechnung                       
LEFT OUTER JOIN Verkauf.vAuftragRechnungsadresse ON vAuftragRechnungsadresse.kAuftrag = vAuftrag.kAuftrag             
LEFT OUTER JOIN dbo.tKunde AS AuftragRechnungsadresseKunde ON AuftragRechnungsadresseKunde.kKunde = vAuftragRechnungsadresse.kKunde 
LEFT OUTER JOIN Verkauf.vAuftragLieferadresse ON vAuftragLieferadresse.kAuftrag = vAuftrag.kAuftrag                   
LEFT OUTER JOIN Rechnung.vRechnungRechnungsadresse ON vRechnungRechnungsadresse.kRechnung = tRechnung.kRechnung        
LEFT OUTER JOIN Rechnung.vRechnungLieferadresse    ON vRechnungLieferadresse.kRechnung    = tRechnung.kRechnung        
LEFT OUTER JOIN dbo.tkunde ON tkunde.kKunde = tGutschrift.kKunde		                                                 
LEFT OUTER JOIN dbo.tKundengruppe ON tKundengruppe.kKundenGruppe = tkunde.kKundenGruppe                               
OUTER APPLY (SELECT TOP 1 *                                                                                           
  FROM dbo.tAdresse adr2                                                                                              
  WHERE adr2.kKunde = tkunde.kKunde AND adr2.nTyp = 1                                                                 
  ORDER BY adr2.nStandard DESC, adr2.kAdresse DESC) tAdresse2                                                         
LEFT OUTER JOIN dbo.tShop ON tShop.kShop = vAuftrag.kShop                                                             
LEFT OUTER Join dbo.tPlattform ON tPlattform.nPlattform = tGutschrift.kPlattform                                      
OUTER APPLY (                                                                                                          
    SELECT TOP 1 * FROM dbo.pf_amazon_bestellung WHERE pf_amazon_bestellung.cOrderId = tRechnung.cExterneAuftragsnummer 
  ) AS amazonBestellung2                                                                                               
WHERE @CompanyIDs LIKE CONCAT('%,', tGutschrift.kFirma, ',%') AND tGutschrift.dErstellt >= @DateFrom AND tGutschrift.dErstellt < @DateTo 
AND tGutschrift.kPlattform <> 7                                                                                       
ORDER BY vAuftrag.kShop, tGutschrift.kKunde, vAuftrag.cAuftragsNr, tGutschrift.cGutschriftNr, tGutschrift.dErstellt   "

            ' Credit-note positions are joined through tGutschrift_kGutschrift and
            ' tArtikel_kArtikel. Their quantity column is nAnzahl, where invoice positions use
            ' fAnzahl. The filter repeats the header's company and date test but not its platform
            ' exclusion.
            Case QueryTypes.CreditNotesNreiPositions
                ' Weight is not negated. With article weight 0.25 and nAnzahl 2 it is 500, while
                ' Quantity on the same row is -2. ArticleNetAmount also stays the positive unit
                ' price, so only GrossAmount, NetAmount and Quantity carry the minus sign.
                queryParams.Add(JTL.Connector.QueryParams.InvoiceDateFrom)
                ' DistributionCountry comes from the referenced invoice and is NULL for credit
                ' notes without an invoice. The description comes from cString and falls back to
                ' an empty string, as on invoice positions.
                queryParams.Add(JTL.Connector.QueryParams.InvoiceDateTo)
                ' Rows are sorted by credit-note key and then position key, so each credit note's
                ' positions arrive together under its docId.
                queryParams.Add(JTL.Connector.QueryParams.CompanyIDs)

                ' The arithmetic is the same as for invoice positions, but amounts and quantity
                ' are negated. The invoice example position would give GrossAmount -21.42,
                ' NetAmount -18.00 and Quantity -2. nType comes from the order position referenced
                ' by kBestellPos; credit-note positions without one get 99.
                sqlQuery = "WITH tGutschriftPos2 AS                                                                                              
(SELECT                                                                                                                
  tGutschriftPos.*,		                                                                                              
  fVKNetto * nAnzahl     AS fVKNettoPos,		-- Nettopreis für die gesamte Position (Preis * Anzahl)                   
  (100 + fMwSt) / 100    AS fMwstFaktor,		-- Faktor für Mehrwertsteuer (z.B. 1,19 bei 19% MwSt)                     
  (CASE WHEN fRabatt >= 100 THEN 0 ELSE (100 - fRabatt) / 100 END)  AS fRabattFaktor		-- Faktor für Rabatt (z.B. 0,95 bei 5% Rabatt oder 1,1 bei -10% (Aufschlag)); Rabatt >= 100% führt zu Rabattfaktor 0 
FROM dbo.tGutschriftPos)		                                                                                          
                                                                                                                       
SELECT                                                                                                                 
tGutschrift.kGutschrift                                 AS docId,           -- DB-Key der Gutschrift                   
tGutschriftPos2.kGutschriftPos                          AS posId,           -- DB-Key der Gutschrift-Position          
    -- wird nicht selektiert                            AS -                -- ID                                      
    -- wird nicht selektiert                            AS -                -- InvoiceHeaderID                         
tArtikel.cBarcode                                       AS InvcPstn_ABcd,   -- ArticleBarCode                          
ISNULL(tGutschriftPos2.cString, '')                     AS InvcPstn_ADes,   -- ArticleDescription                      
tGutschriftPos2.cArtNr                                  AS InvcPstn_ANo,    -- ArticleNo1                              
    -- wird nicht selektiert ???                        AS InvcPstn_ANo1,   -- ArticleNo2                              
    -- wird nicht selektiert ???                        AS InvcPstn_ANo2,   -- ArticleNo3                              
    -- wird nicht selektiert ???                        AS InvcPstn_ANoEx,  -- ArticleNoExternal                       
    -- wird nicht selektiert ???                        AS InvcPstn_ANoM,   -- ArticleNoMaster                         
    -- wird nicht selektiert ???                        AS InvcPstn_ASku,   -- ArticleSKU                              
    -- wird nicht selektiert ???                        AS InvcPstn_ATT,    -- ArticleTaxTypeID                        
tArtikel.cHerkunftsland                                 AS InvcPstn_OC,     -- CountryOfOrigin                         
    -- wird nicht selektiert ???                        AS InvcPstn_DlDt,   -- DeliveryDate                            
    -- wird nicht selektiert ???                        AS InvcPstn_DiCeID, -- DistributionCenterID                    
    -- wird nicht selektiert ???                        AS InvcPstn_DiCeN,  -- DistributionCenterName                  
tRechnung.cVersandlandISO                               AS InvcPstn_DiC,    -- DistributionCountry                     
    -- wird nicht selektiert ???                        AS InvcPstn_DiZ,    -- DistributionZIP                         
- ROUND(fVKNettoPos * fMwstFaktor * fRabattFaktor, 2)   AS InvcPstn_PosGrossA, -- GrossAmount                          
    -- wird nicht selektiert ???                        AS InvcPstn_PosGrossAEUR, -- GrossAmountEUR                    
- ROUND(fVKNettoPos * fRabattFaktor, 2)                 AS InvcPstn_PosNetA, -- NetAmount                              
    -- wird nicht selektiert ???                        AS InvcPstn_PosNetAEUR, -- NetAmountEUR                        
- tGutschriftPos2.nAnzahl                               AS InvcPstn_AQ,     -- Quantity                                
tArtikel.cTaric                                         AS InvcPstn_ATrn,   -- TaricNo                                 
    -- wird nicht selektiert ???                        AS InvcPstn_AU,     -- Unit - Gibt's nicht in tGutschriftPos   
tGutschriftPos2.fMwSt                                   AS InvcPstn_AVatP,  -- VATRate                                 
tArtikel.fGewicht * tGutschriftPos2.nAnzahl * 1000      AS InvcPstn_AWgt,   -- Weight                                  
tGutschriftPos2.fVKNetto                                AS InvcPstn_ANetA,  -- ArticleNetAmount                        
    -- wird nicht selektiert ???                        AS InvcPstn_ANetAEUR, -- ArticleNetAmountEUR                   
ISNULL(vAuftragPosition.nType, 99)                      AS nType            -- Positionstype. Wird später ins Feld AST/AncillaryServiceType übernommen 
                                                                                                                       
FROM dbo.tGutschrift                                                                                                   
JOIN tGutschriftPos2 ON tGutschriftPos2.tGutschrift_kGutschrift = tGutschrift.kGutschrift                              
LEFT OUTER JOIN Rechnung.tRechnung ON tRechnung.kRechnung = tGutschrift.kRechnung                                      
LEFT OUTER JOIN dbo.tArtikel ON tArtikel.kArtikel = tGutschriftPos2.tArtikel_kArtikel                                  
LEFT OUTER JOIN Verkauf.vAuftragPosition ON vAuftragPosition.kAuftragPosition = tGutschriftPos2.kBestellPos            
WHERE @CompanyIDs LIKE CONCAT('%,', tGutschrift.kFirma, ',%') AND tGutschrift.dErstellt >= @DateFrom AND tGutschrift.dErstellt < @DateTo  
ORDER BY tGutschrift.kGutschrift, tGutschriftPos2.kGutschriftPos                                                       "

            ' PmI_PTNo3 is the referenced invoice's number, not the credit note's, and is NULL for
            ' credit notes without an invoice. Both match conditions sit in one OR inside a single
            ' join. A payment that fits both the credit note and the order therefore still joins
            ' only once per credit note.
            Case QueryTypes.CreditNotesNreiPaymentInfos
                ' Two credit notes on the same invoice reach the same order. Each of them then
                ' lists all of that order's non-positive payments, so such a payment appears under
                ' both docIds.
                queryParams.Add(JTL.Connector.QueryParams.InvoiceDateFrom)
                ' The tZahlungsart join repeats the PmI_PTID CASE without the final ISNULL. A
                ' payment without a type, on an order without one, therefore gives a NULL PmI_PTN
                ' next to PmI_PTID "0". PmI_PTNo7 has no fallback and is NULL without a bank
                ' transaction.
                queryParams.Add(JTL.Connector.QueryParams.InvoiceDateTo)
                ' The credit-note header reads every order linked through tAuftragRechnung, while
                ' this query takes only the highest kAuftrag among the invoice positions. For an
                ' invoice tied to several orders, the two queries can therefore refer to different
                ' orders.
                queryParams.Add(JTL.Connector.QueryParams.CompanyIDs)
                ' Only payments with fBetrag <= 0 are taken, matched either by the credit note or
                ' by the order behind the referenced invoice. A zero payment can therefore appear
                ' both here and in the invoice payment query. The ISNULL defaults -1 and -2
                ' differ, so a payment without kBestellung never matches a credit note without an
                ' order through the second condition. As in the 1.6.8 invoice header, the order is
                ' MAX(kAuftrag) over the invoice positions, which gives at most one order per
                ' credit note. The payment type comes from the order when it is non-zero,
                ' otherwise from the payment.
                sqlQuery = "SELECT                                                                                                                                                                                       
tGutschrift.kGutschrift                                 AS docId,           -- DB-Key der Gutschrift                   
tZahlungsart.kZahlungsart                               AS kZahlungsart,    -- DB-Key der Zahlungsart                  
tZahlung.kZahlung                                       AS kZahlung,        -- DB-Key der Zahlung                      
tZahlungsabgleichUmsatz.kZahlungsabgleichUmsatz         AS kZahlungsabgleichUmsatz, -- DB-Key der ZahlungsabgleichUmsatz 
    -- wird nicht selektiert                            AS -                -- ID                                      
    -- wird nicht selektiert                            AS -                -- InvoiceHeaderID                         
tZahlungsart.cName                                      AS PmI_PTN,         -- PaymentTypeName                         
CONVERT(NVARCHAR, CASE WHEN ISNULL(vAuftrag.kZahlungsart, 0) <> 0                                                      
  THEN vAuftrag.kZahlungsart                                                                                           
  ELSE ISNULL(tZahlung.kZahlungsart, 0)                                                                                
END)                                                    AS PmI_PTID,        -- PaymentTypeID                           
tZahlung.cExternalTransactionID                         AS PmI_PTNo1,       -- PaymentTransactionNo1                   
(CASE WHEN ISNULL(tZahlung.cExternalTransactionID, '') <> ISNULL(tZahlungsabgleichUmsatz.cTransaktionID, '') THEN tZahlungsabgleichUmsatz.cTransaktionID ELSE NULL END) AS PmI_PTNo2, -- PaymentTransactionNo2 
tRechnung.cRechnungsNr                                  AS PmI_PTNo3,       -- PaymentTransactionNo3                   
tZahlungsabgleichUmsatz.cVerwendungszweck               AS PmI_PTNo4,       -- PaymentTransactionNo4                   
tZahlungsabgleichUmsatz.cKonto                          AS PmI_PTNo5,       -- PaymentTransactionNo5                   
tZahlungsabgleichUmsatz.cKontozusatz                    AS PmI_PTNo6,       -- PaymentTransactionNo6                   
REPLACE(FORMAT(tZahlungsabgleichUmsatz.fBetrag, '0.00'), '.', ',') AS PmI_PTNo7, -- PaymentTransactionNo7              
tZahlungsabgleichUmsatz.cWaehrungISO                    AS PmI_PTNo8,       -- PaymentTransactionNo8                   
FORMAT(tZahlungsabgleichUmsatz.dBuchungsdatum, 'yyyy-MM-dd') AS PmI_PTNo9,  -- PaymentTransactionNo9                   
tZahlungsabgleichUmsatz.cName                           AS PmI_PTNo10,      -- PaymentTransactionNo10                  
    -- wird nicht selektiert                            AS PmI_PTNo11,      -- PaymentTransactionNo11                  
tZahlungsabgleichUmsatz.cKontoIdentifikation            AS PmI_PTNo12,      -- PaymentTransactionNo12                  
tZahlung.cHinweis                                       AS PmI_PTNo13       -- PaymentTransactionNo13                  
" & GetSelectForOrderAttributes_168() & "                    AS PmI_PTNo14       -- PaymentTransactionNo14                  
    -- wird nicht selektiert                            AS PmI_PTNo15       -- PaymentTransactionNo15                  
                                                                                                                       
FROM dbo.tGutschrift                                                                                                   
LEFT OUTER JOIN Rechnung.tRechnung ON tRechnung.kRechnung = tGutschrift.kRechnung                                      
LEFT OUTER JOIN Verkauf.vAuftrag ON vAuftrag.kAuftrag =                                                                
  (SELECT MAX(tRechnungPosition.kAuftrag) FROM Rechnung.tRechnungPosition WHERE tRechnungPosition.kRechnung = tRechnung.kRechnung) 
LEFT OUTER JOIN dbo.tZahlung ON tZahlung.fBetrag <= 0                                                                  
  AND (tZahlung.kGutschrift = tGutschrift.kGutschrift                                                                  
       OR ISNULL(tZahlung.kBestellung, -1) = ISNULL(vAuftrag.kAuftrag, -2))                                            
LEFT OUTER JOIN dbo.tZahlungsart ON tZahlungsart.kZahlungsart =                                                        
  (CASE WHEN ISNULL(vAuftrag.kZahlungsart, 0) <> 0 THEN vAuftrag.kZahlungsart                                          
   ELSE tZahlung.kZahlungsart END)                                                                                     
LEFT OUTER JOIN dbo.tZahlungsabgleichUmsatz ON tZahlungsabgleichUmsatz.kZahlungsabgleichUmsatz = tZahlung.kZahlungsabgleichUmsatz 
WHERE @CompanyIDs LIKE CONCAT('%,', tGutschrift.kFirma, ',%') AND tGutschrift.dErstellt >= @DateFrom AND tGutschrift.dErstellt < @DateTo  
ORDER BY tGutschrift.kGutschrift, tZahlungsart.kZahlungsart, tZahlung.kZahlung                                         "

#End Region

            ' For versions from 1.6.8 up to below 1.6.30, GetQuery calls this method directly.
            ' Every external-document type ends here, as does any other type not listed above.
            Case Else
                ' queryType.ToString gives the enum member name, so the message names the type
                ' that was asked for, for example ExternalDocumentsNreiHeader.
                Throw New ApplicationException("QueryProvider.GetQuery_EqualOrGreater_1_6_8(): Unhandled QueryType " & queryType.ToString)
        End Select

        ' bFound never becomes True in this method, so the result always comes from sqlQuery and
        ' queryParams. For Companies the parameter list stays empty.
        If Not bFound Then
            ' Builds a new object instead of filling the placeholder created at the top, which is
            ' discarded.
            result = New GetQueryResult
            result.Query = sqlQuery
            ' The list is handed over by reference, not copied. Each call creates its own list, so
            ' results from separate calls never share one.
            result.NeededParams = queryParams
        End If

        ' Reached only with a built result; every other path has thrown.
        Return result
    End Function

#End Region

#Region "Rechnungsabruf: GetQuery_EqualOrGreater_1_6_30_AndLess_1_10_8"

    ''' <summary>
    ''' Serves 1.6.30 up to below 1.10.8 and is the next step down for the 1.10.8 method. It writes
    ''' only the invoice header itself and hands the other listed types to the 1.6.8 method, so a
    ''' GetQuery call in this range runs at most two version methods. The four external-document
    ''' types are not listed here and end in this method's Case Else.
    ''' </summary>
    Friend Function GetQuery_EqualOrGreater_1_6_30_AndLess_1_10_8(queryType As QueryTypes) As GetQueryResult
        ' Replaced either by the forwarded result or by the object built after End Select.
        Dim result As New GetQueryResult
        Dim bFound As Boolean = False
        Dim sqlQuery As String = ""
        Dim queryParams As New List(Of QueryParams)

        Select Case queryType

            ' The list also forwards Companies and TrackingNumbers, which the 1.6.8 method builds,
            ' and the three CSV types, which it rejects. Listing a type here only forwards it;
            ' whether the request succeeds is decided one level down.
            Case QueryTypes.InvoicesForOneCompany, _
                      QueryTypes.CreditNotesForOneCompany, _
                      QueryTypes.InvoicePayments, _
                      QueryTypes.Companies, _
                      QueryTypes.TrackingNumbers, _
                      QueryTypes.InvoicesNreiPositions, _
                      QueryTypes.InvoicesNreiPaymentInfos, _
                      QueryTypes.CreditNotesNreiHeader, _
                      QueryTypes.CreditNotesNreiPositions, _
                      QueryTypes.CreditNotesNreiPaymentInfos

                ' Query types unchanged since 1.6.8 come back from the older method as a finished
                ' result. bFound = True keeps the block after End Select from replacing that
                ' result with the empty local query. A type listed neither here nor in its own
                ' Case reaches Case Else and throws. A new query type therefore has to be added to
                ' every version method from its first version upward.
                result = GetQuery_EqualOrGreater_1_6_8_AndLess_1_6_30(queryType)
                bFound = True

            ' Before the key date, the address columns keep the 1.6.8 choice between the order's
            ' address and the fallback order row, and FirstName now switches as well. From the key
            ' date on, VATID comes from tRechnung.cKundeUstId instead of the customer's nTyp 1
            ' address. CustomerNo comes from tRechnung.cKundenNr instead of the order-address
            ' customer, which is NULL without an order.
            Case QueryTypes.InvoicesNreiHeader
                ' As in 1.6.8, an invoice without any tAuftragRechnung row still gives one row,
                ' with all order columns NULL, because every join is a LEFT OUTER JOIN.
                queryParams.Add(JTL.Connector.QueryParams.InvoiceDateFrom)
                ' PaymentDate and TotalGrossAmount come from vRechnungEckdaten per invoice. When
                ' an invoice yields one row per order, each of those rows repeats the same total,
                ' so summing the column counts that invoice once per order.
                queryParams.Add(JTL.Connector.QueryParams.InvoiceDateTo)
                queryParams.Add(JTL.Connector.QueryParams.CompanyIDs)
                ' Same shape as the 1.6.8 header, with three changes. First, the order comes from
                ' tAuftragRechnung, so an invoice linked to several orders gives one row per
                ' order. Second, address, customer-number and VAT columns switch on
                ' tRechnung.dErstellt between order or customer data and the invoice's own address
                ' views. Third, drafts and pro-forma invoices are excluded.
                sqlQuery = "SELECT
tRechnung.kRechnung                                     AS docId,           -- DB-Key der Rechnung                     
    -- wird nicht selektiert                            AS -                -- ID                                      
    -- wird nicht selektiert                            AS -                -- ImportID                                
    -- wird nicht selektiert                            AS -                -- ImportItemInformation                   
    -- wird nicht selektiert                            AS -                -- WebObjectMappingID                      
    -- wird nicht selektiert                            AS -                -- WebSubObjectMappingID                   
    -- wird nicht selektiert                            AS -                -- BookingStateID                          
    -- wird nicht selektiert                            AS -                -- BookingStateRemarks                     
    -- wird nicht selektiert                            AS Hdr_APmtA        -- AdditionalPaymentAmount                 
    -- wird nicht selektiert                            AS Hdr_APmtAEUR     -- AdditionalPaymentAmountEUR              
    -- wird nicht selektiert                            AS -                -- AncillaryServicesVATRate                
    -- wird nicht selektiert                            AS Hdr_CoDa         -- CashOnDeliveryAmount                    
    -- wird nicht selektiert                            AS Hdr_CoDaEUR      -- CashOnDeliveryAmountEUR                 
" & SqlSwitchByVatidKeyDate("tRechnung.dErstellt", "CASE WHEN vAuftrag.kAuftrag IS NULL THEN amazonBestellung2.cBuyerCompanyName ELSE vAuftragRechnungsadresse.cFirma END", "vRechnungRechnungsadresse.cFirma") & "            AS Hdr_CN,          -- CompanyName                             
" & SqlSwitchByVatidKeyDate("tRechnung.dErstellt", "CASE WHEN vAuftrag.kAuftrag IS NULL THEN amazonBestellung2.cBillCountry ELSE vAuftragRechnungsadresse.cISO END", "vRechnungRechnungsadresse.cISO") & "              AS Hdr_C,           -- Country                                 
0.0                                                     AS Hdr_CA,          -- CouponAmount                            
    -- wird nicht selektiert                            AS Hdr_CAEur,       -- CouponAmountEUR                         
REPLACE(UPPER(RTRIM(tRechnung.cWaehrung)), 'US-DOLLAR', 'USD') AS Hdr_CC,   -- Currency                                
tKundenGruppe.cName                                     AS Hdr_CGrp,        -- CustomerGroup                           
CONVERT(NVARCHAR, tRechnung.kKunde)                     AS Hdr_CID,         -- CustomerID                              
" & SqlSwitchByVatidKeyDate("tRechnung.dErstellt", "AuftragRechnungsadresseKunde.cKundenNr", "tRechnung.cKundenNr") & "                         AS Hdr_CNo,         -- CustomerNo                              
" & SqlSwitchByVatidKeyDate("tRechnung.dErstellt", "CASE WHEN vAuftrag.kAuftrag IS NULL THEN amazonBestellung2.cBillCity ELSE vAuftragRechnungsadresse.cOrt END", "vRechnungRechnungsadresse.cOrt") & "              AS Hdr_City,        -- City                                    
tKunde.nDebitorennr                                     AS Hdr_DN,          -- DebtorNo                                
" & SqlSwitchByVatidKeyDate("tRechnung.dErstellt", "CASE WHEN vAuftrag.kAuftrag IS NULL THEN amazonBestellung2.cShipCountry ELSE vAuftragLieferadresse.cISO END", "vRechnungLieferadresse.cISO") & "                 AS Hdr_DlC,         -- DeliveryCountry                         
" & SqlSwitchByVatidKeyDate("tRechnung.dErstellt", "CASE WHEN vAuftrag.kAuftrag IS NULL THEN amazonBestellung2.cShipCity ELSE vAuftragLieferadresse.cOrt END", "vRechnungLieferadresse.cOrt") & "                 AS Hdr_DlCt,        -- DeliveryCity                            
CASE WHEN vAuftrag.kAuftrag IS NULL                                                                                    
  THEN CONVERT(DATE, amazonBestellung2.dEarliestDeliveryAt)                                                            
  ELSE CONVERT(DATE, vAuftrag.dVoraussichtlichesLieferdatum)                                                           
END                                                     AS Hdr_DlDt,        -- DeliveryDate                            
" & SqlSwitchByVatidKeyDate("tRechnung.dErstellt", "CASE WHEN vAuftrag.kAuftrag IS NULL THEN amazonBestellung2.cShipPostalCode ELSE vAuftragLieferadresse.cPLZ END", "vRechnungLieferadresse.cPLZ") & "                 AS Hdr_DlZ,         -- DeliveryZIP                             
    -- wird nicht selektiert                            AS Hdr_DL,          -- DocumentLink                            
10                                                      AS Hdr_DT,          -- Document Type; 10 = Rechnung            
tKunde.cEbayName                                        AS Hdr_EbNm,        -- EbayName                                
vAuftrag.cVerwendungszweck                              AS Hdr_EbPmtID,     -- EbayPaymentID                           
" & SqlSwitchByVatidKeyDate("tRechnung.dErstellt", "CASE WHEN vAuftrag.kAuftrag IS NULL THEN amazonBestellung2.cBuyerEmail ELSE vAuftragRechnungsadresse.cMail END", "vRechnungRechnungsadresse.cMail") & "             AS Hdr_EM,          -- EMail                                   
" & SqlSwitchByVatidKeyDate("tRechnung.dErstellt", "CASE WHEN vAuftrag.kAuftrag IS NULL THEN amazonBestellung2.cBuyerName ELSE vAuftragRechnungsadresse.cName END", "vRechnungRechnungsadresse.cName") & "             AS Hdr_FamN,        -- FamiliyName                             
tRechnung.fWaehrungsfaktor                              AS Hdr_FCExR,       -- ForeignCurrencyExchangeRate             
" & SqlSwitchByVatidKeyDate("tRechnung.dErstellt", "vAuftragRechnungsadresse.cVorname", "vRechnungRechnungsadresse.cVorname") & "          AS Hdr_FN,          -- FirstName                               
    -- wird nicht selektiert                            AS Hdr_FS,          -- FactoringStatus                         
    -- wird nicht selektiert                            AS Hdr_GwA,         -- GiftWrapAmount                          
    -- wird nicht selektiert                            AS Hdr_GwAEUR,      -- GiftWrapAmountEUR                       
CONVERT(DATE, tRechnung.dErstellt)                      AS Hdr_IDt,         -- InvoiceDate                             
tRechnung.cRechnungsNr                                  AS Hdr_INo,         -- InvoiceNo                               
CONVERT(BIT, CASE WHEN tRechnung.nSteuereinstellung = 20 THEN 1 ELSE 0 END) AS Hdr_IsNet,          -- IsNet            
    -- wird nicht selektiert                            AS Hdr_IsPf,        -- IsProForma                              
    -- wird nicht selektiert                            AS Hdr_IT,          -- IncoTerm                                
    -- TODO: noch klaeren                               AS Hdr_KlnId,       -- KlarnaID                                
CASE WHEN vAuftrag.kAuftrag IS NULL                                                                                    
  THEN CONVERT(DATE, amazonBestellung2.dErstellt)                                                                      
  ELSE CONVERT(DATE, vAuftrag.dErstellt)                                                                               
END                                                     AS  Hdr_ODt,         -- OrderDate                              
CASE WHEN vAuftrag.kAuftrag IS NULL                                                                                    
  THEN tRechnung.cExterneAuftragsnummer                                                                                
  ELSE vAuftrag.cAuftragsNr                                                                                            
END                                                     AS Hdr_OID,         -- OrderID                                 
    -- wird nicht selektiert                            AS Hdr_PB,          -- PostBox                                 
CONVERT(DATE, vRechnungEckdaten.dBezahlt)               AS Hdr_PmDt,        -- PaymentDate                             
" & SqlSwitchByVatidKeyDate("tRechnung.dErstellt", "CASE WHEN vAuftrag.kAuftrag IS NULL THEN amazonBestellung2.cBuyerEmail ELSE vAuftragLieferadresse.cMail END", "vRechnungLieferadresse.cMail") & "                AS Hdr_PPEm,         -- PayPalEMail                            
    -- wird nicht selektiert                            AS Hdr_PrvOID,      -- PreviousOrderID                         
    -- wird nicht selektiert                            AS Hdr_PrvINo,      -- PreviousInvoiceNo                       
    -- wird nicht selektiert                            AS Hdr_PrvIDt,      -- PreviousInvoiceDate                     
    -- wird nicht selektiert                            AS Hdr_PL,          -- PurchaseLink                            
tAuftragText.cHinweis                                   AS Hdr_Rmrks,       -- Remarks                                 
0.0                                                     AS Hdr_ShA,         -- ShippingAmount                          
    -- wird nicht selektiert                            AS Hdr_ShAEUR,      -- ShippingAmountEUR                       
CONVERT(DATE, Versandinfo.Versanddatum)                 AS Hdr_ShDt,        -- ShippingDate                            
    -- TODO: noch klaeren -> Berger                     AS Hdr_ShGrp,       -- ShippingGroup                           
CONVERT(NVARCHAR, vAuftrag.kShop)                       AS Hdr_SID,         -- ShopID                                  
tShop.cName                                             AS Hdr_SN,          -- ShopName                                
" & SqlSwitchByVatidKeyDate("tRechnung.dErstellt", "CASE WHEN vAuftrag.kAuftrag IS NULL THEN amazonBestellung2.cBillAddress1 ELSE vAuftragRechnungsadresse.cStrasse END", "vRechnungRechnungsadresse.cStrasse") & "          AS Hdr_Str,         -- Street                                  
CONVERT(NVARCHAR, tREchnung.kPlattform)                 AS Hdr_SSID,        -- SubShopID                               
tPlattform.cName                                        AS Hdr_SSN,         -- SubShopName                             
tRechnung.cExterneAuftragsnummer                        AS Hdr_SSOID,       -- SubShopOrderID                          
ROUND(vRechnungEckdaten.fVkBruttoGesamt, 2)             AS Hdr_TGrossA,     -- TotalGrossAmount                        
    -- TODO: noch klären                                AS Hdr_TGrossAEUR,  -- TotalGrossAmountEUR                     
    -- wird nicht selektiert                            AS Hdr_TNetA,       -- TotalNetAmount                          
    -- wird nicht selektiert                            AS Hdr_TNetAEur,    -- TotalNetAmountEUR                       
    -- wird nicht selektiert                            AS Hdr_TVatA,       -- TotalVATAmount                          
    -- wird nicht selektiert                            AS Hdr_TVatAEur,    -- TotalVATAmountEUR                       
    -- wird nicht selektiert                            AS Hdr_TNo,         -- TrackingNumbers                         
    -- wird nicht selektiert                            AS Hdr_TT,          -- TransactionType                         
    -- TODO: noch klaeren -> Berger                     AS Hdr_VatDp,       -- VATDisplayed                            
" & SqlSwitchByVatidKeyDate("tRechnung.dErstellt", "tAdresse2.cUstId", "tRechnung.cKundeUstId") & "     AS Hdr_VatID,       -- VATID 
" & SqlSwitchByVatidKeyDate("tRechnung.dErstellt", "CASE WHEN vAuftrag.kAuftrag IS NULL THEN amazonBestellung2.cBillPostalCode ELSE vAuftragRechnungsadresse.cPLZ END", "vRechnungRechnungsadresse.cPLZ") & "              AS Hdr_Zip          -- ZIP                                     
                                                                                                                       
FROM Rechnung.tRechnung                                                                                                
LEFT OUTER JOIN Verkauf.tAuftragRechnung ON tAuftragRechnung.kRechnung = tRechnung.kRechnung                           
LEFT OUTER JOIN Verkauf.vAuftrag ON vAuftrag.kAuftrag = tAuftragRechnung.kAuftrag                                      
LEFT OUTER JOIN Rechnung.vRechnungEckdaten ON vRechnungEckdaten.kRechnung = tRechnung.kRechnung                        
LEFT OUTER JOIN Verkauf.vAuftragRechnungsadresse ON vAuftragRechnungsadresse.kAuftrag = vAuftrag.kAuftrag              
LEFT OUTER JOIN dbo.tKunde AS AuftragRechnungsadresseKunde ON AuftragRechnungsadresseKunde.kKunde = vAuftragRechnungsadresse.kKunde 
LEFT OUTER JOIN Verkauf.vAuftragLieferadresse ON vAuftragLieferadresse.kAuftrag = vAuftrag.kAuftrag                    
LEFT OUTER JOIN Rechnung.vRechnungRechnungsadresse ON vRechnungRechnungsadresse.kRechnung = tRechnung.kRechnung        
LEFT OUTER JOIN Rechnung.vRechnungLieferadresse    ON vRechnungLieferadresse.kRechnung    = tRechnung.kRechnung        
LEFT OUTER JOIN dbo.tkunde ON tkunde.kKunde = tRechnung.kKunde                                                         
LEFT OUTER JOIN dbo.tKundengruppe ON tKundengruppe.kKundenGruppe = tkunde.kKundenGruppe                                
OUTER APPLY (SELECT TOP 1 *                                                                                            
  FROM dbo.tAdresse adr2                                                                                               
  WHERE adr2.kKunde = tkunde.kKunde AND adr2.nTyp = 1                                                                  
  ORDER BY adr2.nStandard DESC, adr2.kAdresse DESC) tAdresse2                                                          
LEFT OUTER JOIN dbo.tShop ON tShop.kShop = vAuftrag.kShop                                                              
LEFT OUTER Join dbo.tPlattform ON tPlattform.nPlattform = tREchnung.kPlattform                                         
LEFT OUTER JOIN Verkauf.tAuftragText ON tAuftragText.kAuftrag = vAuftrag.kAuftrag                                      
LEFT OUTER JOIN (                                                                                                      
  SELECT                                                                                                               
    vLieferschein.kBestellung AS kAuftrag,                                                                             
    MIN(tVersand.dVersendet) AS Versanddatum                                                                           
    FROM Auslieferung.vLieferschein JOIN dbo.tVersand ON tVersand.kLieferschein = vLieferschein.kLieferschein          
    GROUP BY vLieferschein.kBestellung                                                                                 
  ) AS Versandinfo ON Versandinfo.kAuftrag = vAuftrag.kAuftrag                                                         
OUTER APPLY (                                                                                                          
    SELECT TOP 1 * FROM dbo.pf_amazon_bestellung WHERE pf_amazon_bestellung.cOrderId = tRechnung.cExterneAuftragsnummer 
  ) AS amazonBestellung2                                                                                               
                                                                                                                       
WHERE tRechnung.kFirmaHistory IN (SELECT kFirmaHistory FROM dbo.tFirmaHistory WHERE @CompanyIDs LIKE CONCAT('%,', tFirmaHistory.kFirma, ',%')) 
AND tRechnung.dErstellt >= @DateFrom AND tRechnung.dErstellt < @DateTo AND tRechnung.kPlattform <> 7                                    
AND tRechnung.nIstEntwurf = 0 AND tRechnung.nIstProforma = 0                                                           
ORDER BY vAuftrag.kShop, tRechnung.kKunde, vAuftrag.cAuftragsNr, tRechnung.cRechnungsNr, tRechnung.dErstellt           "

            ' Catches the four external-document types for versions from 1.6.30 up to below
            ' 1.10.8, because they appear neither in the forwarding list nor as a Case of their
            ' own. The message names this method by its lower bound only.
            Case Else
                Throw New ApplicationException("QueryProvider.GetQuery_EqualOrGreater_1_6_30(): Unhandled QueryType " & queryType.ToString)
        End Select

        ' Only the InvoicesNreiHeader path gets here with bFound False, because the forwarding
        ' Case has set it.
        If Not bFound Then
            result = New GetQueryResult
            result.Query = sqlQuery
            result.NeededParams = queryParams
        End If

        Return result
    End Function

#End Region

#Region "Rechnungsabruf: GetQuery_EqualOrGreater_1_10_8_AndLess_2_1_0"

    ''' <summary>
    ''' Serves 1.10.8 up to below 2.1.0 and is the forwarding target of the 2.1.0 method. It adds
    ''' the four external-document queries and forwards every other type to the 1.6.30 method, which
    ''' may forward again. InvoicesNreiPositions in this range therefore passes through three
    ''' methods, this one, 1.6.30 and 1.6.8, where the SQL is built.
    ''' </summary>
    Friend Function GetQuery_EqualOrGreater_1_10_8_AndLess_2_1_0(queryType As QueryTypes) As GetQueryResult
        Dim result As New GetQueryResult
        Dim bFound As Boolean = False
        Dim sqlQuery As String = ""
        Dim queryParams As New List(Of QueryParams)

        Select Case queryType

            ' Unlike the 1.6.30 list, this one includes InvoicesNreiHeader, because this range has
            ' no header of its own and takes the 1.6.30 one. Removing a type here without adding a
            ' Case for it would make it throw in this method's Case Else.
            Case QueryTypes.InvoicesForOneCompany, _
                      QueryTypes.CreditNotesForOneCompany, _
                      QueryTypes.InvoicePayments, _
                      QueryTypes.Companies, _
                      QueryTypes.TrackingNumbers, _
                      QueryTypes.InvoicesNreiHeader, _
                      QueryTypes.InvoicesNreiPositions, _
                      QueryTypes.InvoicesNreiPaymentInfos, _
                      QueryTypes.CreditNotesNreiHeader, _
                      QueryTypes.CreditNotesNreiPositions, _
                      QueryTypes.CreditNotesNreiPaymentInfos

                ' Types not rewritten for 1.10.8 are taken unchanged from the 1.6.30 method, which
                ' in turn hands most of them down to the 1.6.8 method.
                result = GetQuery_EqualOrGreater_1_6_30_AndLess_1_10_8(queryType)
                bFound = True

            ' The header also returns transId of the first transaction and nBelegTyp next to
            ' docId. Country, city, street, ZIP, e-mail and family name come from the document's
            ' billing fields (cRA...). Delivery country, city and ZIP come from that first
            ' transaction's cLA fields. Currency is taken as stored, without the trimming and
            ' upper-casing done in the invoice headers. TotalNetAmount is filled here, which the
            ' invoice headers leave out.
            Case QueryTypes.ExternalDocumentsNreiHeader

                ' DebtorNo comes from the document's own nDebitorenNr, not from tKunde. Only
                ' CustomerGroup and the name column for Hdr_EbNm are read through tKunde, and both
                ' are NULL for a document without a customer.
                queryParams.Add(JTL.Connector.QueryParams.InvoiceDateFrom)
                ' Street joins the three billing lines with single spaces through CONCAT, which
                ' treats NULL as an empty string. 'X' with two NULL lines gives 'X' followed by
                ' two spaces, and the column is never NULL.
                queryParams.Add(JTL.Connector.QueryParams.InvoiceDateTo)
                ' Types other than 0 and 1 that are not in the ignore list get Hdr_DT -1. The
                ' ignore list and this CASE are independent, so adding a type to one changes
                ' nothing in the other.
                queryParams.Add(JTL.Connector.QueryParams.CompanyIDs)
                ' Only this query goes through String.Format, so its ODBC date literal needs
                ' doubled braces; a single brace would make String.Format throw a FormatException.
                ' {0} receives _ExternalDocTypesToIgnore joined with ", ", giving for example NOT
                ' IN (2). An empty list would produce "NOT IN ()" and the statement would fail.
                ' The OUTER APPLY takes only the transaction with the lowest key, so each document
                ' gives one row. The WHERE test on that transaction's order date drops documents
                ' without any transaction, since a NULL date compares as unknown. Rows are ordered
                ' by document date, not by docId.
                sqlQuery = String.Format("SELECT
                    tExternerBeleg.kExternerBeleg                           AS docId,           -- DB-Key des externen Belegs
                    tExternerBelegTransaktion.kExternerBelegTransaktion     AS transId,         -- DB-Key der Transaktion
                    tExternerBeleg.nBelegTyp                                AS nBelegTyp,
                        -- wird nicht selektiert                            AS -                -- ID
                        -- wird nicht selektiert                            AS -                -- ImportID
                        -- wird nicht selektiert                            AS -                -- ImportItemInformation
                        -- wird nicht selektiert                            AS -                -- WebObjectMappingID
                        -- wird nicht selektiert                            AS -                -- WebSubObjectMappingID
                        -- wird nicht selektiert                            AS -                -- BookingStateID
                        -- wird nicht selektiert                            AS -                -- BookingStateRemarks
                        -- wird nicht selektiert                            AS Hdr_APmtA        -- AdditionalPaymentAmount
                        -- wird nicht selektiert                            AS Hdr_APmtAEUR     -- AdditionalPaymentAmountEUR
                        -- wird nicht selektiert                            AS -                -- AncillaryServicesVATRate
                        -- wird nicht selektiert                            AS Hdr_CoDa         -- CashOnDeliveryAmount
                        -- wird nicht selektiert                            AS Hdr_CoDaEUR      -- CashOnDeliveryAmountEUR
                        -- wird nicht selektiert ??                         AS Hdr_CN,          -- CompanyName
                    tExternerBeleg.cRALandISO                               AS Hdr_C,           -- Country
                    0.0                                                     AS Hdr_CA,          -- CouponAmount
                        -- wird nicht selektiert                            AS Hdr_CAEur,       -- CouponAmountEUR
                    tExternerBeleg.cWaehrungISO                             AS Hdr_CC,          -- Currency
                    tKundenGruppe.cName                                     AS Hdr_CGrp,        -- CustomerGroup
                    CONVERT(NVARCHAR, tExternerBeleg.kKunde)                AS Hdr_CID,         -- CustomerID
                        -- wird nicht selektiert ??                         AS Hdr_CNo,         -- CustomerNo
                    tExternerBeleg.cRAOrt                                   AS Hdr_City,        -- City
                    tExternerBeleg.nDebitorenNr                             AS Hdr_DN,          -- DebtorNo
                    tExternerBelegTransaktion.cLALandISO                    AS Hdr_DlC,         -- DeliveryCountry
                    tExternerBelegTransaktion.cLAOrt                        AS Hdr_DlCt,        -- DeliveryCity
                    -- TODO: Passt das?  -- CONVERT(DATE,  tExternerBelegTransaktion.dTransaktionsdatumUtc) AS Hdr_DlDt,        -- DeliveryDate
                    tExternerBelegTransaktion.cLAPostcode                   AS Hdr_DlZ,         -- DeliveryZIP
                        -- wird nicht selektiert                            AS Hdr_DL,          -- DocumentLink
                    CASE tExternerBeleg.nBelegtyp 
                        WHEN 0 THEN 11                                                          -- 11 = ext. Rechnung
                        WHEN 1 THEN 21                                                          -- 21 = ext. Gutschrift
                        ELSE -1                                                                 -- -1 = unbekannt
                    END                                                     AS Hdr_DT,          -- Document Type
                    tKunde.cEbayName                                        AS Hdr_EbNm,        -- EbayName
                        -- wird nicht selektiert ??                         AS Hdr_EbPmtID,     -- EbayPaymentID
                    tExternerBeleg.cRAMail                                  AS Hdr_EM,          -- EMail
                    tExternerBeleg.cRAName                                  AS Hdr_FamN,        -- FamiliyName
                    tExternerBeleg.fWaehrungsfaktor                         AS Hdr_FCExR,       -- ForeignCurrencyExchangeRate
                        -- wird nicht selektiert ??                         AS Hdr_FN,          -- FirstName
                        -- wird nicht selektiert                            AS Hdr_FS,          -- FactoringStatus
                        -- wird nicht selektiert                            AS Hdr_GwA,         -- GiftWrapAmount
                        -- wird nicht selektiert                            AS Hdr_GwAEUR,      -- GiftWrapAmountEUR
                    CONVERT(DATE, tExternerBeleg.dBelegdatumUtc)            AS Hdr_IDt,         -- InvoiceDate
                    tExternerBeleg.cBelegnr                                 AS Hdr_INo,         -- InvoiceNo
                    CONVERT(BIT, CASE WHEN tExternerBeleg.nSteuereinstellung = 20 THEN 1 ELSE 0 END) AS Hdr_IsNet,          -- IsNet
                        -- wird nicht selektiert                            AS Hdr_IsPf,        -- IsProForma
                        -- wird nicht selektiert                            AS Hdr_IT,          -- IncoTerm
                        -- wird nicht selektiert                            AS Hdr_KlnId,       -- KlarnaID
                    CONVERT(DATE, tExternerBelegTransaktion.dExternesAuftragsdatumUtc) AS  Hdr_ODt,         -- OrderDate
                    tExternerBelegTransaktion.cExterneAuftragsnummer        AS Hdr_OID,         -- OrderID
                        -- wird nicht selektiert                            AS Hdr_PB,          -- PostBox
                        -- wird nicht selektiert                            AS Hdr_PmDt,        -- PaymentDate
                        -- wird nicht selektiert                            AS Hdr_PPEm,        -- PayPalEMail
                        -- wird nicht selektiert                            AS Hdr_PrvOID,      -- PreviousOrderID
                    tExternerBeleg.cBezugsbelegnr                           AS Hdr_PrvINo,      -- PreviousInvoiceNo
                        -- wird nicht selektiert                            AS Hdr_PrvIDt,      -- PreviousInvoiceDate
                        -- wird nicht selektiert                            AS Hdr_PL,          -- PurchaseLink
                    tExternerBeleg.cHinweis                                 AS Hdr_Rmrks,       -- Remarks
                    0.0                                                     AS Hdr_ShA,         -- ShippingAmount
                        -- wird nicht selektiert                            AS Hdr_ShAEUR,      -- ShippingAmountEUR
                    -- TODO: Passt das?   -- CONVERT(DATE,  tExternerBelegTransaktion.dTransaktionsdatumUtc)                  AS Hdr_ShDt,        -- ShippingDate
                        -- TODO: noch klaeren -> Berger                     AS Hdr_ShGrp,       -- ShippingGroup
                        -- wird nicht selektiert ?? CONVERT(NVARCHAR, vAuftrag.kShop) AS Hdr_SID,         -- ShopID
                        -- wird nicht selektiert ?? tShop.cName                       AS Hdr_SN,          -- ShopName
                    CONCAT(tExternerBeleg.cRAAdresse1, ' ', tExternerBeleg.cRAAdresse2, ' ', tExternerBeleg.cRAAdresse3) AS Hdr_Str,         -- Street
                    CONVERT(NVARCHAR, tExternerBeleg.kPlattform)            AS Hdr_SSID,        -- SubShopID
                    tPlattform.cName                                        AS Hdr_SSN,         -- SubShopName
                    tExternerBelegTransaktion.cExterneAuftragsnummer        AS Hdr_SSOID,       -- SubShopOrderID
                    ROUND(tExternerBelegEckdaten.fVkBrutto , 2)             AS Hdr_TGrossA,     -- TotalGrossAmount
                        -- TODO: noch klären                                AS Hdr_TGrossAEUR,  -- TotalGrossAmountEUR
                    ROUND(tExternerBelegEckdaten.fVkNetto , 2)              AS Hdr_TNetA,       -- TotalNetAmount
                        -- wird nicht selektiert                            AS Hdr_TNetAEur,    -- TotalNetAmountEUR
                        -- wird nicht selektiert                            AS Hdr_TVatA,       -- TotalVATAmount
                        -- wird nicht selektiert                            AS Hdr_TVatAEur,    -- TotalVATAmountEUR
                        -- wird nicht selektiert                            AS Hdr_TNo,         -- TrackingNumbers
                        -- wird nicht selektiert                            AS Hdr_TT,          -- TransactionType
                        -- wird nicht selektiert                            AS Hdr_VatDp,       -- VATDisplayed
                    tExternerBeleg.cKaeuferUstId                            AS Hdr_VatID,       -- VATID
                    tExternerBeleg.cRAPostcode                              AS Hdr_Zip          -- ZIP

                    FROM Rechnung.tExternerBeleg
                    LEFT OUTER JOIN Rechnung.tExternerBelegEckdaten ON tExternerBelegEckdaten.kExternerBeleg = tExternerBeleg.kExternerBeleg

                    OUTER APPLY (SELECT TOP 1 * FROM Rechnung.tExternerBelegTransaktion 
                      WHERE tExternerBelegTransaktion.kExternerBeleg = tExternerBeleg.kExternerBeleg 
                      ORDER BY kExternerBelegTransaktion
                      ) AS tExternerBelegTransaktion
                    -- TODO: Sicherstellen dass Reihenfolge passt

                    LEFT OUTER JOIN dbo.tKunde ON tkunde.kKunde = tExternerBeleg.kKunde
                    LEFT OUTER JOIN dbo.tKundengruppe ON tKundengruppe.kKundenGruppe = tkunde.kKundenGruppe
                    LEFT OUTER Join dbo.tPlattform ON tPlattform.nPlattform = tExternerBeleg.kPlattform

                    WHERE tExternerBeleg.kFirmaHistory IN (
                        SELECT kFirmaHistory
                        FROM dbo.tFirmaHistory
                        WHERE @CompanyIDs LIKE CONCAT('%,', tFirmaHistory.kFirma, ',%')) 
                    AND tExternerBeleg.dBelegdatumUtc >= @DateFrom AND tExternerBeleg.dBelegdatumUtc < @DateTo 
                    AND tExternerBelegTransaktion.dExternesAuftragsdatumUtc >= {{d'2025-01-01'}}
                    AND tExternerBeleg.kPlattform <> 7
                    AND tExternerBeleg.nBelegtyp NOT IN ({0})

                    ORDER BY tExternerBeleg.dBelegdatumUtc 
                ", String.Join(", ", _ExternalDocTypesToIgnore))


            ' Each position reports its own transaction in transId. A document whose positions
            ' belong to two transactions shows both keys here, while its header shows only the
            ' lowest one. DistributionCountry and DistributionZIP come from each position's own
            ' transaction (cVA fields).
            Case QueryTypes.ExternalDocumentsNreiPositions
                ' The joins to the transaction and to the document are inner joins, so a position
                ' without both rows is not returned. Only the article join is optional.
                queryParams.Add(JTL.Connector.QueryParams.InvoiceDateFrom)
                ' nPositionstyp becomes 99 when NULL, as nType does for invoice positions. Weight
                ' uses fAnzahl the same way, so 0.25 and 2 give 500.
                queryParams.Add(JTL.Connector.QueryParams.InvoiceDateTo)
                ' Sorted by document key and position key, while the header is sorted by document
                ' date. The two result sets therefore arrive in different orders and are related
                ' only through docId.
                queryParams.Add(JTL.Connector.QueryParams.CompanyIDs)

                ' Joins every transaction of the document, not only the first one used by the
                ' header query. It applies neither the document-type exclusion nor the order-date
                ' bound of the header query, so positions relate to headers only through docId.
                ' Amounts are taken as stored and only rounded; no discount factor is applied.
                sqlQuery = "SELECT
                    tExternerBeleg.kExternerBeleg                           AS docId,                 -- DB-Key der Rechnung
                    tExternerBelegPosition.kExternerBelegPosition           AS posId,                 -- DB-Key der Pos
                    tExternerBelegTransaktion.kExternerBelegTransaktion     AS transId,               -- DB-Key der Transaktion
                        -- wird nicht selektiert                            AS -                      -- ID
                        -- wird nicht selektiert                            AS -                      -- InvoiceHeaderID
                    tArtikel.cBarcode                                       AS InvcPstn_ABcd,         -- ArticleBarCode
                    tExternerBelegPosition.cText                            AS InvcPstn_ADes,         -- ArticleDescription
                    tExternerBelegPosition.cArtNr                           AS InvcPstn_ANo,          -- ArticleNo1
                        -- wird nicht selektiert                            AS InvcPstn_ANo1,         -- ArticleNo2
                        -- wird nicht selektiert                            AS InvcPstn_ANo2,         -- ArticleNo3
                        -- wird nicht selektiert                            AS InvcPstn_ANoEx,        -- ArticleNoExternal
                        -- wird nicht selektiert                            AS InvcPstn_ANoM,         -- ArticleNoMaster
                        -- wird nicht selektiert                            AS InvcPstn_ASku,         -- ArticleSKU
                        -- wird nicht selektiert                            AS InvcPstn_ATT,          -- ArticleTaxTypeID
                    tArtikel.cHerkunftsland                                 AS InvcPstn_OC,           -- CountryOfOrigin
                        -- wird nicht selektiert                            AS InvcPstn_DlDt,         -- DeliveryDate
                        -- wird nicht selektiert                            AS InvcPstn_DiCeID,       -- DistributionCenterID
                        -- wird nicht selektiert                            AS InvcPstn_DiCeN,        -- DistributionCenterName
                    tExternerBelegTransaktion.cVALandISO                    AS InvcPstn_DiC,          -- DistributionCountry
                    tExternerBelegTransaktion.cVAPostcode                   AS InvcPstn_DiZ,          -- DistributionZIP
                    ROUND(tExternerBelegPosition.fVKBrutto, 2)              AS InvcPstn_PosGrossA,    -- GrossAmount
                    -- Rabatt TODO
                        -- wird nicht selektiert                            AS InvcPstn_PosGrossAEUR, -- GrossAmountEUR
                    ROUND(tExternerBelegPosition.fVKNetto, 2)               AS InvcPstn_PosNetA,      -- NetAmount
                    -- Rabatt TODO
                        -- wird nicht selektiert                            AS InvcPstn_PosNetAEUR,   -- NetAmountEUR
                    tExternerBelegPosition.fAnzahl                          AS InvcPstn_AQ,           -- Quantity
                    tArtikel.cTaric                                         AS InvcPstn_ATrn,         -- TaricNo
                    tExternerBelegPosition.cEinheit                         AS InvcPstn_AU,           -- Unit
                    tExternerBelegPosition.fMwStSatz                        AS InvcPstn_AVatP,        -- VATRate
                    tArtikel.fGewicht * tExternerBelegPosition.fAnzahl * 1000   AS InvcPstn_AWgt,     -- Weight
                    tExternerBelegPosition.fVKNetto                         AS InvcPstn_ANetA,        -- ArticleNetAmount
                        -- wird nicht selektiert                            AS InvcPstn_ANetAEUR,     -- ArticleNetAmountEUR
                    ISNULL(tExternerBelegPosition.nPositionstyp, 99)        AS nType                  -- Positionstype. Wird später ins Feld AST/AncillaryServiceType übernommen
                                                                                                                       
                    FROM Rechnung.tExternerBelegPosition
                    JOIN Rechnung.tExternerBelegTransaktion ON tExternerBelegTransaktion.kExternerBelegTransaktion = tExternerBelegPosition.kExternerBelegTransaktion
                    JOIN Rechnung.tExternerBeleg ON tExternerBeleg.kExternerBeleg = tExternerBelegTransaktion.kExternerBeleg
                    LEFT OUTER JOIN dbo.tArtikel ON tArtikel.kArtikel = tExternerBelegPosition.kArtikel

                    WHERE tExternerBeleg.kFirmaHistory IN (
                        SELECT kFirmaHistory
                        FROM dbo.tFirmaHistory
                        WHERE @CompanyIDs LIKE CONCAT('%,', tFirmaHistory.kFirma, ',%')) 
                    AND tExternerBeleg.dBelegdatumUtc >= @DateFrom AND tExternerBeleg.dBelegdatumUtc < @DateTo AND tExternerBeleg.kPlattform <> 7

                    ORDER BY tExternerBeleg.kExternerBeleg, tExternerBelegPosition.kExternerBelegPosition
                "

            ' Payments are tested with IN against the set of orders, so each payment joins at most
            ' once per document, however many positions point at its order. A document without
            ' matching payments gives one row with NULL payment columns.
            Case QueryTypes.ExternalDocumentsNreiPaymentInfos
                ' PmI_PTID prefers the document's kZahlungsart. A NULL there makes the <> 0 test
                ' unknown, so the payment's type is used, or "0" when that is missing as well.
                ' PmI_PTNo3 is the document number.
                queryParams.Add(JTL.Connector.QueryParams.InvoiceDateFrom)
                ' PmI_PTNo7 falls back to tZahlung.fBetrag, so a payment of -12.5 without a bank
                ' transaction gives "-12,50". PmI_PTNo9 has no such fallback and stays NULL in
                ' that case.
                queryParams.Add(JTL.Connector.QueryParams.InvoiceDateTo)
                ' This query does not call GetSelectForOrderAttributes_168, so PmI_PTNo14 stays
                ' commented out and the SQL Server version is never parsed for it. Neither the
                ' ignored document types nor the header's order-date bound are applied.
                queryParams.Add(JTL.Connector.QueryParams.CompanyIDs)
                ' Payments are found through the orders of the document's positions, via
                ' kAuftragPosition. A document whose positions span several orders gets the
                ' payments of all of them. There is no sign filter on fBetrag. PmI_PTNo7 falls
                ' back to the payment amount when no bank transaction is linked.
                sqlQuery = "SELECT
                    tExternerBeleg.kExternerBeleg                           AS docId,           -- DB-Key der Rechnung
                    tZahlungsart.kZahlungsart                               AS kZahlungsart,    -- DB-Key der Zahlungsart
                    tZahlung.kZahlung                                       AS kZahlung,        -- DB-Key der Zahlung
                    tZahlungsabgleichUmsatz.kZahlungsabgleichUmsatz         AS kZahlungsabgleichUmsatz, -- DB-Key der ZahlungsabgleichUmsatz
                        -- wird nicht selektiert                            AS -                -- ID
                        -- wird nicht selektiert                            AS -                -- InvoiceHeaderID
                    tZahlungsart.cName                                      AS PmI_PTN,         -- PaymentTypeName
                    CONVERT(NVARCHAR, CASE WHEN tExternerBeleg.kZahlungsart <> 0
                      THEN tExternerBeleg.kZahlungsart ELSE ISNULL(tZahlung.kZahlungsart, 0) END) AS PmI_PTID, -- PaymentTypeID
                    tZahlung.cExternalTransactionID                         AS PmI_PTNo1,       -- PaymentTransactionNo1
                    (CASE WHEN ISNULL(tZahlung.cExternalTransactionID, '') <> ISNULL(tZahlungsabgleichUmsatz.cTransaktionID, '')
                      THEN tZahlungsabgleichUmsatz.cTransaktionID ELSE NULL END) AS PmI_PTNo2,  -- PaymentTransactionNo2
                    tExternerBeleg.cBelegnr                                 AS PmI_PTNo3,       -- PaymentTransactionNo3
                    tZahlungsabgleichUmsatz.cVerwendungszweck               AS PmI_PTNo4,       -- PaymentTransactionNo4
                    tZahlungsabgleichUmsatz.cKonto                          AS PmI_PTNo5,       -- PaymentTransactionNo5
                    tZahlungsabgleichUmsatz.cKontozusatz                    AS PmI_PTNo6,       -- PaymentTransactionNo6
                    REPLACE(FORMAT(ISNULL(tZahlungsabgleichUmsatz.fBetrag, tZahlung.fBetrag), '0.00'), '.', ',') AS PmI_PTNo7, -- PaymentTransactionNo7
                    tZahlungsabgleichUmsatz.cWaehrungISO                    AS PmI_PTNo8,       -- PaymentTransactionNo8
                    FORMAT(tZahlungsabgleichUmsatz.dBuchungsdatum, 'yyyy-MM-dd') AS PmI_PTNo9,  -- PaymentTransactionNo9
                    tZahlungsabgleichUmsatz.cName                           AS PmI_PTNo10,      -- PaymentTransactionNo10
                        -- wird nicht selektiert                            AS PmI_PTNo11,      -- PaymentTransactionNo11
                    tZahlungsabgleichUmsatz.cKontoIdentifikation            AS PmI_PTNo12,      -- PaymentTransactionNo12
                    tZahlung.cHinweis                                       AS PmI_PTNo13       -- PaymentTransactionNo13
                        -- wird nicht selektiert                            AS PmI_PTNo14       -- PaymentTransactionNo14
                        -- wird nicht selektiert                            AS PmI_PTNo15       -- PaymentTransactionNo15
                                                                                                                       
                    FROM Rechnung.tExternerBeleg

                    LEFT OUTER JOIN dbo.tZahlung ON tZahlung.kBestellung IN (
	                    SELECT tAuftragPosition.kAuftrag 
	                    FROM Rechnung.tExternerBelegPosition
	                    JOIN Rechnung.tExternerBelegTransaktion ON tExternerBelegTransaktion.kExternerBelegTransaktion = tExternerBelegPosition.kExternerBelegTransaktion
	                    JOIN Verkauf.tAuftragPosition ON tAuftragPosition.kAuftragPosition = tExternerBelegPosition.kAuftragPosition
	                    WHERE tExternerBelegTransaktion.kExternerBeleg = tExternerBeleg.kExternerBeleg
                    )

                    LEFT OUTER JOIN dbo.tZahlungsart ON tZahlungsart.kZahlungsart =
                      (CASE WHEN tExternerBeleg.kZahlungsart <> 0 THEN tExternerBeleg.kZahlungsart ELSE tZahlung.kZahlungsart END)

                    LEFT OUTER JOIN dbo.tZahlungsabgleichUmsatz ON tZahlungsabgleichUmsatz.kZahlungsabgleichUmsatz = tZahlung.kZahlungsabgleichUmsatz

                    WHERE tExternerBeleg.kFirmaHistory IN (
                        SELECT kFirmaHistory
                        FROM dbo.tFirmaHistory
                        WHERE @CompanyIDs LIKE CONCAT('%,', tFirmaHistory.kFirma, ',%')) 
                    AND tExternerBeleg.dBelegdatumUtc >= @DateFrom AND tExternerBeleg.dBelegdatumUtc < @DateTo AND tExternerBeleg.kPlattform <> 7

                    ORDER BY tExternerBeleg.kExternerBeleg, tZahlungsart.kZahlungsart, tZahlung.kZahlung
                "

            ' Selects by document key range, like the invoice tracking query, but reaches delivery
            ' notes through the orders of the document's positions instead of tAuftragRechnung. No
            ' company, date or platform filter applies; the key range alone limits the rows.
            Case QueryTypes.ExternalDocumentsTrackingNumbers
                ' A document whose positions have no kAuftragPosition link, or whose orders have
                ' no delivery notes, yields no row, because the joins to tLieferschein and
                ' tVersand are inner.
                queryParams.Add(JTL.Connector.QueryParams.MinOrderPrimaryKey)
                ' Both bounds refer to kExternerBeleg keys here, not invoice keys, although the
                ' parameter names are the same as in the invoice tracking query.
                queryParams.Add(JTL.Connector.QueryParams.MaxOrderPrimaryKey)

                ' DISTINCT is needed because several positions of one order reach the same
                ' delivery notes and would repeat each tracking code. The key range on
                ' kExternerBeleg includes both bounds, and empty codes are dropped.
                sqlQuery = "SELECT DISTINCT
                    tExternerBeleg.kExternerBeleg   AS OrderPrimaryKey, 
                    tVersand.cIdentCode             AS TrackingNumber

                    FROM Rechnung.tExternerBeleg
                    JOIN dbo.tLieferschein on kBestellung IN (
	                    SELECT tAuftragPosition.kAuftrag 
	                    FROM Rechnung.tExternerBelegPosition
	                    JOIN Rechnung.tExternerBelegTransaktion ON tExternerBelegTransaktion.kExternerBelegTransaktion = tExternerBelegPosition.kExternerBelegTransaktion
	                    JOIN Verkauf.tAuftragPosition ON tAuftragPosition.kAuftragPosition = tExternerBelegPosition.kAuftragPosition
	                    WHERE tExternerBelegTransaktion.kExternerBeleg = tExternerBeleg.kExternerBeleg
                    )
                    JOIN dbo.tVersand ON tLieferschein.kLieferschein = tVersand.kLieferschein

                    WHERE tExternerBeleg.kExternerBeleg BETWEEN @MinOrderPrimaryKey AND @MaxOrderPrimaryKey AND tVersand.cIdentCode <> ''

                    ORDER BY tExternerBeleg.kExternerBeleg
                "

            ' Every query type named in this class is either forwarded by the list above or
            ' handled by one of the four external Cases. Only a type outside that set reaches
            ' this.
            Case Else
                Throw New ApplicationException("QueryProvider.GetQuery_EqualOrGreater_1_10_8_AndLess_2_1_0(): Unhandled QueryType " & queryType.ToString)
        End Select

        ' With bFound False, only the four external-document Cases get here, and each of them has
        ' assigned sqlQuery and queryParams.
        If Not bFound Then
            result = New GetQueryResult
            result.Query = sqlQuery
            result.NeededParams = queryParams
        End If

        Return result
    End Function

#End Region

#Region "Rechnungsabruf: GetQuery_EqualOrGreater_2_1_0"

    ''' <summary>
    ''' Serves 2.1.0 and every newer version. It rewrites five types: the invoice header and
    ''' payments, the credit-note header and payments, and the external-document payments. All other
    ''' types go down through the 1.10.8 method. InvoicesNreiPositions here passes through four
    ''' methods, this one, 1.10.8, 1.6.30 and 1.6.8, before the SQL is built.
    ''' </summary>
    Friend Function GetQuery_EqualOrGreater_2_1_0(queryType As QueryTypes) As GetQueryResult
        Dim result As New GetQueryResult
        Dim bFound As Boolean = False
        Dim sqlQuery As String = ""
        Dim queryParams As New List(Of QueryParams)

        Select Case queryType

            ' These ten forwarded types and the five Cases below together cover every query type
            ' named in this class, so none of those types reaches this method's Case Else.
            Case QueryTypes.InvoicesForOneCompany, _
                      QueryTypes.CreditNotesForOneCompany, _
                      QueryTypes.InvoicePayments, _
                      QueryTypes.Companies, _
                      QueryTypes.TrackingNumbers, _
                      QueryTypes.InvoicesNreiPositions, _
                      QueryTypes.CreditNotesNreiPositions, _
                      QueryTypes.ExternalDocumentsNreiHeader, _
                      QueryTypes.ExternalDocumentsNreiPositions, _
                      QueryTypes.ExternalDocumentsTrackingNumbers

                ' Types not rewritten for 2.1.0 are handed down through the 1.10.8 method. This
                ' includes the external-document header, positions and tracking numbers.
                result = GetQuery_EqualOrGreater_1_10_8_AndLess_2_1_0(queryType)
                bFound = True

            ' Apart from the VATID source, every column, join and filter is the same as in the
            ' 1.6.30 header. A change to the shared part of the header therefore has to be made in
            ' both methods.
            Case QueryTypes.InvoicesNreiHeader
                ' vRechnungRechnungsadresse is already joined for the other switched address
                ' columns, so the new VATID source needs no join of its own.
                queryParams.Add(JTL.Connector.QueryParams.InvoiceDateFrom)
                queryParams.Add(JTL.Connector.QueryParams.InvoiceDateTo)
                queryParams.Add(JTL.Connector.QueryParams.CompanyIDs)
                ' Same as the 1.6.30 query, except that from the key date on the VAT ID comes from
                ' vRechnungRechnungsadresse.cUstId instead of tRechnung.cKundeUstId.
                sqlQuery = "SELECT
tRechnung.kRechnung                                     AS docId,           -- DB-Key der Rechnung                     
    -- wird nicht selektiert                            AS -                -- ID                                      
    -- wird nicht selektiert                            AS -                -- ImportID                                
    -- wird nicht selektiert                            AS -                -- ImportItemInformation                   
    -- wird nicht selektiert                            AS -                -- WebObjectMappingID                      
    -- wird nicht selektiert                            AS -                -- WebSubObjectMappingID                   
    -- wird nicht selektiert                            AS -                -- BookingStateID                          
    -- wird nicht selektiert                            AS -                -- BookingStateRemarks                     
    -- wird nicht selektiert                            AS Hdr_APmtA        -- AdditionalPaymentAmount                 
    -- wird nicht selektiert                            AS Hdr_APmtAEUR     -- AdditionalPaymentAmountEUR              
    -- wird nicht selektiert                            AS -                -- AncillaryServicesVATRate                
    -- wird nicht selektiert                            AS Hdr_CoDa         -- CashOnDeliveryAmount                    
    -- wird nicht selektiert                            AS Hdr_CoDaEUR      -- CashOnDeliveryAmountEUR                 
" & SqlSwitchByVatidKeyDate("tRechnung.dErstellt", "CASE WHEN vAuftrag.kAuftrag IS NULL THEN amazonBestellung2.cBuyerCompanyName ELSE vAuftragRechnungsadresse.cFirma END", "vRechnungRechnungsadresse.cFirma") & "            AS Hdr_CN,          -- CompanyName                             
" & SqlSwitchByVatidKeyDate("tRechnung.dErstellt", "CASE WHEN vAuftrag.kAuftrag IS NULL THEN amazonBestellung2.cBillCountry ELSE vAuftragRechnungsadresse.cISO END", "vRechnungRechnungsadresse.cISO") & "              AS Hdr_C,           -- Country                                 
0.0                                                     AS Hdr_CA,          -- CouponAmount                            
    -- wird nicht selektiert                            AS Hdr_CAEur,       -- CouponAmountEUR                         
REPLACE(UPPER(RTRIM(tRechnung.cWaehrung)), 'US-DOLLAR', 'USD') AS Hdr_CC,   -- Currency                                
tKundenGruppe.cName                                     AS Hdr_CGrp,        -- CustomerGroup                           
CONVERT(NVARCHAR, tRechnung.kKunde)                     AS Hdr_CID,         -- CustomerID                              
" & SqlSwitchByVatidKeyDate("tRechnung.dErstellt", "AuftragRechnungsadresseKunde.cKundenNr", "tRechnung.cKundenNr") & "                         AS Hdr_CNo,         -- CustomerNo                              
" & SqlSwitchByVatidKeyDate("tRechnung.dErstellt", "CASE WHEN vAuftrag.kAuftrag IS NULL THEN amazonBestellung2.cBillCity ELSE vAuftragRechnungsadresse.cOrt END", "vRechnungRechnungsadresse.cOrt") & "              AS Hdr_City,        -- City                                    
tKunde.nDebitorennr                                     AS Hdr_DN,          -- DebtorNo                                
" & SqlSwitchByVatidKeyDate("tRechnung.dErstellt", "CASE WHEN vAuftrag.kAuftrag IS NULL THEN amazonBestellung2.cShipCountry ELSE vAuftragLieferadresse.cISO END", "vRechnungLieferadresse.cISO") & "                 AS Hdr_DlC,         -- DeliveryCountry                         
" & SqlSwitchByVatidKeyDate("tRechnung.dErstellt", "CASE WHEN vAuftrag.kAuftrag IS NULL THEN amazonBestellung2.cShipCity ELSE vAuftragLieferadresse.cOrt END", "vRechnungLieferadresse.cOrt") & "                 AS Hdr_DlCt,        -- DeliveryCity                            
CASE WHEN vAuftrag.kAuftrag IS NULL                                                                                    
  THEN CONVERT(DATE, amazonBestellung2.dEarliestDeliveryAt)                                                            
  ELSE CONVERT(DATE, vAuftrag.dVoraussichtlichesLieferdatum)                                                           
END                                                     AS Hdr_DlDt,        -- DeliveryDate                            
" & SqlSwitchByVatidKeyDate("tRechnung.dErstellt", "CASE WHEN vAuftrag.kAuftrag IS NULL THEN amazonBestellung2.cShipPostalCode ELSE vAuftragLieferadresse.cPLZ END", "vRechnungLieferadresse.cPLZ") & "                 AS Hdr_DlZ,         -- DeliveryZIP                             
    -- wird nicht selektiert                            AS Hdr_DL,          -- DocumentLink                            
10                                                      AS Hdr_DT,          -- Document Type; 10 = Rechnung            
tKunde.cEbayName                                        AS Hdr_EbNm,        -- EbayName                                
vAuftrag.cVerwendungszweck                              AS Hdr_EbPmtID,     -- EbayPaymentID                           
" & SqlSwitchByVatidKeyDate("tRechnung.dErstellt", "CASE WHEN vAuftrag.kAuftrag IS NULL THEN amazonBestellung2.cBuyerEmail ELSE vAuftragRechnungsadresse.cMail END", "vRechnungRechnungsadresse.cMail") & "             AS Hdr_EM,          -- EMail                                   
" & SqlSwitchByVatidKeyDate("tRechnung.dErstellt", "CASE WHEN vAuftrag.kAuftrag IS NULL THEN amazonBestellung2.cBuyerName ELSE vAuftragRechnungsadresse.cName END", "vRechnungRechnungsadresse.cName") & "             AS Hdr_FamN,        -- FamiliyName                             
tRechnung.fWaehrungsfaktor                              AS Hdr_FCExR,       -- ForeignCurrencyExchangeRate             
" & SqlSwitchByVatidKeyDate("tRechnung.dErstellt", "vAuftragRechnungsadresse.cVorname", "vRechnungRechnungsadresse.cVorname") & "          AS Hdr_FN,          -- FirstName                               
    -- wird nicht selektiert                            AS Hdr_FS,          -- FactoringStatus                         
    -- wird nicht selektiert                            AS Hdr_GwA,         -- GiftWrapAmount                          
    -- wird nicht selektiert                            AS Hdr_GwAEUR,      -- GiftWrapAmountEUR                       
CONVERT(DATE, tRechnung.dErstellt)                      AS Hdr_IDt,         -- InvoiceDate                             
tRechnung.cRechnungsNr                                  AS Hdr_INo,         -- InvoiceNo                               
CONVERT(BIT, CASE WHEN tRechnung.nSteuereinstellung = 20 THEN 1 ELSE 0 END) AS Hdr_IsNet,          -- IsNet            
    -- wird nicht selektiert                            AS Hdr_IsPf,        -- IsProForma                              
    -- wird nicht selektiert                            AS Hdr_IT,          -- IncoTerm                                
    -- TODO: noch klaeren                               AS Hdr_KlnId,       -- KlarnaID                                
CASE WHEN vAuftrag.kAuftrag IS NULL                                                                                    
  THEN CONVERT(DATE, amazonBestellung2.dErstellt)                                                                      
  ELSE CONVERT(DATE, vAuftrag.dErstellt)                                                                               
END                                                     AS  Hdr_ODt,         -- OrderDate                              
CASE WHEN vAuftrag.kAuftrag IS NULL                                                                                    
  THEN tRechnung.cExterneAuftragsnummer                                                                                
  ELSE vAuftrag.cAuftragsNr                                                                                            
END                                                     AS Hdr_OID,         -- OrderID                                 
    -- wird nicht selektiert                            AS Hdr_PB,          -- PostBox                                 
CONVERT(DATE, vRechnungEckdaten.dBezahlt)               AS Hdr_PmDt,        -- PaymentDate                             
" & SqlSwitchByVatidKeyDate("tRechnung.dErstellt", "CASE WHEN vAuftrag.kAuftrag IS NULL THEN amazonBestellung2.cBuyerEmail ELSE vAuftragLieferadresse.cMail END", "vRechnungLieferadresse.cMail") & "                AS Hdr_PPEm,         -- PayPalEMail                            
    -- wird nicht selektiert                            AS Hdr_PrvOID,      -- PreviousOrderID                         
    -- wird nicht selektiert                            AS Hdr_PrvINo,      -- PreviousInvoiceNo                       
    -- wird nicht selektiert                            AS Hdr_PrvIDt,      -- PreviousInvoiceDate                     
    -- wird nicht selektiert                            AS Hdr_PL,          -- PurchaseLink                            
tAuftragText.cHinweis                                   AS Hdr_Rmrks,       -- Remarks                                 
0.0                                                     AS Hdr_ShA,         -- ShippingAmount                          
    -- wird nicht selektiert                            AS Hdr_ShAEUR,      -- ShippingAmountEUR                       
CONVERT(DATE, Versandinfo.Versanddatum)                 AS Hdr_ShDt,        -- ShippingDate                            
    -- TODO: noch klaeren -> Berger                     AS Hdr_ShGrp,       -- ShippingGroup                           
CONVERT(NVARCHAR, vAuftrag.kShop)                       AS Hdr_SID,         -- ShopID                                  
tShop.cName                                             AS Hdr_SN,          -- ShopName                                
" & SqlSwitchByVatidKeyDate("tRechnung.dErstellt", "CASE WHEN vAuftrag.kAuftrag IS NULL THEN amazonBestellung2.cBillAddress1 ELSE vAuftragRechnungsadresse.cStrasse END", "vRechnungRechnungsadresse.cStrasse") & "          AS Hdr_Str,         -- Street                                  
CONVERT(NVARCHAR, tREchnung.kPlattform)                 AS Hdr_SSID,        -- SubShopID                               
tPlattform.cName                                        AS Hdr_SSN,         -- SubShopName                             
tRechnung.cExterneAuftragsnummer                        AS Hdr_SSOID,       -- SubShopOrderID                          
ROUND(vRechnungEckdaten.fVkBruttoGesamt, 2)             AS Hdr_TGrossA,     -- TotalGrossAmount                        
    -- TODO: noch klären                                AS Hdr_TGrossAEUR,  -- TotalGrossAmountEUR                     
    -- wird nicht selektiert                            AS Hdr_TNetA,       -- TotalNetAmount                          
    -- wird nicht selektiert                            AS Hdr_TNetAEur,    -- TotalNetAmountEUR                       
    -- wird nicht selektiert                            AS Hdr_TVatA,       -- TotalVATAmount                          
    -- wird nicht selektiert                            AS Hdr_TVatAEur,    -- TotalVATAmountEUR                       
    -- wird nicht selektiert                            AS Hdr_TNo,         -- TrackingNumbers                         
    -- wird nicht selektiert                            AS Hdr_TT,          -- TransactionType                         
    -- TODO: noch klaeren -> Berger                     AS Hdr_VatDp,       -- VATDisplayed                            
" & SqlSwitchByVatidKeyDate("tRechnung.dErstellt", "tAdresse2.cUstId", "vRechnungRechnungsadresse.cUstId") & " AS Hdr_VatID, -- VATID                                  
" & SqlSwitchByVatidKeyDate("tRechnung.dErstellt", "CASE WHEN vAuftrag.kAuftrag IS NULL THEN amazonBestellung2.cBillPostalCode ELSE vAuftragRechnungsadresse.cPLZ END", "vRechnungRechnungsadresse.cPLZ") & "              AS Hdr_Zip          -- ZIP                                     
                                                                                                                       
FROM Rechnung.tRechnung                                                                                                
LEFT OUTER JOIN Verkauf.tAuftragRechnung ON tAuftragRechnung.kRechnung = tRechnung.kRechnung                           
LEFT OUTER JOIN Verkauf.vAuftrag ON vAuftrag.kAuftrag = tAuftragRechnung.kAuftrag                                      
LEFT OUTER JOIN Rechnung.vRechnungEckdaten ON vRechnungEckdaten.kRechnung = tRechnung.kRechnung                        
LEFT OUTER JOIN Verkauf.vAuftragRechnungsadresse ON vAuftragRechnungsadresse.kAuftrag = vAuftrag.kAuftrag              
LEFT OUTER JOIN dbo.tKunde AS AuftragRechnungsadresseKunde ON AuftragRechnungsadresseKunde.kKunde = vAuftragRechnungsadresse.kKunde 
LEFT OUTER JOIN Verkauf.vAuftragLieferadresse ON vAuftragLieferadresse.kAuftrag = vAuftrag.kAuftrag                    
LEFT OUTER JOIN Rechnung.vRechnungRechnungsadresse ON vRechnungRechnungsadresse.kRechnung = tRechnung.kRechnung        
LEFT OUTER JOIN Rechnung.vRechnungLieferadresse    ON vRechnungLieferadresse.kRechnung    = tRechnung.kRechnung        
LEFT OUTER JOIN dbo.tkunde ON tkunde.kKunde = tRechnung.kKunde                                                         
LEFT OUTER JOIN dbo.tKundengruppe ON tKundengruppe.kKundenGruppe = tkunde.kKundenGruppe                                
OUTER APPLY (SELECT TOP 1 *                                                                                            
  FROM dbo.tAdresse adr2                                                                                               
  WHERE adr2.kKunde = tkunde.kKunde AND adr2.nTyp = 1                                                                  
  ORDER BY adr2.nStandard DESC, adr2.kAdresse DESC) tAdresse2                                                          
LEFT OUTER JOIN dbo.tShop ON tShop.kShop = vAuftrag.kShop                                                              
LEFT OUTER Join dbo.tPlattform ON tPlattform.nPlattform = tREchnung.kPlattform                                         
LEFT OUTER JOIN Verkauf.tAuftragText ON tAuftragText.kAuftrag = vAuftrag.kAuftrag                                      
LEFT OUTER JOIN (                                                                                                      
  SELECT                                                                                                               
    vLieferschein.kBestellung AS kAuftrag,                                                                             
    MIN(tVersand.dVersendet) AS Versanddatum                                                                           
    FROM Auslieferung.vLieferschein JOIN dbo.tVersand ON tVersand.kLieferschein = vLieferschein.kLieferschein          
    GROUP BY vLieferschein.kBestellung                                                                                 
  ) AS Versandinfo ON Versandinfo.kAuftrag = vAuftrag.kAuftrag                                                         
OUTER APPLY (                                                                                                          
    SELECT TOP 1 * FROM dbo.pf_amazon_bestellung WHERE pf_amazon_bestellung.cOrderId = tRechnung.cExterneAuftragsnummer 
  ) AS amazonBestellung2                                                                                               
                                                                                                                       
WHERE tRechnung.kFirmaHistory IN (SELECT kFirmaHistory FROM dbo.tFirmaHistory WHERE @CompanyIDs LIKE CONCAT('%,', tFirmaHistory.kFirma, ',%')) 
AND tRechnung.dErstellt >= @DateFrom AND tRechnung.dErstellt < @DateTo AND tRechnung.kPlattform <> 7                                    
AND tRechnung.nIstEntwurf = 0 AND tRechnung.nIstProforma = 0                                                           
ORDER BY vAuftrag.kShop, tRechnung.kKunde, vAuftrag.cAuftragsNr, tRechnung.cRechnungsNr, tRechnung.dErstellt           "

            ' Only the source of PmI_PTNo12 differs; PmI_PTNo5 and PmI_PTNo6 still read the bank
            ' transaction's account fields. The account row hangs off the bank transaction.
            ' PmI_PTNo12 is therefore NULL whenever the payment has no linked transaction or the
            ' transaction has no account key.
            Case QueryTypes.InvoicesNreiPaymentInfos
                queryParams.Add(JTL.Connector.QueryParams.InvoiceDateFrom)
                queryParams.Add(JTL.Connector.QueryParams.InvoiceDateTo)
                queryParams.Add(JTL.Connector.QueryParams.CompanyIDs)
                ' Same as the 1.6.8 invoice payment query, except that PmI_PTNo12 comes from
                ' tZahlungsabgleichKonto, reached through the transaction's
                ' kZahlungsabgleichKonto.
                sqlQuery = "SELECT                                                                                                               
tRechnung.kRechnung                                     AS docId,           -- DB-Key der Rechnung                     
tZahlungsart.kZahlungsart                               AS kZahlungsart,    -- DB-Key der Zahlungsart                  
tZahlung.kZahlung                                       AS kZahlung,        -- DB-Key der Zahlung                      
tZahlungsabgleichUmsatz.kZahlungsabgleichUmsatz         AS kZahlungsabgleichUmsatz, -- DB-Key der ZahlungsabgleichUmsatz 
    -- wird nicht selektiert                            AS -                -- ID                                      
    -- wird nicht selektiert                            AS -                -- InvoiceHeaderID                         
tZahlungsart.cName                                      AS PmI_PTN,         -- PaymentTypeName                         
CONVERT(NVARCHAR, CASE WHEN tRechnung.kZahlungsart <> 0                                                                 
  THEN tRechnung.kZahlungsart ELSE ISNULL(tZahlung.kZahlungsart, 0) END) AS PmI_PTID, -- PaymentTypeID                  
tZahlung.cExternalTransactionID                         AS PmI_PTNo1,       -- PaymentTransactionNo1                   
(CASE WHEN ISNULL(tZahlung.cExternalTransactionID, '') <> ISNULL(tZahlungsabgleichUmsatz.cTransaktionID, '')           
  THEN tZahlungsabgleichUmsatz.cTransaktionID ELSE NULL END) AS PmI_PTNo2,  -- PaymentTransactionNo2                   
tRechnung.cRechnungsNr                                  AS PmI_PTNo3,       -- PaymentTransactionNo3                   
tZahlungsabgleichUmsatz.cVerwendungszweck               AS PmI_PTNo4,       -- PaymentTransactionNo4                   
tZahlungsabgleichUmsatz.cKonto                          AS PmI_PTNo5,       -- PaymentTransactionNo5                   
tZahlungsabgleichUmsatz.cKontozusatz                    AS PmI_PTNo6,       -- PaymentTransactionNo6                   
REPLACE(FORMAT(tZahlungsabgleichUmsatz.fBetrag, '0.00'), '.', ',') AS PmI_PTNo7, -- PaymentTransactionNo7              
tZahlungsabgleichUmsatz.cWaehrungISO                    AS PmI_PTNo8,       -- PaymentTransactionNo8                   
FORMAT(tZahlungsabgleichUmsatz.dBuchungsdatum, 'yyyy-MM-dd') AS PmI_PTNo9,  -- PaymentTransactionNo9                   
tZahlungsabgleichUmsatz.cName                           AS PmI_PTNo10,      -- PaymentTransactionNo10                  
    -- wird nicht selektiert                            AS PmI_PTNo11,      -- PaymentTransactionNo11                  
tZahlungsabgleichKonto.cKontoIdentifikation             AS PmI_PTNo12,      -- PaymentTransactionNo12                  
tZahlung.cHinweis                                       AS PmI_PTNo13       -- PaymentTransactionNo13                  
" & GetSelectForOrderAttributes_168() & "                    AS PmI_PTNo14       -- PaymentTransactionNo14                  
    -- wird nicht selektiert                            AS PmI_PTNo15       -- PaymentTransactionNo15                  
                                                                                                                       
FROM Rechnung.tRechnung                                                                                                
LEFT OUTER JOIN Verkauf.tAuftragRechnung ON tAuftragRechnung.kRechnung = tRechnung.kRechnung                           
LEFT OUTER JOIN Verkauf.vAuftrag ON vAuftrag.kAuftrag = tAuftragRechnung.kAuftrag                                      
LEFT OUTER JOIN dbo.tZahlung ON tZahlung.kRechnung = tRechnung.kRechnung AND tZahlung.fBetrag >= 0                     
LEFT OUTER JOIN dbo.tZahlungsart ON tZahlungsart.kZahlungsart =                                                        
  (CASE WHEN tRechnung.kZahlungsart <> 0 THEN tRechnung.kZahlungsart ELSE tZahlung.kZahlungsart END)                     
LEFT OUTER JOIN dbo.tZahlungsabgleichUmsatz ON tZahlungsabgleichUmsatz.kZahlungsabgleichUmsatz = tZahlung.kZahlungsabgleichUmsatz 
LEFT OUTER JOIN dbo.tZahlungsabgleichKonto ON tZahlungsabgleichKonto.kZahlungsabgleichKonto = tZahlungsabgleichUmsatz.kZahlungsabgleichKonto 
WHERE tRechnung.kFirmaHistory IN (SELECT kFirmaHistory FROM dbo.tFirmaHistory WHERE @CompanyIDs LIKE CONCAT('%,', tFirmaHistory.kFirma, ',%')) 
AND tRechnung.dErstellt >= @DateFrom AND tRechnung.dErstellt < @DateTo 
ORDER BY tRechnung.kRechnung, tZahlungsart.kZahlungsart, tZahlung.kZahlung                                               "

#Region "Gutschriftsabruf"

            ' Before the key date, VATID stays the customer's nTyp 1 address. From the key date
            ' on, the invoice billing-address view supplies it, and that view is joined through
            ' the referenced invoice. A credit note without an invoice therefore gets a NULL VATID
            ' from the key date on, where the 1.6.8 method reads the credit note's own
            ' cKundeUstId.
            Case QueryTypes.CreditNotesNreiHeader
                ' VATID and CustomerNo switch on the credit note's date, while the address columns
                ' switch on the invoice's date. A credit note issued after the key date for an
                ' invoice from before it therefore mixes order-based address columns with the
                ' invoice-view VATID.
                queryParams.Add(JTL.Connector.QueryParams.InvoiceDateFrom)
                ' Remarks, TotalGrossAmount and every other column are computed as in the 1.6.8
                ' credit-note header, so both copies have to change together.
                queryParams.Add(JTL.Connector.QueryParams.InvoiceDateTo)
                queryParams.Add(JTL.Connector.QueryParams.CompanyIDs)
                ' Same as the 1.6.8 credit-note header, except that from the key date on the VAT
                ' ID comes from vRechnungRechnungsadresse.cUstId.
                sqlQuery = "SELECT                                                                                                               
tGutschrift.kGutschrift                                 AS docId,           -- DB-Key der Gutschrift                   
    -- wird nicht selektiert                            AS -                -- ID                                      
    -- wird nicht selektiert                            AS -                -- ImportID                                
    -- wird nicht selektiert                            AS -                -- ImportItemInformation                   
    -- wird nicht selektiert                            AS -                -- WebObjectMappingID                      
    -- wird nicht selektiert                            AS -                -- WebSubObjectMappingID                   
    -- wird nicht selektiert                            AS -                -- BookingStateID                          
    -- wird nicht selektiert                            AS -                -- BookingStateRemarks                     
    -- wird nicht selektiert                            AS Hdr_APmtA        -- AdditionalPaymentAmount                 
    -- wird nicht selektiert                            AS Hdr_APmtAEUR     -- AdditionalPaymentAmountEUR              
    -- wird nicht selektiert                            AS -                -- AncillaryServicesVATRate                
    -- wird nicht selektiert                            AS Hdr_CoDa         -- CashOnDeliveryAmount                    
    -- wird nicht selektiert                            AS Hdr_CoDaEUR      -- CashOnDeliveryAmountEUR                 
" & SqlSwitchByVatidKeyDate("tRechnung.dErstellt", "COALESCE(vAuftragRechnungsadresse.cFirma, tAdresse2.cFirma, amazonBestellung2.cBuyerCompanyName)", "vRechnungRechnungsadresse.cFirma") & "            AS Hdr_CN,          -- CompanyName                             
" & SqlSwitchByVatidKeyDate("tRechnung.dErstellt", "COALESCE(vAuftragRechnungsadresse.cISO, tAdresse2.cISO, amazonBestellung2.cBillCountry)", "vRechnungRechnungsadresse.cISO") & "              AS Hdr_C,           -- Country                                 
    -- wird nicht selektiert                            AS Hdr_CA,          -- CouponAmount                            
    -- wird nicht selektiert                            AS Hdr_CAEur,       -- CouponAmountEUR                         
REPLACE(UPPER(RTRIM(tGutschrift.cWaehrung)), 'US-DOLLAR', 'USD') AS Hdr_CC, -- Currency                                
tKundenGruppe.cName                                     AS Hdr_CGrp,        -- CustomerGroup                           
CONVERT(NVARCHAR, tGutschrift.kKunde)                   AS Hdr_CID,         -- CustomerID                              
" & SqlSwitchByVatidKeyDate("tGutschrift.dErstellt", "ISNULL(AuftragRechnungsadresseKunde.cKundenNr, tKunde.cKundenNr)", "ISNULL(tRechnung.cKundenNr, tKunde.cKundenNr)") & "
                                                        AS Hdr_CNo,         -- CustomerNo                              
" & SqlSwitchByVatidKeyDate("tRechnung.dErstellt", "COALESCE(vAuftragRechnungsadresse.cOrt, tAdresse2.cOrt, amazonBestellung2.cBillCity)", "vRechnungRechnungsadresse.cOrt") & "              AS Hdr_City,        -- City                                    
tKunde.nDebitorennr                                     AS Hdr_DN,          -- DebtorNo                                
" & SqlSwitchByVatidKeyDate("tRechnung.dErstellt", "CASE WHEN vAuftrag.kAuftrag IS NULL THEN amazonBestellung2.cShipCountry ELSE vAuftragLieferadresse.cISO END", "vRechnungLieferadresse.cISO") & "                 AS Hdr_DlC,         -- DeliveryCountry                         
" & SqlSwitchByVatidKeyDate("tRechnung.dErstellt", "CASE WHEN vAuftrag.kAuftrag IS NULL THEN amazonBestellung2.cShipCity ELSE vAuftragLieferadresse.cOrt END", "vRechnungLieferadresse.cOrt") & "                 AS Hdr_DlCt,         -- DeliveryCity                           
CASE WHEN vAuftrag.kAuftrag IS NULL                                                                                    
  THEN CONVERT(DATE, amazonBestellung2.dEarliestDeliveryAt)                                                            
  ELSE CONVERT(DATE, vAuftrag.dVoraussichtlichesLieferdatum)                                                           
END                                                     AS Hdr_DlDt,        -- DeliveryDate                            
" & SqlSwitchByVatidKeyDate("tRechnung.dErstellt", "CASE WHEN vAuftrag.kAuftrag IS NULL THEN amazonBestellung2.cShipPostalCode ELSE vAuftragLieferadresse.cPLZ END", "vRechnungLieferadresse.cPLZ") & "                 AS Hdr_DlZ,         -- DeliveryZIP                             
    -- wird nicht selektiert                            AS Hdr_DL,          -- DocumentLink                            
20                                                      AS Hdr_DT,          -- Document Type; 20 = Gutschrift          
tKunde.cEbayName                                        AS Hdr_EbNm,        -- EbayName                                
vAuftrag.cVerwendungszweck                              AS Hdr_EbPmtID,     -- EbayPaymentID    -- TODO: Klären, ob das so passt 
" & SqlSwitchByVatidKeyDate("tRechnung.dErstellt", "COALESCE(vAuftragRechnungsadresse.cMail, tAdresse2.cMail, amazonBestellung2.cBuyerEmail)", "vRechnungRechnungsadresse.cMail") & "             AS Hdr_EM,          -- EMail                                   
" & SqlSwitchByVatidKeyDate("tRechnung.dErstellt", "COALESCE(vAuftragRechnungsadresse.cName, tAdresse2.cName, amazonBestellung2.cBuyerName)", "vRechnungRechnungsadresse.cName") & "             AS Hdr_FamN,        -- FamiliyName                             
tGutschrift.fFaktor                                     AS Hdr_FCExR,       -- ForeignCurrencyExchangeRate             
" & SqlSwitchByVatidKeyDate("tRechnung.dErstellt", "ISNULL(vAuftragRechnungsadresse.cVorname, tAdresse2.cVorname)", "vRechnungRechnungsadresse.cVorname") & "          AS Hdr_FN,          -- FirstName                               
    -- wird nicht selektiert                            AS Hdr_FS,          -- FactoringStatus                         
    -- wird nicht selektiert                            AS Hdr_GwA,         -- GiftWrapAmount                          
    -- wird nicht selektiert                            AS Hdr_GwAEUR,      -- GiftWrapAmountEUR                       
CONVERT(DATE, tGutschrift.dErstellt)                    AS Hdr_IDt,         -- InvoiceDate                             
tGutschrift.cGutschriftNr	                            AS Hdr_INo,         -- InvoiceNo                              
CONVERT(BIT, CASE WHEN vAuftrag.nSteuereinstellung = 20 THEN 1 ELSE 0 END) AS Hdr_IsNet, -- IsNet                      
    -- wird nicht selektiert                            AS Hdr_IsPf,        -- IsProForma                              
    -- wird nicht selektiert                            AS Hdr_IT,          -- IncoTerm                                
    -- TODO: noch klaeren                               AS Hdr_KlnId,       -- KlarnaID                                
CASE WHEN vAuftrag.kAuftrag IS NULL                                                                                    
  THEN CONVERT(DATE, amazonBestellung2.dErstellt)                                                                      
  ELSE CONVERT(DATE, vAuftrag.dErstellt)                                                                               
END                                                     AS  Hdr_ODt,         -- OrderDate                              
CASE WHEN vAuftrag.kAuftrag IS NULL                                                                                    
  THEN tRechnung.cExterneAuftragsnummer                                                                                
  ELSE vAuftrag.cAuftragsNr                                                                                            
END                                                     AS Hdr_OID,         -- OrderID                                 
    -- wird nicht selektiert                            AS Hdr_PB,          -- PostBox                                 
CONVERT(DATE, vRechnungEckdaten.dBezahlt)               AS Hdr_PmDt,        -- PaymentDate                             
" & SqlSwitchByVatidKeyDate("tRechnung.dErstellt", "CASE WHEN vAuftrag.kAuftrag IS NULL THEN amazonBestellung2.cBuyerEmail ELSE vAuftragLieferadresse.cMail END", "vRechnungLieferadresse.cMail") & "                AS Hdr_PPEm,        -- PayPalEMail                             
    -- wird nicht selektiert                            AS Hdr_PrvOID,      -- PreviousOrderID                         
tRechnung.cRechnungsNr                                  AS Hdr_PrvINo,      -- PreviousInvoiceNo                       
CONVERT(DATE, tRechnung.dErstellt)                      AS Hdr_PrvIDt,      -- PreviousInvoiceDate                     
    -- wird nicht selektiert                            AS Hdr_PL,          -- PurchaseLink                            
LTRIM(ISNULL(tGutschrift.cKurzText, '') + ' ' + ISNULL(tGutschrift.cText, '')) AS Hdr_Rmrks, -- Remarks                
    -- wird nicht selektiert                            AS Hdr_ShA,         -- ShippingAmount                          
    -- wird nicht selektiert                            AS Hdr_ShAEUR,      -- ShippingAmountEUR                       
    -- wird nicht selektiert                            AS Hdr_ShDt,        -- ShippingDate                            
    -- TODO: noch klaeren -> Berger                     AS Hdr_ShGrp,       -- ShippingGroup                           
CONVERT(NVARCHAR, vAuftrag.kShop)                       AS Hdr_SID,         -- ShopID                                  
tShop.cName                                             AS Hdr_SN,          -- ShopName                                
" & SqlSwitchByVatidKeyDate("tRechnung.dErstellt", "COALESCE(vAuftragRechnungsadresse.cStrasse, tAdresse2.cStrasse, amazonBestellung2.cBillAddress1)", "vRechnungRechnungsadresse.cStrasse") & "          AS Hdr_Str,         -- Street                                  
CONVERT(NVARCHAR, tGutschrift.kPlattform)               AS Hdr_SSID,        -- SubShopID                               
tPlattform.cName                                        AS Hdr_SSN,         -- SubShopName            TODO: noch klären: noch klären 
tRechnung.cExterneAuftragsnummer                        AS Hdr_SSOID,       -- SubShopOrderID                          
- ROUND(tGutschrift.fPreis, 2)                          AS Hdr_TGrossA,     -- TotalGrossAmount       TODO: noch klären ob tBestellungEckDaten.fGutschrift 
    -- TODO: noch klären                                AS Hdr_TGrossAEUR,  -- TotalGrossAmountEUR                     
    -- wird nicht selektiert                            AS Hdr_TNetA,       -- TotalNetAmount                          
    -- wird nicht selektiert                            AS Hdr_TNetAEur,    -- TotalNetAmountEUR                       
    -- wird nicht selektiert                            AS Hdr_TVatA,       -- TotalVATAmount                          
    -- wird nicht selektiert                            AS Hdr_TVatAEur,    -- TotalVATAmountEUR                       
    -- wird nicht selektiert                            AS Hdr_TNo,         -- TrackingNumbers                         
    -- wird nicht selektiert                            AS Hdr_TT,          -- TransactionType                         
    -- TODO: noch klaeren -> Berger                     AS Hdr_VatDp,       -- VATDisplayed                            
" & SqlSwitchByVatidKeyDate("tGutschrift.dErstellt", "tAdresse2.cUstId", "vRechnungRechnungsadresse.cUstId") & " AS Hdr_VatID, -- VATID                                  
" & SqlSwitchByVatidKeyDate("tRechnung.dErstellt", "COALESCE(vAuftragRechnungsadresse.cPLZ, tAdresse2.cPLZ, amazonBestellung2.cBillPostalCode)", "vRechnungRechnungsadresse.cPLZ") & "              AS Hdr_Zip          -- ZIP                                     
                                                                                                                       
FROM dbo.tGutschrift                                                                                                   
LEFT OUTER JOIN Rechnung.tRechnung ON tRechnung.kRechnung = tGutschrift.kRechnung                                      
LEFT OUTER JOIN Verkauf.tAuftragRechnung ON tAuftragRechnung.kRechnung = tRechnung.kRechnung                           
LEFT OUTER JOIN Verkauf.vAuftrag ON vAuftrag.kAuftrag = tAuftragRechnung.kAuftrag                                      
LEFT OUTER JOIN Rechnung.vRechnungEckdaten ON vRechnungEckdaten.kRechnung = tRechnung.kRechnung                       
LEFT OUTER JOIN Verkauf.vAuftragRechnungsadresse ON vAuftragRechnungsadresse.kAuftrag = vAuftrag.kAuftrag             
LEFT OUTER JOIN dbo.tKunde AS AuftragRechnungsadresseKunde ON AuftragRechnungsadresseKunde.kKunde = vAuftragRechnungsadresse.kKunde 
LEFT OUTER JOIN Verkauf.vAuftragLieferadresse ON vAuftragLieferadresse.kAuftrag = vAuftrag.kAuftrag                   
LEFT OUTER JOIN Rechnung.vRechnungRechnungsadresse ON vRechnungRechnungsadresse.kRechnung = tRechnung.kRechnung        
LEFT OUTER JOIN Rechnung.vRechnungLieferadresse    ON vRechnungLieferadresse.kRechnung    = tRechnung.kRechnung        
LEFT OUTER JOIN dbo.tkunde ON tkunde.kKunde = tGutschrift.kKunde		                                                 
LEFT OUTER JOIN dbo.tKundengruppe ON tKundengruppe.kKundenGruppe = tkunde.kKundenGruppe                               
OUTER APPLY (SELECT TOP 1 *                                                                                           
  FROM dbo.tAdresse adr2                                                                                              
  WHERE adr2.kKunde = tkunde.kKunde AND adr2.nTyp = 1                                                                 
  ORDER BY adr2.nStandard DESC, adr2.kAdresse DESC) tAdresse2                                                         
LEFT OUTER JOIN dbo.tShop ON tShop.kShop = vAuftrag.kShop                                                             
LEFT OUTER Join dbo.tPlattform ON tPlattform.nPlattform = tGutschrift.kPlattform                                      
OUTER APPLY (                                                                                                          
    SELECT TOP 1 * FROM dbo.pf_amazon_bestellung WHERE pf_amazon_bestellung.cOrderId = tRechnung.cExterneAuftragsnummer 
  ) AS amazonBestellung2                                                                                               
WHERE @CompanyIDs LIKE CONCAT('%,', tGutschrift.kFirma, ',%') AND tGutschrift.dErstellt >= @DateFrom AND tGutschrift.dErstellt < @DateTo 
AND tGutschrift.kPlattform <> 7                                                                                       
ORDER BY vAuftrag.kShop, tGutschrift.kKunde, vAuftrag.cAuftragsNr, tGutschrift.cGutschriftNr, tGutschrift.dErstellt   "

            ' The extra join reaches the account only through a linked bank transaction. Payments
            ' without one keep a NULL PmI_PTNo12, while their tZahlung columns are still filled.
            Case QueryTypes.CreditNotesNreiPaymentInfos
                queryParams.Add(JTL.Connector.QueryParams.InvoiceDateFrom)
                queryParams.Add(JTL.Connector.QueryParams.InvoiceDateTo)
                queryParams.Add(JTL.Connector.QueryParams.CompanyIDs)
                ' Same as the 1.6.8 credit-note payment query, except that PmI_PTNo12 comes from
                ' tZahlungsabgleichKonto.
                sqlQuery = "SELECT                                                                                                                                                                                       
tGutschrift.kGutschrift                                 AS docId,           -- DB-Key der Gutschrift                   
tZahlungsart.kZahlungsart                               AS kZahlungsart,    -- DB-Key der Zahlungsart                  
tZahlung.kZahlung                                       AS kZahlung,        -- DB-Key der Zahlung                      
tZahlungsabgleichUmsatz.kZahlungsabgleichUmsatz         AS kZahlungsabgleichUmsatz, -- DB-Key der ZahlungsabgleichUmsatz 
    -- wird nicht selektiert                            AS -                -- ID                                      
    -- wird nicht selektiert                            AS -                -- InvoiceHeaderID                         
tZahlungsart.cName                                      AS PmI_PTN,         -- PaymentTypeName                         
CONVERT(NVARCHAR, CASE WHEN ISNULL(vAuftrag.kZahlungsart, 0) <> 0                                                      
  THEN vAuftrag.kZahlungsart                                                                                           
  ELSE ISNULL(tZahlung.kZahlungsart, 0)                                                                                
END)                                                    AS PmI_PTID,        -- PaymentTypeID                           
tZahlung.cExternalTransactionID                         AS PmI_PTNo1,       -- PaymentTransactionNo1                   
(CASE WHEN ISNULL(tZahlung.cExternalTransactionID, '') <> ISNULL(tZahlungsabgleichUmsatz.cTransaktionID, '') THEN tZahlungsabgleichUmsatz.cTransaktionID ELSE NULL END) AS PmI_PTNo2, -- PaymentTransactionNo2 
tRechnung.cRechnungsNr                                  AS PmI_PTNo3,       -- PaymentTransactionNo3                   
tZahlungsabgleichUmsatz.cVerwendungszweck               AS PmI_PTNo4,       -- PaymentTransactionNo4                   
tZahlungsabgleichUmsatz.cKonto                          AS PmI_PTNo5,       -- PaymentTransactionNo5                   
tZahlungsabgleichUmsatz.cKontozusatz                    AS PmI_PTNo6,       -- PaymentTransactionNo6                   
REPLACE(FORMAT(tZahlungsabgleichUmsatz.fBetrag, '0.00'), '.', ',') AS PmI_PTNo7, -- PaymentTransactionNo7              
tZahlungsabgleichUmsatz.cWaehrungISO                    AS PmI_PTNo8,       -- PaymentTransactionNo8                   
FORMAT(tZahlungsabgleichUmsatz.dBuchungsdatum, 'yyyy-MM-dd') AS PmI_PTNo9,  -- PaymentTransactionNo9                   
tZahlungsabgleichUmsatz.cName                           AS PmI_PTNo10,      -- PaymentTransactionNo10                  
    -- wird nicht selektiert                            AS PmI_PTNo11,      -- PaymentTransactionNo11                  
tZahlungsabgleichKonto.cKontoIdentifikation             AS PmI_PTNo12,      -- PaymentTransactionNo12                  
tZahlung.cHinweis                                       AS PmI_PTNo13       -- PaymentTransactionNo13                  
" & GetSelectForOrderAttributes_168() & "                    AS PmI_PTNo14       -- PaymentTransactionNo14                  
    -- wird nicht selektiert                            AS PmI_PTNo15       -- PaymentTransactionNo15                  
                                                                                                                       
FROM dbo.tGutschrift                                                                                                   
LEFT OUTER JOIN Rechnung.tRechnung ON tRechnung.kRechnung = tGutschrift.kRechnung                                      
LEFT OUTER JOIN Verkauf.vAuftrag ON vAuftrag.kAuftrag =                                                                
  (SELECT MAX(tRechnungPosition.kAuftrag) FROM Rechnung.tRechnungPosition WHERE tRechnungPosition.kRechnung = tRechnung.kRechnung) 
LEFT OUTER JOIN dbo.tZahlung ON tZahlung.fBetrag <= 0                                                                  
  AND (tZahlung.kGutschrift = tGutschrift.kGutschrift                                                                  
       OR ISNULL(tZahlung.kBestellung, -1) = ISNULL(vAuftrag.kAuftrag, -2))                                            
LEFT OUTER JOIN dbo.tZahlungsart ON tZahlungsart.kZahlungsart =                                                        
  (CASE WHEN ISNULL(vAuftrag.kZahlungsart, 0) <> 0 THEN vAuftrag.kZahlungsart                                          
   ELSE tZahlung.kZahlungsart END)                                                                                     
LEFT OUTER JOIN dbo.tZahlungsabgleichUmsatz ON tZahlungsabgleichUmsatz.kZahlungsabgleichUmsatz = tZahlung.kZahlungsabgleichUmsatz 
LEFT OUTER JOIN dbo.tZahlungsabgleichKonto ON tZahlungsabgleichKonto.kZahlungsabgleichKonto = tZahlungsabgleichUmsatz.kZahlungsabgleichKonto 
WHERE @CompanyIDs LIKE CONCAT('%,', tGutschrift.kFirma, ',%') AND tGutschrift.dErstellt >= @DateFrom AND tGutschrift.dErstellt < @DateTo  
ORDER BY tGutschrift.kGutschrift, tZahlungsart.kZahlungsart, tZahlung.kZahlung                                         "

#End Region

#Region "ExternalDocuments"

            ' With no sign filter on fBetrag, a document whose order has both a payment and a
            ' refund lists both: one row with a positive and one with a negative PmI_PTNo7.
            Case QueryTypes.ExternalDocumentsNreiPaymentInfos
                ' Filters and sort order match the 1.10.8 query. The joined account feeds only
                ' PmI_PTNo12.
                queryParams.Add(JTL.Connector.QueryParams.InvoiceDateFrom)
                queryParams.Add(JTL.Connector.QueryParams.InvoiceDateTo)
                queryParams.Add(JTL.Connector.QueryParams.CompanyIDs)

                ' Same as the 1.10.8 external payment query, except that PmI_PTNo12 comes from
                ' tZahlungsabgleichKonto.
                sqlQuery = "SELECT
                    tExternerBeleg.kExternerBeleg                           AS docId,           -- DB-Key der Rechnung
                    tZahlungsart.kZahlungsart                               AS kZahlungsart,    -- DB-Key der Zahlungsart
                    tZahlung.kZahlung                                       AS kZahlung,        -- DB-Key der Zahlung
                    tZahlungsabgleichUmsatz.kZahlungsabgleichUmsatz         AS kZahlungsabgleichUmsatz, -- DB-Key der ZahlungsabgleichUmsatz
                        -- wird nicht selektiert                            AS -                -- ID
                        -- wird nicht selektiert                            AS -                -- InvoiceHeaderID
                    tZahlungsart.cName                                      AS PmI_PTN,         -- PaymentTypeName
                    CONVERT(NVARCHAR, CASE WHEN tExternerBeleg.kZahlungsart <> 0
                      THEN tExternerBeleg.kZahlungsart ELSE ISNULL(tZahlung.kZahlungsart, 0) END) AS PmI_PTID, -- PaymentTypeID
                    tZahlung.cExternalTransactionID                         AS PmI_PTNo1,       -- PaymentTransactionNo1
                    (CASE WHEN ISNULL(tZahlung.cExternalTransactionID, '') <> ISNULL(tZahlungsabgleichUmsatz.cTransaktionID, '')
                      THEN tZahlungsabgleichUmsatz.cTransaktionID ELSE NULL END) AS PmI_PTNo2,  -- PaymentTransactionNo2
                    tExternerBeleg.cBelegnr                                 AS PmI_PTNo3,       -- PaymentTransactionNo3
                    tZahlungsabgleichUmsatz.cVerwendungszweck               AS PmI_PTNo4,       -- PaymentTransactionNo4
                    tZahlungsabgleichUmsatz.cKonto                          AS PmI_PTNo5,       -- PaymentTransactionNo5
                    tZahlungsabgleichUmsatz.cKontozusatz                    AS PmI_PTNo6,       -- PaymentTransactionNo6
                    REPLACE(FORMAT(ISNULL(tZahlungsabgleichUmsatz.fBetrag, tZahlung.fBetrag), '0.00'), '.', ',') AS PmI_PTNo7, -- PaymentTransactionNo7
                    tZahlungsabgleichUmsatz.cWaehrungISO                    AS PmI_PTNo8,       -- PaymentTransactionNo8
                    FORMAT(tZahlungsabgleichUmsatz.dBuchungsdatum, 'yyyy-MM-dd') AS PmI_PTNo9,  -- PaymentTransactionNo9
                    tZahlungsabgleichUmsatz.cName                           AS PmI_PTNo10,      -- PaymentTransactionNo10
                        -- wird nicht selektiert                            AS PmI_PTNo11,      -- PaymentTransactionNo11
                    tZahlungsabgleichKonto.cKontoIdentifikation             AS PmI_PTNo12,      -- PaymentTransactionNo12
                    tZahlung.cHinweis                                       AS PmI_PTNo13       -- PaymentTransactionNo13
                        -- wird nicht selektiert                            AS PmI_PTNo14       -- PaymentTransactionNo14
                        -- wird nicht selektiert                            AS PmI_PTNo15       -- PaymentTransactionNo15
                                                                                                                       
                    FROM Rechnung.tExternerBeleg

                    LEFT OUTER JOIN dbo.tZahlung ON tZahlung.kBestellung IN (
	                    SELECT tAuftragPosition.kAuftrag 
	                    FROM Rechnung.tExternerBelegPosition
	                    JOIN Rechnung.tExternerBelegTransaktion ON tExternerBelegTransaktion.kExternerBelegTransaktion = tExternerBelegPosition.kExternerBelegTransaktion
	                    JOIN Verkauf.tAuftragPosition ON tAuftragPosition.kAuftragPosition = tExternerBelegPosition.kAuftragPosition
	                    WHERE tExternerBelegTransaktion.kExternerBeleg = tExternerBeleg.kExternerBeleg
                    )

                    LEFT OUTER JOIN dbo.tZahlungsart ON tZahlungsart.kZahlungsart =
                      (CASE WHEN tExternerBeleg.kZahlungsart <> 0 THEN tExternerBeleg.kZahlungsart ELSE tZahlung.kZahlungsart END)

                    LEFT OUTER JOIN dbo.tZahlungsabgleichUmsatz ON tZahlungsabgleichUmsatz.kZahlungsabgleichUmsatz = tZahlung.kZahlungsabgleichUmsatz
                    LEFT OUTER JOIN dbo.tZahlungsabgleichKonto ON tZahlungsabgleichKonto.kZahlungsabgleichKonto = tZahlungsabgleichUmsatz.kZahlungsabgleichKonto

                    WHERE tExternerBeleg.kFirmaHistory IN (
                        SELECT kFirmaHistory
                        FROM dbo.tFirmaHistory
                        WHERE @CompanyIDs LIKE CONCAT('%,', tFirmaHistory.kFirma, ',%')) 
                    AND tExternerBeleg.dBelegdatumUtc >= @DateFrom AND tExternerBeleg.dBelegdatumUtc < @DateTo AND tExternerBeleg.kPlattform <> 7

                    ORDER BY tExternerBeleg.kExternerBeleg, tZahlungsart.kZahlungsart, tZahlung.kZahlung
                "

#End Region

            Case Else
                ' The message names this method in full, so it shows which version range was
                ' active when the type was rejected.
                Throw New ApplicationException("QueryProvider.GetQuery_EqualOrGreater_2_1_0(): Unhandled QueryType " & queryType.ToString)
        End Select

        If Not bFound Then
            result = New GetQueryResult
            result.Query = sqlQuery
            result.NeededParams = queryParams
        End If

        Return result
    End Function

#End Region

#Region "Hilfsfunktionen"

    ''' <summary>
    ''' Liefert das Teil-SQL als String für die Ermittlung der Auftragsattribute (z.B. für Klarna oder Amazon).
    ''' Ist die SQL-Server-Version kleiner als 14, wird nur ein SQL-Kommentar geliefert.
    ''' </summary>
    ''' <returns>String</returns>
    ''' <remarks></remarks>
    Private Function GetSelectForOrderAttributes_168() As String
        ' Each AppendLine ends with a line break, so on newer servers the fragment spans several
        ' lines. The caller's "AS PmI_PTNo14" then follows on a line of its own after the closing
        ' + ';'.
        Dim sb As New StringBuilder

        ' The fragment has to start with the comma that separates it from PmI_PTNo13, because the
        ' callers put no comma after that column. On older servers the returned text is a bare SQL
        ' comment with no line break. It therefore comments out the rest of its line, "AS
        ' PmI_PTNo14" included, and PmI_PTNo13 stays the last column. The test compares the
        ' major version as a number: "15.00.2000" passes, "13.00.5026" and "9.00.1399" do not.
        If Version.Parse(_SqlServerVersion).Major >= 14 Then
            ' STRING_AGG with WITHIN GROUP exists only from SQL Server major version 14. Values
            ' are joined in attribute-key order and wrapped in semicolons, so attributes "A" and
            ' "B" give ";A;B;". An order without attributes gives NULL, because STRING_AGG over no
            ' rows is NULL and ';' + NULL is NULL. The subquery reads vAuftrag, so every query
            ' that uses this fragment must join vAuftrag.
            sb.AppendLine(", ';' + (SELECT STRING_AGG(cWertVarchar, ';') WITHIN GROUP (ORDER BY kAuftragAttribut) ")
            ' DISTINCT keeps one row per pair of value and attribute key. The same value under two
            ' attributes still appears twice, while a repeated pair appears once.
            sb.AppendLine("         FROM (SELECT DISTINCT cWertVarchar, tAuftragAttribut.kAuftragAttribut ")
            sb.AppendLine("               FROM Verkauf.tAuftragAttribut ")
            ' Only attribute texts with kSprache 0 are joined. An attribute without such a row
            ' contributes nothing, because the join is inner.
            sb.AppendLine("               JOIN Verkauf.tAuftragAttributSprache ON tAuftragAttributSprache.kAuftragAttribut = tAuftragAttribut.kAuftragAttribut AND tAuftragAttributSprache.kSprache = 0 ")
            ' Correlates with the outer vAuftrag row. Where vAuftrag is NULL, the subquery finds
            ' no rows and the whole fragment becomes NULL.
            sb.AppendLine("               WHERE tAuftragAttribut.kAuftrag = vAuftrag.kAuftrag ")
            ' SQL Server requires an alias on a derived table, hence tAttribut2, even though
            ' nothing refers to it.
            sb.AppendLine("              ) AS tAttribut2) + ';'")
            ' Returns the text with its trailing line break; callers splice it straight between
            ' PmI_PTNo13 and the alias.
            Return sb.ToString()
        Else ' Keine Attribute selektieren
            Return "    -- wird nicht selektiert"
        End If

    End Function


    ''' <summary>
    ''' The CASE is parenthesised so an AS alias can follow it directly. The three parts are
    ''' inserted without escaping.
    ''' </summary>
    Private Function SqlSwitch(condition As String, thenPart As String, elsePart As String) As String
        ' Example: "a < b", "x" and "y" give "(CASE WHEN a < b THEN x ELSE y END)". Braces inside
        ' the arguments are copied as they are, because String.Format interprets only the format
        ' string. That is how the ODBC date literal built by SqlSwitchByVatidKeyDate survives this
        ' second formatting step.
        Return String.Format("(CASE WHEN {0} THEN {1} ELSE {2} END)", condition, thenPart, elsePart)
    End Function

    ''' <summary>
    ''' The two parts are pasted in verbatim and must each be a complete SQL expression. thenPart
    ''' applies to rows dated before _keyDateForNewVatIDLogic, and elsePart applies from that date
    ''' on.
    ''' </summary>
    Private Function SqlSwitchByVatidKeyDate(conditionDateColumn As String, thenPart As String, elsePart As String) As String
        ' The braces of the ODBC date literal are passed in as arguments, because a literal brace
        ' in the format string would be read as a format item. The result looks like
        ' "tRechnung.dErstellt < {d'yyyy-MM-dd'}" with the key date filled in. A NULL in the date
        ' column makes the comparison unknown, so the CASE falls to elsePart. Documents dated on
        ' the key date itself also take elsePart.
        Dim condition As String = String.Format("{0} < {1}d'{2:yyyy-MM-dd}'{3}", conditionDateColumn, "{", _keyDateForNewVatIDLogic, "}")
        ' Each switched column gets its own copy of the key-date literal, so changing
        ' _keyDateForNewVatIDLogic moves all of them together. The comparison includes the time of
        ' day: an invoice created late on the day before the key date still takes thenPart.
        ' Columns that must switch on another date, such as CustomerNo and VATID of the credit
        ' notes, pass that date column instead.
        Return SqlSwitch(condition, thenPart, elsePart)
    End Function

#End Region

#Region "JTLDataBaseVersionComparer"

    ''' <summary>
    ''' Compares version strings of three dot-separated integers, part by part and each as a number.
    ''' Because it implements IComparer(Of String), it can also sort version lists. "1.10.8",
    ''' "1.6.30" and "1.9.0" sort as 1.6.30, 1.9.0, 1.10.8, whereas ordinal string sorting would put
    ''' "1.10.8" first.
    ''' </summary>
    Private Class JTLDataBaseVersionComparer
        Implements IComparer(Of String)

        Friend Function Compare(x As String, y As String) As Integer Implements IComparer(Of String).Compare
            Dim result As Integer = 0
            ' x is the left side, so a positive result means x is the newer version. GetQuery
            ' always passes the stored version as x.
            Dim jtlVorher As JTLDataBaseVersion = GetJTLDataBaseVersion(x)
            Dim jtlNachher As JTLDataBaseVersion = GetJTLDataBaseVersion(y)

            ' A difference in the major part decides on its own: "2.0.0" against "1.99.99" gives 1
            ' without looking further.
            If jtlVorher.MajorVersion > jtlNachher.MajorVersion Then
                result = 1
            ElseIf jtlVorher.MajorVersion < jtlNachher.MajorVersion Then
                result = -1
            End If

            ' Minor is compared only on a major tie: "1.10.0" against "1.9.50" gives 1, because 10
            ' exceeds 9.
            If result = 0 Then
                ' Major Version gleich, nun Minor Version prüfen

                If jtlVorher.MinorVersion > jtlNachher.MinorVersion Then
                    result = 1
                ElseIf jtlVorher.MinorVersion < jtlNachher.MinorVersion Then
                    result = -1
                End If
            End If

            ' Build is the last tie-breaker. When all three parts are equal, result keeps its
            ' initial 0.
            If result = 0 Then
                ' Major + Minor Version gleich, nun Build prüfen
                If jtlVorher.Build > jtlNachher.Build Then
                    result = 1
                ElseIf jtlVorher.Build < jtlNachher.Build Then
                    result = -1
                End If
            End If

            Return result
        End Function

        ''' <summary>
        ''' A Nothing argument fails with NullReferenceException at Split. Leading zeros are
        ''' accepted by the integer conversion, so "01.6.08" parses as 1, 6 and 8.
        ''' </summary>
        Private Function GetJTLDataBaseVersion(JTLVersion As String) As JTLDataBaseVersion
            ' Both strings need at least three dot-separated integers. "1.10" throws
            ' IndexOutOfRangeException. "1.x.8" throws InvalidCastException in CType, and so does
            ' "1..8", because StringSplitOptions.None keeps the empty part.
            Dim versionParts() As String = JTLVersion.Split(New String() {"."}, StringSplitOptions.None)
            ' The structure is returned by value, so the caller gets its own copy of the three
            ' parts.
            Dim result As JTLDataBaseVersion
            result.MajorVersion = CType(versionParts(0), Integer)
            result.MinorVersion = CType(versionParts(1), Integer)
            ' Only parts 0 to 2 are converted. A fourth part is split off but never read, so even
            ' "1.10.8.beta" is accepted and treated as 1.10.8.
            result.Build = CType(versionParts(2), Integer)
            Return result
        End Function

        ''' <summary>
        ''' As a value type, the structure needs no New; a declared variable starts with all fields
        ''' at 0.
        ''' </summary>
        Private Structure JTLDataBaseVersion
            ''' <summary>
            ''' The fields are reachable only inside the comparer, because both the structure and
            ''' its enclosing class are private.
            ''' </summary>
            Public MajorVersion As Integer
            Public MinorVersion As Integer
            Public Build As Integer
        End Structure

    End Class

#End Region

End Class
