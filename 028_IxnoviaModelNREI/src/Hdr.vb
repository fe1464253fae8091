''' <summary>
''' Header of one invoice: shop, order, customer, amounts, addresses and dates. The JTL export
''' fills it by reflection from the SQL aliases Hdr_&lt;Name&gt;, so each name and type here must
''' match its alias and result column exactly.
''' </summary>
Public Class Hdr
    Public Property SID As String
    Public Property SN As String
    Public Property OID As String
    Public Property PrvOID As String
    Public Property CID As String
    Public Property SSID As String
    Public Property SSN As String
    Public Property SSOID As String
    Public Property CC As String
    Public Property DN As Integer
    Public Property CNo As String
    Public Property CGrp As String
    Public Property INo As String
    Public Property IDt As DateTime
    Public Property PrvINo As String
    Public Property PrvIDt As DateTime
    Public Property ODt As DateTime
    ''' <summary>
    ''' Document type: 10 invoice, 11 external invoice, 20 credit note, 21 external credit note.
    ''' </summary>
    Public Property DT As Integer

    Public Property TNetA As Decimal
    Public Property TNetAEUR As Decimal
    Public Property TVatA As Decimal
    Public Property TVatAEUR As Decimal
    Public Property TGrossA As Decimal
    Public Property TGrossAEUR As Decimal
    Public Property FCExR As Decimal

    Public Property ShA As Decimal
    Public Property ShAEUR As Decimal
    Public Property CoDA As Decimal
    Public Property CoDAEUR As Decimal
    Public Property CA As Decimal
    Public Property CAEUR As Decimal
    Public Property APmtA As Decimal
    Public Property APmtAEUR As Decimal
    Public Property GwA As Decimal
    Public Property GwAEUR As Decimal

    Public Property CN As String
    Public Property FN As String
    Public Property FamN As String
    Public Property Str As String
    Public Property Pb As String
    Public Property Zip As String
    Public Property City As String
    Public Property EM As String
    Public Property VatID As String
    Public Property C As String

    Public Property DlC As String
    Public Property DlZ As String
    Public Property DlCt As String

    Public Property ShGrp As String
    Public Property FS As Integer
    Public Property DL As String
    Public Property PL As String
    Public Property TNo As String

    Public Property TT As Integer
    Public Property PPEm As String
    Public Property EbNm As String
    Public Property EbPmtID As String
    Public Property KlnId As String

    Public Property PmDt As DateTime
    Public Property ShDt As DateTime
    Public Property DlDt As DateTime
    Public Property IT As String
    Public Property IsNet As Boolean
    Public Property VatDp As Boolean
    Public Property Rmrks As String
End Class
