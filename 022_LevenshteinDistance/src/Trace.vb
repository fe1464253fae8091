Imports LevenshteinDistance.LevenshteinDistance
''' <summary>
''' One step of an edit path. i and j are matrix positions, so the characters concerned are value1(i
''' - 1) and value2(j - 1); a position of 0 means no character of that value yet.
''' </summary>
Public Class Trace
	''' <summary>
	''' Die durchzuführende Operation
	''' </summary>
	''' <remarks></remarks>
	Private _Operation As LevenshteinOperation
	''' <summary>
	''' Der Index des Zeichens aus dem ersten Value
	''' </summary>
	''' <remarks></remarks>
	Private _i As Integer
	''' <summary>
	''' Der Index des Zeichens aus dem zweiten Value
	''' </summary>
	''' <remarks></remarks>
	Private _j As Integer
    Private _operationTranslation As Dictionary(Of LevenshteinOperation, String)

    ''' <summary>
    ''' Erzeugt ein neues Objekt der Trace Klasse.
    ''' </summary>
    ''' <param name="operation">Die Operation</param>
    ''' <param name="i">Der Wert 1 Index</param>
    ''' <param name="j">Der Wert 2 Index</param>
    ''' <remarks></remarks>
    Friend Sub New(ByVal operation As LevenshteinOperation, ByVal i As Integer, ByVal j As Integer)
        Me._Operation = operation
        Me._i = i
        Me._j = j

        Me._operationTranslation = Me.CreateOperationTranslation

    End Sub

    ''' <summary>
    ''' Holds a label for all five operations, so the lookup in ToString finds a key for every
    ''' defined LevenshteinOperation value.
    ''' </summary>
    Protected Function CreateOperationTranslation() As Dictionary(Of LevenshteinOperation, String)
        Dim dic As New Dictionary(Of LevenshteinOperation, String)

        dic.Add(LevenshteinOperation.Delete, "Löschen")
        dic.Add(LevenshteinOperation.Equal, "Identisch")
        dic.Add(LevenshteinOperation.Insert, "Einfügen")
        dic.Add(LevenshteinOperation.Null, "Ungültige Operation")
        dic.Add(LevenshteinOperation.Replace, "Ersetzen")

        Return dic

    End Function

    ''' <summary>
    ''' Die Operation
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property operation() As LevenshteinOperation
		Get
			Return Me._Operation
		End Get
	End Property
	''' <summary>
	''' Der Index des ersten Wertes
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Public ReadOnly Property i() As Integer
		Get
			Return Me._i
		End Get
	End Property
	''' <summary>
	''' Der Index des zweiten Wertes
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Public ReadOnly Property j() As Integer
		Get
			Return Me._j
		End Get
	End Property

    Public Overrides Function ToString() As String
        ' Throws KeyNotFoundException only for a value outside the enum members listed in the
        ' table.
        Return Me._operationTranslation(Me._Operation)
    End Function

End Class
