''' <summary>
''' Property-only shapes for one page of VAT configurations, with each configuration nesting its own
''' list of rates, so data runs from page to configuration to rate. The paging fields describe the
''' page's position in a larger result set.
''' </summary>
Public Class AccountingVat
    Public Property page As Integer
    Public Property totalsCount As Integer
    Public Property isLastPage As Boolean
    ''' <summary>
    ''' Without an initializer this stays Nothing until assigned, so code that loops over entries
    ''' must allow for that.
    ''' </summary>
    Public Property entries As List(Of AccountingVatConfiguration)
    Public Property lastPageNumber As Integer
    Public Property firstOnPage As Integer
    Public Property lastOnPage As Integer
    Public Property itemsPerPage As Integer
End Class

Public Class AccountingVatConfiguration
    Public Property id As Integer
    Public Property countryId As Integer
    Public Property taxIdNumber As String
    ''' <summary>
    ''' startedAt and invalidFrom are non-nullable DateTime, so an unset value reads as
    ''' DateTime.MinValue, not Nothing.
    ''' </summary>
    Public Property startedAt As DateTime
    Public Property invalidFrom As DateTime
    Public Property locationId As Integer
    Public Property marginScheme As String
    Public Property isRestrictedToDigitalItems As Boolean
    Public Property isStandard As Boolean
    Public Property createdAt As DateTime
    Public Property updatedAt As DateTime
    Public Property vatRates As List(Of AccountingVatRate)
End Class

Public Class AccountingVatRate
    Public Property id As Integer
    Public Property name As String
    Public Property vatRate As Decimal
End Class
