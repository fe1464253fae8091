''' <summary>
''' Holds an x, y pair that sorts by X alone. Both CompareTo overloads compare only X and treat
''' Nothing as smaller, so points with equal X but different Y compare as equal. The untyped
''' overload throws ArgumentException for anything that is not a SupportingPoint. Equals, by
''' contrast, requires both coordinates to match. yValidation accepts 0 through 1 inclusive, the
''' range PointSet enforces, and the constructors store values unchecked.
''' </summary>
Public Class SupportingPoint
    Implements IComparable(Of SupportingPoint)
    Implements IComparable
    Private _x, _y As Double
    Public Property X As Double
        Get
            Return _x
        End Get
        Set
            _x = Value
        End Set
    End Property
    Public Property Y As Double
        Get
            Return _y
        End Get
        Set
            _y = Value
        End Set
    End Property
    Public Function yValidation(y As Double) As Boolean
        If y < 0 OrElse y > 1 Then Return False
        Return True
    End Function
    Public Sub New()
    End Sub
    Public Sub New(x As Double, y As Double)
        _x = x
        _y = y
    End Sub
    Public Function Equals(point As SupportingPoint) As Boolean
        Return (point.X = _x AndAlso point.Y = _y)
    End Function
    Public Overrides Function ToString() As String
        Return "x: " & _x.ToString & "; y: " & _y.ToString
    End Function

    Public Function CompareTo(other As SupportingPoint) As Integer Implements IComparable(Of SupportingPoint).CompareTo
        If other Is Nothing Then Return 1
        Return (Me.X.CompareTo(other.X))
    End Function

    Public Function CompareTo(other As Object) As Integer Implements IComparable.CompareTo
        If other Is Nothing Then Return 1
        Dim otherTemperature As SupportingPoint = TryCast(other, SupportingPoint)
        If otherTemperature IsNot Nothing Then
            Return (Me.X.CompareTo(otherTemperature.X))
        Else
            Throw New ArgumentException("Object is not a SupportingPoint")
        End If
    End Function
End Class
