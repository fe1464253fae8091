Imports LevenshteinDistance.LevenshteinDistance

''' <summary>
''' Computes the full distance matrix at construction; the edit path is built from it on first
''' request.
''' </summary>
Public Class LevenshteinDistance
    Implements IDisposable

	Public Sub New(ByVal value1 As String, ByVal value2 As String)
		Me._value1 = value1
		Me._value2 = value2
        ' CalcLDistance reads Length of both values, so null has to be rejected before it runs.
        ' Empty strings pass.
        If (value1 Is Nothing OrElse value2 Is Nothing) Then
			Throw New ApplicationException("Die übergebenen Werte sind ungültig")
		End If

        Dim info As LDistanceInfo = CalcLDistance(value1, value2)
        Me._n = info.Rows
        Me._m = info.Columns
        Me._matrix = info.Matrix
        Me._operations = info.Operations

    End Sub

    ''' <summary>
    ''' Universeller Datentyp in welchem die Operationen gesichert werden
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum LevenshteinOperation
        ''' <summary>
        ''' Die zu vergleichenden Zeichen sind identisch
        ''' </summary>
        ''' <remarks></remarks>
        [Equal]
        ''' <summary>
        ''' Das Zeichen wird von Quelle nach Ziel durch das Zielzeichen ersetzt
        ''' </summary>
        ''' <remarks></remarks>
        Replace
        ''' <summary>
        ''' Das Zeichen wird zum Ziel hinzugefügt
        ''' </summary>
        ''' <remarks></remarks>
        Insert
        ''' <summary>
        ''' Das Zeichen wird gelöscht
        ''' </summary>
        ''' <remarks></remarks>
        Delete
        ''' <summary>
        ''' Ungültige Operation
        ''' </summary>
        ''' <remarks></remarks>
        [Null]
    End Enum

    ''' <summary>
    ''' Der erste zu prüfende Wert
    ''' </summary>
    ''' <remarks></remarks>
    Private _value1 As String = ""
    ''' <summary>
    ''' Der zweite zu prüfende Wert
    ''' </summary>
    ''' <remarks></remarks>
    Private _value2 As String = ""


    ''' <summary>
    ''' Der erste zu prüfende Wert
    ''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Public ReadOnly Property Value1() As String
		Get
			Return Me._value1
		End Get
	End Property
	''' <summary>
	''' Der zweite zu prüfende Wert
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
    Public ReadOnly Property Value2() As String
        Get
            Return Me._value2
        End Get
    End Property

    ''' <summary>
    ''' Das Distanz-Ergebnis als Vectoren auflisten
    ''' </summary>
    ''' <remarks></remarks>
    Private _BackTrace As Collections.Generic.List(Of Trace) = Nothing
    ''' <summary>
    ''' Die Matrix welche die Distant Werte enthält
    ''' </summary>
    ''' <remarks></remarks>
    Private _matrix(,) As Integer = Nothing
    ''' <summary>
    ''' Die Anzahl der Zeichen in Value2
    ''' </summary>
    ''' <remarks></remarks>
    Private _m As Integer = 0
    ''' <summary>
    ''' Die Anzahl der Zeichen in Value1
    ''' </summary>
    ''' <remarks></remarks>
    Private _n As Integer = 0
    ''' <summary>
    ''' Die Levenshtein Distanz
    ''' </summary>
    ''' <remarks></remarks>
    Private _operations As Integer = 0

    ''' <summary>
    ''' Erzeugt ein Array mit den nötigen Operationen um von value1 zu value2 zu gelangen
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property GetBackTrace() As List(Of Trace)
        Get
            ' Built lazily. When both values are empty the walk adds no step, so the list stays
            ' empty and is rebuilt on each access.
            If (Me._BackTrace Is Nothing OrElse Me._BackTrace.Count = 0) Then
                Me._BackTrace = New List(Of Trace)()
                Me._GetBackTrace(Me._n, Me._m, Me._matrix, Me._BackTrace)
            End If
            Return Me._BackTrace
        End Get
    End Property
    ''' <summary>
    ''' Die Matrix welche die Distant Werte enthält
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property Matrix() As Integer(,)
        Get
            ' Returns the array itself, not a copy; changes made through it also reach a backtrace
            ' built later.
            Return Me._matrix
        End Get
    End Property
    ''' <summary>
    ''' Die Anzahl der Zeichen in Value2
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property MatrixColumns() As Integer
        Get
            Return Me._m
        End Get
    End Property
    ''' <summary>
    ''' Die Anzahl der Zeichen in Value1
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property MatrixRows() As Integer
        Get
            ' Character count of Value1; the matrix's first dimension runs from 0 to this value,
            ' one more row than characters.
            Return Me._n
        End Get
    End Property
    ''' <summary>
    ''' Die Levenshtein Distanz
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property Operations() As Integer
        Get
            Return Me._operations
        End Get
    End Property

    ''' <summary>
    ''' Ein Update des Levichtstein Distanz Algorithmus. Alle Properties werdendadurch neu Berechnet
    ''' </summary>
    ''' <param name="value1"></param>
    ''' <param name="value2"></param>
    ''' <remarks></remarks>
    Public Function UpdateDistance(ByVal value1 As String, ByVal value2 As String) As LDistanceInfo
        Me._value1 = value1
        Me._value2 = value2
        Dim info As LDistanceInfo = CalcLDistance(value1, value2)
        Me._n = info.Rows
        Me._m = info.Columns
        Me._matrix = info.Matrix
        Me._operations = info.Operations

        ' A new list replaces the old one, so a list obtained earlier from GetBackTrace keeps the
        ' previous steps.
        Me._BackTrace = New List(Of Trace)()
        Me._GetBackTrace(Me._n, Me._m, Me._matrix, Me._BackTrace)

        Return info
    End Function

    ''' <summary>
    ''' Errechnet die Levenshtein-Distance
    ''' </summary>
    ''' <param name="value1">Der erste Wert</param>
    ''' <param name="value2">Der zweite Wert</param>
    ''' <returns>Die Levenshtein-Distance</returns>
    ''' <remarks></remarks>
    Public Shared Function CalcLevenshteinDistance(ByVal value1 As String, ByVal value2 As String) As Integer
        ' Works without an instance; a null value makes Length throw NullReferenceException
        ' instead of the constructor's ApplicationException.
        Return CalcLDistance(value1, value2).Operations
    End Function

    ''' <summary>
    ''' Errechnet die Levenshtein-Distance
    ''' </summary>
    ''' <param name="value1">Der erste Wert</param>
    ''' <param name="value2">Der zweite Wert</param>
    ''' <returns>Die Levenshtein-Distance</returns>
    ''' <remarks></remarks>
    Protected Shared Function CalcLDistance(ByVal value1 As String, ByVal value2 As String) As LDistanceInfo
        Dim m As Integer = value2.Length
        Dim n As Integer = value1.Length
        ' VB bounds are upper indices, so the array is (n + 1) x (m + 1); row and column 0 stand
        ' for the empty prefix. "ab" and "b" give a 3 x 2 array.
        Dim d(n, m) As Integer

        Dim i, j As Integer
        d(0, 0) = 0


        ' Filling row by row guarantees that the cells above, left and diagonal are already set
        ' when a cell is computed.
        For i = 0 To n

            For j = 0 To m

                ' Ist der erste Wert !
                If i = 0 Then
                    ' Border: turning an empty prefix into j characters takes j inserts, and
                    ' likewise i deletes down column 0.
                    d(0, j) = j
                ElseIf (j = 0) Then
                    d(i, 0) = i
                End If

                If (i <> 0 AndAlso j <> 0) Then

                    ' wenn die zeichnen gleich sind, dann geht es ohne Änderung (= 0) weiter
                    If (value1(i - 1) = value2(j - 1)) Then
                        d(i, j) = d(i - 1, j - 1)
                    Else
                        ' Da Zeichen ungleich sind, muß die kleinte Zahl / Operation ausgewählt werden
                        Dim ops() As Integer = {d(i - 1, j - 1), d(i, j - 1), d(i - 1, j)}

                        ' Example "ab" vs "ac": d(1,1) = 0, d(1,2) = 1, d(2,1) = 1, so d(2,2) = 0
                        ' + 1 = 1.
                        d(i, j) = ops.Min() + 1
                    End If

                End If

            Next
        Next

        ' d(n, m) is the distance; n and m are passed as character counts, not as array lengths.
        Return New LDistanceInfo(d, n, m, d(n, m))
    End Function

    ''' <summary>
    ''' Erzeugt den Backtrace-Vector
    ''' </summary>
    ''' <param name="i">Der Index für value1</param>
    ''' <param name="j">Der Index für value2</param>
    ''' <param name="lMatrix">Details siehe <see cref="Matrix"/></param>
    ''' <param name="ltrace">Der Verlauf welcher verändert wird.</param>
    ''' <returns>Die letzte Operation</returns>
    ''' <remarks></remarks>
    Protected Function _GetBackTrace(ByVal i As Integer, ByVal j As Integer, ByVal lMatrix(,) As Integer, ByVal ltrace As List(Of Trace)) As Trace
        ' Walks back from (i, j) to (0, 0) by recursion, up to i + j levels deep, inserting each
        ' step at index 0 so the list ends in order from the start of the values. When several
        ' moves fit, branch order picks Delete, then Insert, then Replace, then Equal; the
        ' non-Equal steps always number exactly the value at (i, j).
        Dim letztesTrace As New Trace(LevenshteinOperation.Null, 0, 0)
        If (i > 0 AndAlso (lMatrix(i - 1, j) + 1) = lMatrix(i, j)) Then '(Vorheriges Element + 1) = aktuelles Element
            ltrace.Insert(0, New Trace(LevenshteinOperation.Delete, i, j)) 'Füge ein Löschen ein
            letztesTrace = Me._GetBackTrace(i - 1, j, lMatrix, ltrace) 'Gehe zum vorherigen Element
        ElseIf (j > 0 AndAlso (lMatrix(i, j - 1) + 1) = lMatrix(i, j)) Then '(Vorheriges Element + 1) = aktuelles Element
            ltrace.Insert(0, New Trace(LevenshteinOperation.Insert, i, j)) 'Füge ein Einfügen ein
            letztesTrace = Me._GetBackTrace(i, j - 1, lMatrix, ltrace) 'Gehe zum vorherigen Element
        ElseIf (i > 0 AndAlso (lMatrix(i - 1, j - 1) + 1) = lMatrix(i, j)) Then '(Vorheriges Element + 1) = aktuelles Element
            ' Reached only with j > 0: at j = 0 the border values rise by one per row, so the
            ' Delete branch always matches first.
            ltrace.Insert(0, New Trace(LevenshteinOperation.Replace, i, j)) 'Füge ein Ersetzen ein
            letztesTrace = Me._GetBackTrace(i - 1, j - 1, lMatrix, ltrace) 'Gehe zum vorherigen Element
        ElseIf (i > 0 AndAlso j > 0 AndAlso lMatrix(i - 1, j - 1) = lMatrix(i, j)) Then 'Die beiden vorherigen Elemente sind gleich
            ltrace.Insert(0, New Trace(LevenshteinOperation.Equal, i, j)) 'Füge ein Gleich ein
            letztesTrace = Me._GetBackTrace(i - 1, j - 1, lMatrix, ltrace) 'Gehe zum vorherigen Element
        End If

        If (letztesTrace.operation <> LevenshteinDistance.LevenshteinOperation.Null) Then
            ltrace.Insert(0, letztesTrace)
        End If

        Return New Trace(LevenshteinDistance.LevenshteinOperation.Null, 0, 0)
    End Function

    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
        End If
        Me.disposedValue = True
    End Sub

    Private disposedValue As Boolean

    Public Sub Dispose() Implements System.IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)

    End Sub

End Class
