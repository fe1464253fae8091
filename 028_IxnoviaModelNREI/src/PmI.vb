''' <summary>
''' Holds twenty-four independent string values, each exposed as a read-write property over its own
''' private backing field, with no constructor, validation or logic linking them. Callers may set
''' and read the values in any order. Nothing is computed or checked, so a value read back is
''' exactly the last one assigned, or Nothing if it was never set.
''' </summary>
Public Class PmI
    ''' <summary>
    ''' Starts as Nothing, like every backing field here, because the class has no constructor or
    ''' initializers. Readers should expect Nothing for any property not yet assigned.
    ''' </summary>
    Private _PTID As String
    Public Property PTID() As String
        Get
            Return _PTID
        End Get
        Set(ByVal value As String)
            ' Stores the value exactly as given. Empty strings, Nothing and whitespace are all
            ' accepted without trimming or checks, and the setter raises no change notification,
            ' as is true of every setter in this class.
            _PTID = value
        End Set
    End Property

    Private _PTN As String
    Public Property PTN() As String
        Get
            Return _PTN
        End Get
        Set(ByVal value As String)
            _PTN = value
        End Set
    End Property

    ''' <summary>
    ''' PTNo1 through PTNo19 are nineteen separate fields rather than an array, so there is no index
    ''' or count to loop over. Code that handles them together has to name each property. Adding a
    ''' twentieth means adding another field and property pair in the same pattern.
    ''' </summary>
    Private _PTNo1 As String
    Public Property PTNo1() As String
        Get
            Return _PTNo1
        End Get
        Set(ByVal value As String)
            _PTNo1 = value
        End Set
    End Property

    Private _PTNo2 As String
    Public Property PTNo2() As String
        Get
            Return _PTNo2
        End Get
        Set(ByVal value As String)
            _PTNo2 = value
        End Set
    End Property

    Private _PTNo3 As String
    Public Property PTNo3() As String
        Get
            Return _PTNo3
        End Get
        Set(ByVal value As String)
            _PTNo3 = value
        End Set
    End Property

    Private _PTNo4 As String
    Public Property PTNo4() As String
        Get
            Return _PTNo4
        End Get
        Set(ByVal value As String)
            _PTNo4 = value
        End Set
    End Property

    Private _PTNo5 As String
    Public Property PTNo5() As String
        Get
            Return _PTNo5
        End Get
        Set(ByVal value As String)
            _PTNo5 = value
        End Set
    End Property

    Private _PTNo6 As String
    Public Property PTNo6() As String
        Get
            Return _PTNo6
        End Get
        Set(ByVal value As String)
            _PTNo6 = value
        End Set
    End Property

    Private _PTNo7 As String
    Public Property PTNo7() As String
        Get
            Return _PTNo7
        End Get
        Set(ByVal value As String)
            _PTNo7 = value
        End Set
    End Property

    Private _PTNo8 As String
    Public Property PTNo8() As String
        Get
            Return _PTNo8
        End Get
        Set(ByVal value As String)
            _PTNo8 = value
        End Set
    End Property

    Private _PTNo9 As String
    Public Property PTNo9() As String
        Get
            Return _PTNo9
        End Get
        Set(ByVal value As String)
            _PTNo9 = value
        End Set
    End Property

    Private _PTNo10 As String
    Public Property PTNo10() As String
        Get
            Return _PTNo10
        End Get
        Set(ByVal value As String)
            ' Each numbered property reads and writes only its own field, so assigning PTNo10
            ' leaves PTNo1 and the other numbered values untouched.
            _PTNo10 = value
        End Set
    End Property

    Private _PTNo11 As String
    Public Property PTNo11() As String
        Get
            Return _PTNo11
        End Get
        Set(ByVal value As String)
            _PTNo11 = value
        End Set
    End Property

    Private _PTNo12 As String
    Public Property PTNo12() As String
        Get
            Return _PTNo12
        End Get
        Set(ByVal value As String)
            _PTNo12 = value
        End Set
    End Property

    Private _PTNo13 As String
    Public Property PTNo13() As String
        Get
            Return _PTNo13
        End Get
        Set(ByVal value As String)
            _PTNo13 = value
        End Set
    End Property

    Private _PTNo14 As String
    Public Property PTNo14() As String
        Get
            Return _PTNo14
        End Get
        Set(ByVal value As String)
            _PTNo14 = value
        End Set
    End Property

    Private _PTNo15 As String
    Public Property PTNo15() As String
        Get
            Return _PTNo15
        End Get
        Set(ByVal value As String)
            _PTNo15 = value
        End Set
    End Property

    Private _PTNo16 As String
    Public Property PTNo16() As String
        Get
            Return _PTNo16
        End Get
        Set(ByVal value As String)
            _PTNo16 = value
        End Set
    End Property

    Private _PTNo17 As String
    Public Property PTNo17() As String
        Get
            Return _PTNo17
        End Get
        Set(ByVal value As String)
            _PTNo17 = value
        End Set
    End Property

    Private _PTNo18 As String
    Public Property PTNo18() As String
        Get
            Return _PTNo18
        End Get
        Set(ByVal value As String)
            _PTNo18 = value
        End Set
    End Property

    Private _PTNo19 As String
    Public Property PTNo19() As String
        Get
            Return _PTNo19
        End Get
        Set(ByVal value As String)
            _PTNo19 = value
        End Set
    End Property

    ''' <summary>
    ''' SPTID, SPTN and SPTNo form a separate group of three with the same pass-through shape.
    ''' Nothing in this class ties them to the PT-prefixed values, so keeping the two groups
    ''' consistent is left to the callers.
    ''' </summary>
    Private _SPTID As String
    Public Property SPTID() As String
        Get
            Return _SPTID
        End Get
        Set(ByVal value As String)
            _SPTID = value
        End Set
    End Property

    Private _SPTN As String
    Public Property SPTN() As String
        Get
            Return _SPTN
        End Get
        Set(ByVal value As String)
            _SPTN = value
        End Set
    End Property

    ''' <summary>
    ''' Unlike the PT group, this group has a single SPTNo with no numbered siblings. A caller that
    ''' treats the two groups alike must map this one value against the nineteen PTNo properties
    ''' itself.
    ''' </summary>
    Private _SPTNo As String
    Public Property SPTNo() As String
        Get
            Return _SPTNo
        End Get
        Set(ByVal value As String)
            _SPTNo = value
        End Set
    End Property

End Class
