' Models a piecewise-linear membership curve as points kept sorted by X, with every Y in 0..1 and
' the outer points at Y 0. Init and Add enforce these rules as points arrive. GetInterval finds
' the neighbours around an x, and GetMappedValue evaluates a LinearFunction built from that pair.
' MergeSets forms the pointwise maximum of two sets: it samples both at every point of either set
' and at each crossing of their segments, then builds the result through Init.
Imports System.Linq

<Serializable> Public Class PointSet
    Implements IDisposable

    Protected _name As String
    ''' <summary>
    ''' Re-sorted by X after every Add; GetInterval and MergeSets rely on that order.
    ''' </summary>
    Private _points As List(Of SupportingPoint) = New List(Of SupportingPoint)
    Public Sub New()
    End Sub
    Public Sub New(name As String, supportingPoints As List(Of SupportingPoint))
        Init(name, supportingPoints)
    End Sub

    ''' <summary>
    ''' Sorts the caller's list in place and adds the lowest and highest points before the inner
    ''' ones. Each inner point then already lies between the bounds, so the end rule in Add only
    ''' tests the highest point for Y 0. Fewer than two points, a Y outside 0..1 or a repeated X
    ''' throws.
    ''' </summary>
    Friend Sub Init(name As String, supportingPoints As List(Of SupportingPoint))
        _name = name
        If supportingPoints Is Nothing OrElse supportingPoints.Count < 2 Then
            Throw new NoValidFuzzySetException("Die Punktmenge ist ungültig. Es müssen mindestens zwei Punkte enthalten sein.", If(supportingPoints Is Nothing, 0, supportingPoints.Count), "Anzahl Punkte")
        End If
        _points.Clear()
        supportingPoints.Sort()
        Me.Add(supportingPoints(0))
        Me.Add(supportingPoints(supportingPoints.Count - 1))
        For i As Integer = 1 To supportingPoints.Count - 2
            Me.Add(supportingPoints(i))
        Next
        _points.Sort()
    End Sub

    ''' <summary>
    ''' Checks a list without building a set: at least two points, the lowest and highest Y exactly
    ''' 0, no repeated X and every Y in 0..1. It sorts the caller's list in place. Example:
    ''' (0,0),(1,1),(2,0) passes, but (0,0),(1,1.5),(2,0) fails on 1.5.
    ''' </summary>
    Public Shared Function ValidatePoints(supportingPoints As List(Of SupportingPoint)) As Boolean 
        Dim valid As Boolean = False
        If supportingPoints.Count >= 2 Then valid = True
        If valid Then valid = ValidateStartValue(supportingPoints)
        If valid Then valid = ValidateEndValue(supportingPoints)
        If valid Then
            supportingPoints.Sort()
            Dim x As Double = supportingPoints(0).X
            ' After sorting, equal X values sit next to each other, so comparing each point with
            ' the one before it finds every repeat.
            For Each point As SupportingPoint In supportingPoints.Skip(1)
                If point.X = x Then
                    valid = False
                    Exit For
                End If
                If Not ValidateYCoordinate(point.Y) Then
                    valid = False
                    Exit For
                End If
                x = point.X
            Next
        End If
        Return valid
    End Function

    Public Property Name As String
        Get
            Return _name
        End Get
        Set
            _name = Value
        End Set
    End Property

    Public Property Points As List(Of SupportingPoint)
        Get
            Return _points
        End Get
        Set
            _points = Value
        End Set
    End Property
    Private Shared Function ValidateYCoordinate(y As Double) As Boolean
        Return y >= 0 AndAlso y <= 1
    End Function
    Private Shared Function ValidateStartValue(supportingPoints As List(Of SupportingPoint)) As Boolean
        supportingPoints.Sort
        If supportingPoints.First.Y <> 0 Then Return False
        Return True
    End Function
    Private Shared Function ValidateEndValue(supportingPoints As List(Of SupportingPoint)) As Boolean
        supportingPoints.Sort
        If supportingPoints.Last.Y <> 0 Then Return False
        Return True
    End Function
    Public Overrides Function ToString() As String
        Return "{" & Name & "}"
    End Function

    ''' <summary>
    ''' Rejects a Y outside 0..1, an X already present, and a point with nonzero Y that would become
    ''' the new lowest or highest, then re-sorts. The first point into an empty set is not tested
    ''' against the end rule.
    ''' </summary>
    Public Sub Add(NewSupportingPoint As SupportingPoint)
        If Not ValidateYCoordinate(NewSupportingPoint.Y) Then
            Throw new NoValidFuzzySetException(My.Resources.Y_Value_Not_Valid, NewSupportingPoint.Y, "Y-Koordinate")
        End If
        If _points.FindAll(Function(point) point.X = NewSupportingPoint.X).Count <> 0 Then
            Throw new NotUniqueMappingException("Für diese x-Koordinate wurde bereits ein Wert abgelegt")
        End If

        If _points.Count > 0 Then
            If (NewSupportingPoint.X < _points.First.X) AndAlso (NewSupportingPoint.Y <> 0) Then
                Throw new NoValidFuzzySetException("Der y-Wert der ersten Koordinate muss gleich 0 sein.", _points.First.Y, "y")
            End If
        End If

        If _points.Count > 0 Then
            If (NewSupportingPoint.X > _points.Last.X) AndAlso (NewSupportingPoint.Y <> 0) Then
                Throw new NoValidFuzzySetException("Der y-Wert der letzten Koordinate muss gleich 0 sein.", NewSupportingPoint.Y, "y")
            End If
        End If
        _points.Add(NewSupportingPoint)
        _points.Sort()
    End Sub

    ''' <summary>
    ''' Appends points as given, without the checks or the sort that Add performs.
    ''' </summary>
    Public Sub AddRange(points As IEnumerable(Of SupportingPoint))
        For Each point In points
            _points.Add(point)
        Next
    End Sub

    ''' <summary>
    ''' Both sets need at least two points, since GetInterval(0) is requested first. Only X values
    ''' matter in x_list; every Y is resampled in the loop below.
    ''' </summary>
    Public Shared Function MergeSets(set1 As PointSet, set2 As PointSet) As PointSet
        Dim lastgefunden As Integer = 0
        Dim x_list As New List(Of SupportingPoint)
        Dim return_list As New List(Of SupportingPoint)
        Dim interval1, interval2 As PointSetInterval
        interval1 = set1.GetInterval(0)
        interval2 = set2.GetInterval(0)

        x_list.AddRange(set1.Points)
        x_list.AddRange(set2.Points)
        For i As Integer = 0 To set1.Points.Count - 2
            interval1 = set1.GetInterval(i)
            ' The scan of set2 starts at the latest set2 segment found wholly left of a set1
            ' segment, since set1's segments move rightwards.
            For j As Integer = lastgefunden To set2.Points.Count - 2
                interval2 = set2.GetInterval(j)
                If Overlap(interval1, interval2) Then

                    Dim lf1 As New LinearFunction(interval1)
                    Dim lf2 As New LinearFunction(interval2)
                    ' Equal M values would make the divisor below zero, so that pair adds no
                    ' crossing.
                    If lf1.M = lf2.M Then
                        Continue For
                    End If
                    Dim m As Double = (lf2.T - lf1.T) / (lf1.M - lf2.M)

                    If (m >= interval1.left.X AndAlso m <= interval1.right.X) AndAlso (m >= interval2.left.X AndAlso m <= interval2.right.X) Then
                        x_list.Add(New SupportingPoint(m, 0))
                    End If
                ElseIf interval1.left.X > interval2.left.X Then
                    lastgefunden = j
                ElseIf interval2.right.X > interval1.right.X Then
                    Exit For
                End If
            Next
        Next
        x_list.Sort()

        ' Each x, the lowest included, gets the larger of the two mapped values. Repeats of an x are
        ' adjacent after sorting and are added once. NaN equals no x, so the lowest x is added too.
        Dim last As Double = Double.NaN
        For Each point In x_list
            If last <> point.X Then
                Dim set1Value As Double = set1.GetMappedValue(point.X)
                Dim set2Value As Double = set2.GetMappedValue(point.X)
                
                ' Example: at x = 2, if set1 gives 0.3 and set2 gives 0.7, then (2, 0.7) is kept;
                ' on a tie, set1's value is kept.
                If (( set1Value) >= ( set2Value)) Then
                    return_list.Add(New SupportingPoint(point.X, set1Value))
                Else
                    return_list.Add(New SupportingPoint(point.X, set2Value))
                End If

                last = point.X
            End If
        Next

        Return new PointSet("AccumulationSet", return_list)
    End Function


    ''' <summary>
    ''' Interval i joins points i and i+1, so valid indices run from 0 to Count - 2; with three
    ''' points only 0 and 1 exist.
    ''' </summary>
    Friend Function GetInterval(ByVal i As Integer) As PointSetInterval
        If i > _points.Count - 2 OrElse i < 0 Then Throw new ArgumentOutOfRangeException("i", "Für den Index " & i.ToString & " existiert kein Interval. Der Index muss zwischen 0 und Stützstellenanzahl -2 liegen.")
        Return New PointSetInterval(GetSupportingPoint(i), GetSupportingPoint(i + 1))
    End Function

    Friend Function GetSupportingPoint(i As Integer) As SupportingPoint
        Return _points(i)
    End Function

    ''' <summary>
    ''' At or beyond either end, the missing neighbour is a point one unit further out with the end
    ''' point's Y, which gives a level interval. Inside the range, the scan from the top takes the
    ''' last point whose X is not above x. For points at X 0, 1, 2 and x = 1, that is index 1,
    ''' giving the interval from 1 to 2.
    ''' </summary>
    Friend Function GetInterval(x As Double) As PointSetInterval
        Dim left As SupportingPoint = Nothing
        Dim right As SupportingPoint = Nothing
        Select Case x
            Case Is <= _points.First.X

                left = New SupportingPoint(x - 1, _points.First.Y)
                right = _points.First
            Case Is >= _points.Last.X

                left = _points.Last
                right = New SupportingPoint(( x) + 1, _points.Last.Y)
            Case Else

                For i As Integer = _points.Count - 1 To 0 Step -1
                    If x >= _points(i).X Then
                        left = GetSupportingPoint(i)
                        right = GetSupportingPoint(i + 1)

                        Exit For
                    End If
                Next
        End Select


        Return New PointSetInterval(left, right)
    End Function

    Public Function GetMappedValue(input As Double) As Double
        Dim pset As PointSetInterval = GetInterval(input)
        Dim l As New LinearFunction(pset)
        Return l.GetMappedValue(input)
    End Function

    ''' <summary>
    ''' Ranges are closed, so segments that only touch count as overlapping, e.g. 0..2 and 2..3.
    ''' Testing both orders also catches one range lying wholly inside the other.
    ''' </summary>
    Private Shared Function Overlap(interval1 As PointSetInterval, interval2 As PointSetInterval) As Boolean
        Return (InnerOverlap(interval1, interval2) OrElse InnerOverlap(interval2, interval1))
    End Function

    Private Shared Function InnerOverlap(Interval1 As PointSetInterval, Interval2 As PointSetInterval) As Boolean
        Dim overlap As Boolean = False
        Dim ax1 As Double = Interval1.left.X
        Dim ax2 As Double = Interval1.right.X
        Dim bx1 As Double = Interval2.left.X
        Dim bx2 As Double = Interval2.right.X


        If (ax1 <= bx1) AndAlso (ax2 >= bx1) Then
            overlap = True
        ElseIf (ax1 <= bx2) AndAlso (ax2 >= bx2) Then
            overlap = True
        End If

        Return overlap
    End Function

    ''' <summary>
    ''' Samples discretization + 1 evenly spaced points over begin..end, using the S curve (or 1
    ''' minus it when inverted). Balanced adds the mirrored curve over end..end + range and skips
    ''' its first sample, which would repeat X = end. Zero-Y points 0.1 beyond each end are added
    ''' except for a balanced, non-inverted curve. Example: begin 0, end 10, delta 0.25,
    ''' discretization 2, with neither flag set, gives (-0.1,0),(0,0),(5,0.5),(10,1),(10.1,0).
    ''' </summary>
    Public Shared Function PointsFromSigmoidalFunction(begin As Double, [end] As Double, delta As Double, discretization As Integer, balanced As Boolean, inverted As Boolean) As List(Of SupportingPoint)
        Dim functionPoints As New List(Of SupportingPoint)
        Dim [alpha] As Double = 0.5
        Dim range As Double = [end] - begin
        For i As Integer = 0 To discretization
            Dim x As Double = i / discretization
            If inverted Then
                functionPoints.Add(New SupportingPoint(x * range + begin, (1 - Sigmoidfunction(x, [alpha], delta))))
            Else
                functionPoints.Add(New SupportingPoint(x * range + begin, Sigmoidfunction(x, [alpha], delta)))
            End If
        Next i
        If balanced Then
            For j As Integer = 1 To discretization
                Dim x As Double = j / discretization
                If inverted Then
                    functionPoints.Add(New SupportingPoint(x * range + [end], Sigmoidfunction(x, [alpha], delta)))
                Else
                    functionPoints.Add(New SupportingPoint(x * range + [end], 1 - Sigmoidfunction(x, [alpha], delta)))
                End If
            Next j
            If inverted Then
                functionPoints.Add(New SupportingPoint(functionPoints.Item(functionPoints.Count - 1).X + 0.1, 0))
                functionPoints.Add(New SupportingPoint(functionPoints.Item(0).X - 0.1, 0))
            End If
        Else
            functionPoints.Add(New SupportingPoint(functionPoints.Item(functionPoints.Count - 1).X + 0.1, 0))
            functionPoints.Add(New SupportingPoint(functionPoints.Item(0).X - 0.1, 0))
        End If
        functionPoints.Sort()
        Return functionPoints
    End Function


    ''' <summary>
    ''' Returns 0 up to alpha - delta, rises quadratically to 0.5 at alpha, then to 1 at alpha +
    ''' delta, and stays 1 beyond. With alpha 0.5 and delta 0.25, x = 0.375 gives 2·(0.125/0.5)² =
    ''' 0.125.
    ''' </summary>
    Private Shared Function Sigmoidfunction(x As Double, [alpha] As Double, delta As Double) As Double
        Dim retValue As Double = 0
        If x <= alpha - delta Then
            retValue = 0
        ElseIf [alpha] - delta < x AndAlso x <= [alpha] Then
            retValue = 2 * System.Math.Pow(((x - [alpha] + delta) / (2 * delta)), 2)
        ElseIf [alpha] < x AndAlso x <= [alpha] + delta Then
            retValue = 1 - 2 * System.Math.Pow(((([alpha] - x + delta)) / (2 * delta)), 2)
        ElseIf x > [alpha] + delta Then
            retValue = 1
        Else
            ' Reached only when none of the comparisons above hold, such as for a NaN x.
            Throw New System.ApplicationException("Undefinierter Zustand!")
        End If
        Return retValue
    End Function
#Region "IDisposable Support"
    Private disposedValue As Boolean

    ' This code added by Visual Basic to correctly implement the disposable pattern.

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' Only the first call can clear the points and name; disposedValue is set either way.
        If Not Me.disposedValue Then
            If disposing Then
                _points.Clear()
                _name = Nothing
            End If
        End If
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
