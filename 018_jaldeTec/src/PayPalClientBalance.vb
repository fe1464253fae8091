''' <summary>
''' Informationen über die Entwicklung des PayPal-Kontos. 
''' </summary>
''' <remarks></remarks>
Public Class PayPalClientBalance

    ''' <summary>
    ''' Enthält die <see cref="PayPalSOAP_LIVE.CurrencyCodeType">Währung</see> des Account
    ''' </summary>
    ''' <remarks></remarks>
    Private MyCurrencyID As PayPalSOAP_LIVE.CurrencyCodeType

    ''' <summary>
    ''' Gibt den Anfangsbetrag wieder
    ''' </summary>
    ''' <remarks></remarks>
    Private MyAmount As Decimal = 0

    ''' <summary>
    ''' Der PayPal-Service übergibt immer 0.00 als Eröffnungssaldo. Um ein sinnvollere Aussage zu erhalten, muss für das Konto ein Init-Buchungssatz erzeugt werden. 
    ''' </summary>
    ''' <param name="currencyCode">String, welcher die gewünschte Währung im ISO-Format angibt: z.B. USD für US-Dollar und EUR für Euro.</param>
    ''' <param name="openingBalanceAmount">Nummerischer Wert des Anfangskapitals</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal currencyCode As String, ByVal openingBalanceAmount As Decimal)
        Try
            ' The amount is stored before the currency is parsed. A failed parse throws out of the
            ' constructor, so no half-built instance is ever returned.
            MyAmount = openingBalanceAmount
            ' Enum.Parse matches member names case-sensitively. "EUR" succeeds, while "eur",
            ' Nothing or an unknown code fails and lands in the Catch below.
            MyCurrencyID = CType([Enum].Parse(GetType(PayPalSOAP_LIVE.CurrencyCodeType), currencyCode), PayPalSOAP_LIVE.CurrencyCodeType)
        Catch ex As Exception
            ' Only the currency text is reported. The original parse exception is not passed on.
            Throw New PayPalClient.PayPalClientException("Für die Währung " & currencyCode & " wurde keine PayPal-Währung gefunden")
        End Try
    End Sub

    ''' <summary>
    ''' Der PayPal-Service übergibt immer 0.00 als Eröffnungssaldo. Um ein sinnvollere Aussage zu erhalten, muss für das Konto ein Init-Buchungssatz erzeugt werden. 
    ''' </summary>
    ''' <param name="currencyID">Muss im entsprechenen Datentyp vorliegen.</param>
    ''' <param name="openingBalanceAmount">Nummerischer Wert des Anfangskapitals.</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal currencyID As PayPalSOAP_LIVE.CurrencyCodeType, ByVal openingBalanceAmount As Decimal)
        MyCurrencyID = currencyID
        MyAmount = openingBalanceAmount
    End Sub

    Public ReadOnly Property CurrencyID() As PayPalSOAP_LIVE.CurrencyCodeType
        Get
            Return MyCurrencyID
        End Get
    End Property

    Public ReadOnly Property CurrencyCode() As String
        Get
            ' This returns the enum member name, which is the ISO code accepted by the string
            ' constructor. For example, "USD" becomes USD and comes back as "USD".
            Return MyCurrencyID.ToString()
        End Get
    End Property

    Public ReadOnly Property OpeningBalanceAmount() As Decimal
        Get
            Return MyAmount
        End Get
    End Property


End Class
