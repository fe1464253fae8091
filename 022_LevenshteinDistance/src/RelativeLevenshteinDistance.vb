''' <summary>
''' Expresses the edit distance relative to the mean length of the two strings. For "kitten" and
''' "sitting", a distance of 3 over a mean of 6.5 gives about 0.46. RelativeLevenshteinDistance
''' reuses the base matrix calculation and passes each distance through ToRelative, while
''' RelativeLDInfo carries that Double beside the matrix. Two empty strings make the mean zero and
''' raise an ArgumentException.
''' </summary>
Public Class RelativeLDInfo
    Inherits LDistanceInfo

    Sub New(ByVal matrix(,) As Integer, ByVal n As Integer, ByVal m As Integer, ByVal relativeOperations As Double)
        ' CInt rounds the ratio, so the inherited Integer count holds 0 for a ratio of 0.46 rather
        ' than the real edit count.
        MyBase.New(matrix, n, m, CInt(relativeOperations))
        Me._operations = relativeOperations
    End Sub

    Private _operations As Double
    ''' <summary>
    ''' Hides the inherited Integer Operations, so code that holds the object as LDistanceInfo reads
    ''' the rounded value instead.
    ''' </summary>
    Public ReadOnly Property Operations() As Double
        Get
            Return Me._operations
        End Get
    End Property
End Class
Public Class RelativeLevenshteinDistance
    Inherits LevenshteinDistance

    Public Sub New(ByVal value1 As String, ByVal value2 As String)
        MyBase.New(value1, value2)
    End Sub

    ''' <summary>
    ''' Die relative <see cref="LevenshteinDistance"/> bezogen auf die mittlere Länge der Zeichenketten
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property LevenshteinDistance() As Double
        Get
            Return ToRelative(MyBase.Operations, Me.Value1, Me.Value2)
        End Get
    End Property
    ''' <summary>
    ''' Errechnet die relative Levenshtein-Distance
    ''' </summary>
    ''' <param name="value1">Der erste Wert</param>
    ''' <param name="value2">Der zweite Wert</param>
    ''' <returns>Die relative Levenshtein-Distance</returns>
    ''' <remarks></remarks>
    Public Shared Overloads Function CalcLevenshteinDistance(ByVal value1 As String, ByVal value2 As String) As Double
        Return ToRelative(CalcLDistance(value1, value2).Operations, value1, value2)
    End Function

    ''' <summary>
    ''' Only returns the new result. This object's values, matrix and backtrace keep describing the
    ''' strings it was built with.
    ''' </summary>
    Public Overloads Function UpdateDistance(ByVal value1 As String, ByVal value2 As String) As RelativeLDInfo
        Dim info As LDistanceInfo = CalcLDistance(value1, value2)

        Return New RelativeLDInfo(info.Matrix, info.Rows, info.Columns, ToRelative(info.Operations, value1, value2))
    End Function

    Private Shared Function ToRelative(ByVal lDistance As Integer, ByVal value1 As String, ByVal value2 As String) As Double
        Dim minStep As Double = (value1.Length + value2.Length) / 2.0
        If (minStep = 0) Then
            Throw New ArgumentException("Es dürfen nicht beide Zeichenketten gleichzeitig gleich null sein.")
        End If

        Return (lDistance / minStep)
    End Function
End Class
