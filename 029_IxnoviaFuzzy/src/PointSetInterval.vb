''' <summary>
''' The segment between two neighbouring supporting points, with the area under it and the x of
''' that area's centroid (a trapezoid).
''' </summary>
Public Class PointSetInterval
    Public left As SupportingPoint
    Public right As SupportingPoint

    Public Sub New(left As SupportingPoint, right As SupportingPoint)
        Me.left = left
        Me.right = right
    End Sub

    ''' <summary>
    ''' Example: from (0,1) to (2,0) the area is 2 * (1 + 0) / 2 = 1.
    ''' </summary>
    Public ReadOnly Property area As Double
        Get
            Return (right.X - left.X) * (left.Y + right.Y) / 2
        End Get
    End Property

    ''' <summary>
    ''' The x of the trapezoid's centroid, nearer the higher end. Example: from (0,1) to (3,0) it is
    ''' 0 + 3 * (1 + 0) / (3 * 1) = 1. With both y 0 it is the middle.
    ''' </summary>
    Public ReadOnly Property centroid As Double
        Get
            If left.Y + right.Y = 0 Then Return (left.X + right.X) / 2
            Return left.X + (right.X - left.X) * (left.Y + 2 * right.Y) / (3 * (left.Y + right.Y))
        End Get
    End Property
End Class
