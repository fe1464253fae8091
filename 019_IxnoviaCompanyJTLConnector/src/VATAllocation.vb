''' <summary>
''' Pairs a VAT percentage, fixed once the constructor sets it, with an amount that stays settable
''' afterwards; the constructor assigns the amount through its property setter.
''' </summary>
Friend Class VATAllocation

    Private _VATPercentage As Decimal = 0
    Private _Amount As Decimal

    Friend Sub New(VATPercentage As Decimal, Amount As Decimal)
        _VATPercentage = VATPercentage
        Me.Amount = Amount
    End Sub

    Friend ReadOnly Property VATPercentage As Decimal
        Get
            Return Me._VATPercentage
        End Get
    End Property

    Friend Property Amount As Decimal
        Get
            Return Me._Amount
        End Get
        Set(value As Decimal)
            Me._Amount = value
        End Set
    End Property
End Class
