Imports System.Globalization


''' <summary>
''' Kapselt die Transaktionsdaten des PayPal-Servers
''' </summary>
''' <remarks></remarks>
Public Class PayPalTransactionItem

    ''' <summary>
    ''' Ganze Transaktionsinformationen vom PayPal-Server
    ''' </summary>
    ''' <remarks></remarks>
    Private _nativeTransaction As PayPalSOAP_LIVE.PaymentTransactionSearchResultType

    ''' <summary>
    ''' Weiterführende Detailinformationen vom PayPal-Server   
    ''' </summary>
    ''' <remarks></remarks>
    Private _details As PayPalSOAP_LIVE.PaymentTransactionType
    ''' <summary>
    ''' Zugehörige Balance
    ''' </summary>   
    ''' <remarks></remarks>
    Private _balance As Decimal
    ''' <summary>
    ''' Währung, welche ggf. nicht direkt von der Transaktion zurückgegeben wird!
    ''' </summary>
    ''' <remarks></remarks>
    Private _currencyID As PayPalSOAP_LIVE.CurrencyCodeType

    ''' <summary>
    ''' Kultureinstellung für den Ländercode
    ''' </summary>   
    ''' <remarks></remarks>
    Private _cultureInfo As CultureInfo


    ''' <summary>
    ''' Mapping, welches alle Daten des Element enthält und den Spaltennamen zuweist. 
    ''' </summary>   
    ''' <remarks></remarks>
    Private _accountMapping As Dictionary(Of String, String)

    ''' <summary>
    ''' Zeitzoneninformation für die Timestamp-Information
    ''' </summary>    
    ''' <remarks></remarks>
    Private _timeZoneInfo As TimeZoneInfo


    ''' <summary>
    ''' ID der Transaktion im ViewDB-Sinne
    ''' </summary>   
    ''' <remarks></remarks>
    Private _orderID As Integer


    ''' <summary>
    ''' Kapselt die Transaktionsdaten und wandelt PayPal-Datentypen in .net-Typen um
    ''' </summary>
    ''' <param name="nativeTransaction">Ursprüngliches, komprimiertes PayPal Transaktionselement</param>
    ''' <param name="details">Detaiiinformationen über die Transaktion</param> 
    ''' <param name="transactionbalance">Saldenstand des Kontos nach der Transaktion</param>
    ''' <remarks></remarks>
    Friend Sub New(ByVal nativeTransaction As PayPalSOAP_LIVE.PaymentTransactionSearchResultType, ByVal details As PayPalSOAP_LIVE.PaymentTransactionType, ByVal transactionbalance As Decimal, ByVal OrderID As Integer)
        ' This defaults to the machine's current culture and local time zone. The same transaction
        ' therefore yields different Datum and Zeit columns on machines in different zones.
        Me.New(nativeTransaction, details, transactionbalance, System.Globalization.CultureInfo.CurrentCulture, System.TimeZoneInfo.Local, OrderID)
    End Sub


    ''' <summary>
    ''' Kapselt die Transaktionsdaten und wandelt PayPal-Datentypen in .net-Typen um
    ''' </summary>
    ''' <param name="nativeTransaction">Ursprüngliches, komprimiertes PayPal Transaktionselement</param>
    ''' <param name="details">Detaiiinformationen über die Transaktion</param>
    ''' <param name="transactionbalance">Saldenstand des Kontos nach der Transaktion</param>
    ''' <param name="cultureInfo">Gebietseinstellung für Währungsformatierung</param>
    ''' <param name="timezoneInfo">Zeitzone, in welchem sich die Buchung ereignete</param>
    ''' <remarks></remarks>
    Friend Sub New(ByVal nativeTransaction As PayPalSOAP_LIVE.PaymentTransactionSearchResultType, ByVal details As PayPalSOAP_LIVE.PaymentTransactionType, ByVal transactionbalance As Decimal, ByVal cultureInfo As CultureInfo, ByVal timezoneInfo As TimeZoneInfo, ByVal OrderID As Integer)

        'Massendaten
        _nativeTransaction = nativeTransaction
        ' Details are Nothing when PayPal knows none (tolerated error 10004). ParentTransactionID,
        ' Receiver and InvoiceID are then empty.
        _details = details

        'Berechnete Daten
        _balance = transactionbalance

        ' The time zone and the translation table must both be set before _accountMapping is built
        ' below. The mapping reads them through TimeStamp and TransactionType_DE.
        _timeZoneInfo = timezoneInfo

        _cultureInfo = cultureInfo

        _orderID = OrderID

        'Übersetzung der Transaktionsarten
        _tranactionTypeTranslationDictonary_DE = New Dictionary(Of String, String)

        ' Add throws on a duplicate key, so each English type may appear only once, while several
        ' keys may share one German text. Lookup is exact and case-sensitive.
        With _tranactionTypeTranslationDictonary_DE
            .Add("Currency Conversion (credit)", "Währungsumrechnung")
            .Add("Currency Conversion (debit)", "Währungsumrechnung")
            .Add("Payment", "Zahlung für Expresskaufabwicklung empfangen")
            .Add("Transfer", "Abbuchung auf Bankkonto")
            .Add("Transfer (credit)", "Transfer")
            .Add("Transfer (debit)", "Transfer")

            .Add("Refund", "Rückzahlung")
            .Add("Temporary Hold", "Verzögerte Verfügbarkeit")

            .Add("Bill", "Zahlung erhalten")
            .Add("CanceledPayment", "Stornierte Zahlung")
            .Add("Reversal", "Rücklastschrift")


            .Add("Refund Offer", "xxx")
            .Add("Canceled Payment", "Stornierte Zahlung")
            .Add("Coupon", "Gutschein")


            .Add("Purchase", "Zahlung für Expresskaufabwicklung gesendet")
            .Add("Bonus", "Aktualisierung")
            .Add("Failed Transfer", "Rückbuchung ACH-Gutschrift")
            .Add("Cash Back Bonus", "Bonus für Debit Card-Cashback")
            .Add("Pending Balance Payment", "Zahlung aus ausstehendem Guthaben")
            .Add("Pending Balance", "Ausstehendes Guthaben")


        End With


        'Spaltendefinition
        'Spaltenname, Value 
        _accountMapping = New Dictionary(Of String, String)

        ' Insertion order here becomes the column order of both the header and the row, since both
        ' methods enumerate this dictionary.
        _accountMapping.Add("Datum", TimeStampDate)
        _accountMapping.Add("Zeit", TimeStampTime)
        _accountMapping.Add("Zeitzone", TimeZone)
        _accountMapping.Add("Name", PayerDisplayName)
        ' A transaction type missing from the translation table throws PayPalClientException here
        ' and aborts construction.
        _accountMapping.Add("Art", TransactionType_DE)
        _accountMapping.Add("Währung", CurrencyCode)
        ' Format uses the current culture's decimal separator. For example, 12.5 gives "12,50"
        ' under a German culture.
        _accountMapping.Add("Brutto", Format(GrossAmount, "0.00"))
        _accountMapping.Add("Gebühr", Format(FeeAmount, "0.00"))
        _accountMapping.Add("Netto", Format(NetAmount, "0.00"))
        _accountMapping.Add("Von E-Mail-Adresse", Payer)
        _accountMapping.Add("An E-Mail-Adresse", Receiver)
        _accountMapping.Add("Transaktionscode", TransactionID)
        ' Empty columns keep the row at the same column count as the statement layout.
        _accountMapping.Add("Verwendungszweck", "")
        _accountMapping.Add("Txn-Referenzkennung", ParentTransactionID)
        _accountMapping.Add("Rechnungsnummer", InvoiceID)
        _accountMapping.Add("Individuelle Nummer", "")
        ' This key starts with a space, so any lookup must include that space. The balance is the
        ' running value passed in, not computed here.
        _accountMapping.Add(" Guthaben", Format(Balance, "0.00"))
        _accountMapping.Add("Auswirkung auf Guthaben", BalanceAffect_DE)

        _accountMapping.Add("Käufer-ID", "")
        _accountMapping.Add("Auktions-Site", "")

        'PayPal weicht im englischen Origin etwas von der Kontoauszugsform ab. 
        'Deshalb müssen blöderweise einige Einträge nach gearbeitet werden
        If _accountMapping.Item("Art") = "Währungsumrechnung" Then


            ' Example: "To U.S. Dollar" becomes "In US-Dollar", and "From Euro" becomes "von
            ' Euro". A name starting with neither prefix leaves both parts empty, falls through to
            ' Case Else and throws.
            Dim currencyString As String = _accountMapping.Item("Name")
            ' Names of three characters or fewer are kept unchanged.
            If currencyString.Length > 3 Then
                Dim newHeader As String = ""
                Dim newCurrencyString As String = ""
                If currencyString.StartsWith("To") Then
                    newHeader = "In"
                    newCurrencyString = currencyString.Substring(2, currencyString.Length - 2).Trim
                End If
                If currencyString.StartsWith("From") Then
                    newHeader = "von"
                    newCurrencyString = currencyString.Substring(4, currencyString.Length - 4).Trim
                End If
                ' "Euro" passes through untranslated. Every other currency needs its own Case,
                ' otherwise construction throws ApplicationException.
                If newCurrencyString <> "Euro" Then
                    'Achtung: Zeichensatzkritisch. Am Besten in Excel gucken, ob alles geklappt hat.!!!!
                    Select Case newCurrencyString
                        Case "Australian Dollar"
                            newCurrencyString = "Australischer Dollar"
                        Case "British Pound"
                            newCurrencyString = "Britisches Pfund"
                        Case "U.S. Dollar"
                            newCurrencyString = "US-Dollar"
                        Case Else
                            Throw New ApplicationException("Übersetung für PayPal Währung '" & newCurrencyString & "' fehlt.")
                    End Select
                End If
                ' Header and currency are joined with exactly one space.
                _accountMapping.Item("Name") = newHeader & " " & newCurrencyString
            End If

        End If


    End Sub

    ''' <summary>
    ''' Wandelt einen PayPalAmount mit Dezimaltrennzeichen "." unabhängig von der Kultur des Rechners in einen Decimal um.
    ''' </summary>
    ''' <param name="PPAmount"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetDecFromPayPalAmountString(ByVal PPAmount As String) As Decimal
        Dim dec As Decimal = 0
        ' An empty or blank amount gives 0 instead of throwing.
        If PPAmount.Trim.Length > 0 Then
            dec = Convert.ToDecimal(PPAmount, CultureInfo.InvariantCulture)
        End If
        Return dec
    End Function


    Public ReadOnly Property ParentTransactionID As String
        Get
            Return Details?.PaymentInfo?.ParentTransactionID
        End Get
    End Property

    Public ReadOnly Property Receiver As String
        Get
            Return Details?.ReceiverInfo?.Receiver
        End Get
    End Property

    Public ReadOnly Property InvoiceID As String
        Get
            Return Details?.PaymentItemInfo?.InvoiceID
        End Get
    End Property

    ''' <summary>
    ''' PayPalAPI liefert ein PayPalElement von Typ DateTime. Durchn Pack- und Unpackvorgang werden alle dt-Element als UTC zurückgegeben. Hier wird wieder ein Datum und eine korrekte Zeit angezeigt.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property TimeStamp() As DateTime
        Get

            ' Timestamp is treated as UTC. ConvertTimeFromUtc throws ArgumentException if its Kind
            ' is Local.
            Return TimeZoneInfo.ConvertTimeFromUtc(NativeTransaction.Timestamp, _timeZoneInfo)

        End Get
    End Property
    Public ReadOnly Property TimeStampDate() As String
        Get
            ' The "d" short-date pattern follows the thread's current culture.
            Return TimeStamp.Date.ToString("d")
        End Get
    End Property
    Public ReadOnly Property TimeStampTime() As String
        Get
            ' TimeSpan formats as hh:mm:ss, with a fractional part appended when the ticks are not
            ' whole seconds.
            Return TimeStamp.TimeOfDay.ToString
        End Get
    End Property
    Public ReadOnly Property TimeZone() As String
        Get
            ' TimeZoneInfo.ToString returns the zone's display name.
            Return _timeZoneInfo.ToString
        End Get

    End Property

    ''' <summary>
    ''' Identifier des Absenders. Gezahlter Artikel, Anbieter, Käufer oder im Falle von Währungsumrechnungen Bank der Kontoinhaberin. 
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property Payer() As String
        Get
            Return NativeTransaction.Payer
        End Get
    End Property

    ''' <summary>
    ''' Name des Absenders. Bezeichnung des käuflich erworbenen Artikels, Anbieter, Käufer oder im Falle von Währungsumrechnungen Bank der Kontoinhaberin. 
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property PayerDisplayName() As String
        Get
            Return NativeTransaction.PayerDisplayName
        End Get
    End Property

    Public ReadOnly Property Status() As String
        Get
            Return NativeTransaction.Status
        End Get
    End Property

    Public ReadOnly Property TransactionID() As String
        Get
            Return NativeTransaction.TransactionID
        End Get
    End Property


    Public ReadOnly Property GrossAmount_Native() As String
        Get
            Return NativeTransaction.GrossAmount.Value
        End Get
    End Property

    Public ReadOnly Property GrossAmount() As Decimal
        Get
            Return GetDecFromPayPalAmountString(NativeTransaction.GrossAmount.Value)
        End Get
    End Property


    Public ReadOnly Property FeeAmount_Native() As String
        Get
            Return NativeTransaction.FeeAmount.Value
        End Get
    End Property

    Public ReadOnly Property FeeAmount() As Decimal
        Get
            Return GetDecFromPayPalAmountString(NativeTransaction.FeeAmount.Value)
        End Get
    End Property

    Public ReadOnly Property NetAmount_Native() As String
        Get
            Return NativeTransaction.NetAmount.Value
        End Get
    End Property

    Public ReadOnly Property NetAmount() As Decimal
        Get
            Return GetDecFromPayPalAmountString(NativeTransaction.NetAmount.Value)
        End Get
    End Property


    Public ReadOnly Property Details() As PayPalSOAP_LIVE.PaymentTransactionType
        Get
            Return _details
        End Get
    End Property

    Public ReadOnly Property CurrencyID() As PayPalSOAP_LIVE.CurrencyCodeType
        Get
            ' The currency is taken from GrossAmount alone. Fee and net amounts are assumed to be
            ' in the same currency.
            Return NativeTransaction.GrossAmount.currencyID
        End Get
    End Property


    ''' <summary>
    ''' Gibt den Wert des Enum-Elementes in Textform zurück. 
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend ReadOnly Property CurrencyCode() As String
        Get
            Return CurrencyID.ToString
        End Get


    End Property

    Public ReadOnly Property Balance() As Decimal
        Get
            Return _balance
        End Get
    End Property

    Public ReadOnly Property BalanceAffect() As String
        Get
            Dim affeString As String = ""
            ' The sign of the gross amount decides the effect: 0 gives "memo", positive gives
            ' Credit, negative gives Debit. BalanceAffect_DE uses the same thresholds.
            Select Case GrossAmount
                Case Is = 0
                    affeString = "memo"
                Case Is > 0
                    affeString = "Credit"
                Case Is < 0
                    affeString = "Debit"
            End Select
            Return affeString
        End Get
    End Property

    Public ReadOnly Property BalanceAffect_DE() As String
        Get
            Dim affeString As String = ""
            Select Case GrossAmount
                Case Is = 0
                    affeString = "memo"
                Case Is > 0
                    affeString = "Gutschrift"
                Case Is < 0
                    affeString = "Lastschrift"
            End Select
            Return affeString
        End Get
    End Property

    Public ReadOnly Property TransactionType() As String
        Get
            Return NativeTransaction.Type
        End Get
    End Property


    ''' <summary>
    ''' Übersetzung des englischen Artefakts in Kontoauszugsspalte
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property TransactionType_DE() As String
        Get
            Dim trantyp As String = ""
            Try
                ' A missing key raises KeyNotFoundException, and a type of Nothing raises
                ' ArgumentNullException. Both are rethrown as PayPalClientException naming the
                ' type.
                trantyp = _tranactionTypeTranslationDictonary_DE.Item(NativeTransaction.Type)
            Catch ex As Exception
                Throw New PayPalClient.PayPalClientException("Deutsche Übersetzung für PayPal-Transaktionstyp '" & NativeTransaction.Type & "' fehlt!")
            End Try

            Return trantyp
        End Get
    End Property


    ''' <summary>
    ''' Übersetzung der Transaktionsart. Die (englischen) Begriffe werden als Key und die deutsche Übersetzung als Value abgebildet.
    ''' </summary>
    ''' <remarks></remarks>
    Private _tranactionTypeTranslationDictonary_DE As Dictionary(Of String, String)


    ''' <summary>
    ''' Gibt die Rohdaten zurück - für interne Zwecke
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property NativeTransaction() As PayPalSOAP_LIVE.PaymentTransactionSearchResultType
        Get
            Return _nativeTransaction
        End Get
    End Property


    Friend ReadOnly Property OrderID() As Integer
        Get
            Return _orderID
        End Get
    End Property


    ''' <summary>
    ''' 2-zellige Datenaufbereitung
    ''' </summary>
    ''' Spaltenüberschrift
    ''' Wert
    ''' 
    ''' <returns>
    ''' Gibt die Spaltenüberschrfit als String zurück
    ''' </returns>
    ''' <remarks></remarks>
    Const SEPERATOR As String = vbTab
    Public Function PayPalTransactionItemHeader() As String
        Dim header As String = ""
        ' Every column is followed by a tab, so the line ends in a trailing tab. Header and row
        ' always have equal column counts because both walk the same dictionary.
        For Each keyValuePair As KeyValuePair(Of String, String) In _accountMapping
            header &= keyValuePair.Key & SEPERATOR
        Next
        Return header
    End Function
    Public Function PayPalTransactionItemToRow() As String
        Dim row As String = ""
        For Each keyValuePair As KeyValuePair(Of String, String) In _accountMapping
            ' Each value is wrapped in double quotes, while the header keys are not.
            row &= """" & keyValuePair.Value & """" & SEPERATOR
        Next
        Return row
    End Function

End Class
