''' <summary>
''' Flat holder for one postal address and its contact data. Numbered name and address lines sit
''' beside separate company, person, street, house number and parcel-station fields, and nothing
''' here links or checks them. Strings default to Nothing and numbers to zero until assigned.
''' </summary>
Public Class Address
    Public Property id As Integer
    Public Property name1 As String
    Public Property name2 As String
    Public Property name3 As String
    Public Property name4 As String
    Public Property companyName As String
    Public Property firstName As String
    Public Property lastName As String
    Public Property careOf As String
    Public Property address1 As String
    Public Property address2 As String
    Public Property address3 As String
    Public Property address4 As String
    Public Property street As String
    Public Property houseNumber As String
    Public Property additional As String
    Public Property postalCode As String
    Public Property town As String
    Public Property countryId As Integer
    Public Property stateId As Integer
    ''' <summary>
    ''' The brackets are needed because ReadOnly is a reserved word in Visual Basic; the property is
    ''' still named readOnly.
    ''' </summary>
    Public Property [readOnly] As Boolean
    Public Property sessionId As String
    ''' <summary>
    ''' These timestamps cannot be Nothing, so an unset value reads as DateTime.MinValue.
    ''' </summary>
    Public Property checkedAt As DateTime
    Public Property createdAt As DateTime
    Public Property updatedAt As DateTime
    Public Property taxIdNumber As String
    Public Property externalId As String
    Public Property entryCertificate As Boolean
    Public Property phone As String
    Public Property email As String
    Public Property postIdent As String
    Public Property fsk As String
    ''' <summary>
    ''' The birthday is kept as a String, so no date parsing or format check happens here.
    ''' </summary>
    Public Property birthday As String
    Public Property personalNumber As String
    Public Property packstationNo As String
    Public Property isPackstation As Boolean
    Public Property isPostfiliale As Boolean
End Class
