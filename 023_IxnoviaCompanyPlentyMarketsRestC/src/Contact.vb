''' <summary>
''' Holds one contact record as a flat set of auto-implemented properties with no logic of its own,
''' so every value is whatever is assigned from outside. Value-typed fields that may be absent are
''' declared Nullable, which keeps an unset date or number distinct from zero or the default date.
''' The String fields use Nothing for the same purpose.
''' </summary>
Public Class Contact
    ''' <summary>
    ''' Not nullable, so a contact never given an id reads as 0.
    ''' </summary>
    Public Property id As Integer
    Public Property externalId As String
    Public Property number As String

    ''' <summary>CRM
    ''' -1 = unknown
    ''' 0 = latest
    ''' 1 = authorized dealer
    ''' 2 = prospective customer
    ''' 3 = lead
    ''' 4 = consumer
    ''' 5 = reseller
    ''' 6 = employee
    ''' 7 = newsletter recipient
    ''' 8 = supplier
    ''' </summary>
    Public Property typeId As Integer 'Type ID
    Public Property firstName As String
    Public Property lastName As String
    Public Property fullName As String
    Public Property email As String
    Public Property secondaryEmail As String

    ''' <summary>
    ''' male
    ''' female
    ''' company
    ''' </summary>
    Public Property gender As String

    Public Property title As String

    Public Property formOfAddress As String

    Public Property newsletterAllowanceAt As Nullable(Of Date)
    Public Property classId As Nullable(Of Integer)
    ''' <summary>
    ''' Held as a nullable number, not a Boolean, so a blocked check must compare against a value
    ''' and handle Nothing.
    ''' </summary>
    Public Property blocked As Nullable(Of Integer)
    Public Property rating As Nullable(Of Integer)

    ''' <summary>
    '''CRM
    '''Customer account
    '''Only country DEU is active here!
    '''</summary>
    Public Property bookAccount As String
    Public Property lang As String
    ''' <summary>
    ''' Declared Decimal although the other ids here are Integer, so comparing it with an id needs a
    ''' conversion.
    ''' </summary>
    Public Property referrerId As Nullable(Of Decimal) 'Referring customer
    Public Property plentyId As Nullable(Of Integer) 'plentyID
    Public Property userId As Nullable(Of Integer)
    Public Property birthdayAt As Nullable(Of Date) 'Birthday
    Public Property lastLoginAt As Nullable(Of Date)
    Public Property lastLoginAtTimestamp As Nullable(Of Date)
    Public Property lastOrderAt As Nullable(Of Date)
    Public Property createdAt As Nullable(Of Date)
    Public Property updatedAt As Nullable(Of Date)
    Public Property privatePhone As String
    Public Property privateFax As String
    Public Property privateMobile As String

    Public Property ebayName As String
    Public Property paypalEmail As String
    Public Property paypalPayerId As String
    Public Property klarnaPersonalId As String
    Public Property dhlPostIdent As String
    Public Property forumUsername As String
    Public Property forumGroupId As String
    Public Property singleAccess As String
    Public Property contactPerson As String
    Public Property marketplacePartner As String
End Class
