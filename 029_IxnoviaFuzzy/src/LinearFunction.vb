''' <summary>
''' The line y = M * x + T through the two ends of an interval.
''' </summary>
Public Class LinearFunction
    Public Property M As Double
    Public Property T As Double

    ''' <summary>
    ''' Example: the interval from (1,0) to (3,1) gives M = 0.5 and T = -0.5.
    ''' </summary>
    Public Sub New(interval As PointSetInterval)
        M = (interval.right.Y - interval.left.Y) / (interval.right.X - interval.left.X)
        T = interval.left.Y - M * interval.left.X
    End Sub

    Public Function GetMappedValue(x As Double) As Double
        Return M * x + T
    End Function
End Class
