' Runs a fuzzy controller from its implications and input variables. Fuzzy first checks that every
' input name used by the fuzzy sets is supplied, then computes each set's value keyed by set name.
' It turns each premise's degree into an implication point set, merges these with
' PointSet.MergeSets, and returns the area-weighted centroid. Explain runs the same steps and also
' records explanation entries. ToXml and FromXml round-trip the object through
' ExtendedXmlSerializer.
Imports System.Linq
Imports System.Xml

<Serializable> Public Class Regulator
    Implements IDisposable
    Private _implications As List(Of Implication)
    Private _inputs As List(Of Variable)
    ''' <summary>
    ''' Distinct sets referenced by the premises, in order of first appearance; the Implications
    ''' setter rebuilds it.
    ''' </summary>
    Private _fuzzySets As List(Of FuzzySet)

    'Constructors
    Public Sub New(implications As List(Of Implication), inputs As List(Of Variable))
        _implications = implications
        _inputs = inputs
        ' _implications must already be assigned, because GetMappedFuzzySets walks it.
        _fuzzySets = GetMappedFuzzySets
        If _fuzzySets.Count = 0 Then
            Throw New ArgumentException("Die Implikationen enthalten keine Fuzzymengen!")
        End If

        ' Every name shared by more than one set goes on its own line in the exception;
        ' DetermineFuzzySetsValues keys values by name.
        Dim l As IEnumerable(Of IGrouping(Of String, FuzzySet)) = _fuzzySets.GroupBy(Function(currentFuzzySet) CType(currentFuzzySet, PointSet).Name)


        Dim resultList = l.Where(Function(currentGroup) currentGroup.Count > 1).Select(Function(currentGroup) currentGroup.Key)

        If resultList.Count > 0 Then
            Dim message As String = "In den Fuzzymengen der Implikation sind folgende Einträge mit identischem Namen enthalten: "
            For Each gruppe As String In resultList
                message += vbNewLine & gruppe
            Next
            Throw New ArgumentException(message)
        End If
    End Sub
    ''' <summary>
    ''' Leaves all fields Nothing; assigning Implications also fills _fuzzySets.
    ''' </summary>
    Public Sub New()
    End Sub

    Public Function ToXml() As String
        Dim serializer As ExtendedXmlSerialization.ExtendedXmlSerializer = New ExtendedXmlSerialization.ExtendedXmlSerializer()
        Return serializer.Serialize(Me)
    End Function

    'Deserialisierung
    Public Shared Function FromXml(xml As String) As Regulator
        Dim serializer As New ExtendedXmlSerialization.ExtendedXmlSerializer()
        Return serializer.Deserialize (Of Regulator)(XML)
    End Function

    Public Property Implications As List(Of Implication)
        Get
            Return _implications
        End Get
        Set
            ' Rebuilds _fuzzySets, without the constructor's empty and duplicate-name checks.
            _implications = Value
            _fuzzySets = GetMappedFuzzySets
        End Set
    End Property

    Public Function Premises() As List(Of ITerm)
        Return _implications.Select(Function(implication) implication.Premise).ToList
    End Function

    Public Property InputVariables As List(Of Variable)
        Get
            Return _inputs
        End Get
        Set
            _inputs = Value
        End Set
    End Property

    Public Overrides Function ToString() As String
        Dim returnString As String = "FuzzyRegulator: " & vbNewLine & "Eingangsvariablen: "
        For Each var As Variable In _inputs
            returnString += var.ToString & "; "
        Next
        returnString += vbNewLine + "Implikationen: "
        For Each implication As Implication In _implications
            returnString += implication.Name & "; "
        Next
        returnString += vbNewLine + "Fuzzymengen: "
        For Each fuzzySet As FuzzySet In _fuzzySets
            returnString += fuzzySet.ToString() & "; "
        Next
        Return returnString
    End Function

    ''' <summary>
    ''' SingleOrDefault throws InvalidOperationException when two inputs share the name. No match
    ''' throws InputVariableException listing the defined inputs, and the catch rethrows either
    ''' unchanged.
    ''' </summary>
    Public Function GetInputVariable(name As String) As Variable
        Try
            Dim returnValue As Variable = _inputs.SingleOrDefault _
                (Function(var) var.Name = name)
            If returnValue Is Nothing Then
                Throw new InputVariableException("Die Eingangsvariable '" & name & "' ist in diesem Fuzzyregler nicht definiert!", name, _inputs)
            End If
            Return returnValue
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds one Variable per fuzzy set, carrying only that set's input variable name;
    ''' ValidateInputs checks these names.
    ''' </summary>
    Private Function GetInputs() As List(Of Variable)
        Return _fuzzySets.Select(Function(currentFuzzySet) New Variable(currentFuzzySet.InputVariableName, "", 0)).Distinct().ToList
    End Function

    ''' <summary>
    ''' Single throws when no set, or more than one set, has the name.
    ''' </summary>
    Public Function GetFuzzySet(name As String) As FuzzySet
        Return _fuzzySets.Single(Function(fs) CType(fs, PointSet).Name = name)
    End Function


    ''' <summary>
    ''' Skips sets already collected, by FuzzySet equality, so the order follows first appearance
    ''' across implications.
    ''' </summary>
    Public Function GetMappedFuzzySets() As List(Of FuzzySet)
        Dim returnList As New List(Of FuzzySet)
        For Each implication As Implication In _implications
            For Each Fuzzyset As FuzzySet In implication.Premise.GetMappedFuzzySets
                If returnList.Contains(Fuzzyset) Then
                    Continue For

                Else
                    returnList.Add(Fuzzyset)
                End If

            Next
        Next
        Return returnList
    End Function

    ''' <summary>
    ''' Folds left: sets A, B, C become MergeSets(MergeSets(A, B), C). A single set is returned as
    ''' it is, and an empty list throws on the index 0 access.
    ''' </summary>
    Public Function accumulate(implicationSets As List(Of PointSet)) As PointSet
        Dim accumulated As PointSet = implicationSets(0)
        For i As Integer = 1 To implicationSets.Count - 1
            accumulated = PointSet.MergeSets(accumulated, implicationSets(i))
        Next
        Return accumulated
    End Function

    ''' <summary>
    ''' Divides the sum of centroid times area by the total area, skipping zero-area intervals.
    ''' Areas 1 and 3 with centroids 2 and 4 give (2 + 12) / 4 = 3.5. A zero total returns 0 rather
    ''' than dividing.
    ''' </summary>
    Public Function Defuzzyfication(accumulationSet As PointSet) As Double
        Dim returnValue As Double = 0
        Dim moment As Double = 0
        Dim totalArea As Double = 0

        For i As Integer = 0 To accumulationSet.Points.Count - 2
            Dim Interval As PointSetInterval = accumulationSet.GetInterval(i)
            Dim area As Double = Interval.area
            If area <> 0 Then
                moment += Interval.centroid * area
                totalArea += area
            End If
        Next

        If totalArea = 0 Then
            returnValue = 0

        Else
            returnValue = moment / totalArea
        End If
        Return returnValue
    End Function

    ''' <summary>
    ''' Each step consumes the previous step's output, so the order is fixed.
    ''' </summary>
    Public Function Fuzzy(inputFuzzyVariables As Dictionary(Of String, Variable)) As Double
        ValidateInputs(inputFuzzyVariables)
        Dim fuzzySetsValues As Dictionary(Of String, Double) = DetermineFuzzySetsValues(inputFuzzyVariables)
        Dim implicationSets As List(Of PointSet) = GetImplicationSets(fuzzySetsValues)
        Dim accumulationSet As PointSet = accumulate(implicationSets)
        Return Defuzzyfication(accumulationSet)
    End Function

    Public Function Explain(inputFuzzyVariables As Dictionary(Of String, Variable)) As List(Of Explanation)
        ValidateInputs(inputFuzzyVariables)
        Dim fuzzySetsValues As Dictionary(Of String, Double) = DetermineFuzzySetsValues(inputFuzzyVariables)
        Dim implicationSets As List(Of PointSet) = GetImplicationSets(fuzzySetsValues)
        Dim accumulationSet As PointSet = accumulate(implicationSets)
        Dim definitiveResult As Double = Defuzzyfication(accumulationSet)
        'Erstellen des Answers und Step-Protokolls:
        Dim explanations As New List(Of Explanation) From {New Explanation With {.Id = 0, .Parent = 0, .Level = 0, .Name = "", .Type = "REG", .Value = definitiveResult}}
        Dim i As Integer = 1000
        For Each implication In _implications
            implication.Explain(inputFuzzyVariables, fuzzySetsValues, 0, explanations, 0, i)
            i += 1000
        Next
        Return explanations
    End Function

    ''' <summary>
    ''' One set per implication, in the same order, each built from that premise's degree.
    ''' </summary>
    Public Function GetImplicationSets(inputFuzzySetsValues As Dictionary(Of String, Double)) As List(Of PointSet)
        Dim returnList As New List(Of PointSet)
        For Each implication As Implication In _implications
            Dim premiseValue As Double = implication.Premise.GetValue(inputFuzzySetsValues)
            returnList.Add(implication.CreateImplicationSet(premiseValue))
        Next
        Return returnList
    End Function

    ''' <summary>
    ''' Throws at the first missing name, so it returns True whenever it returns; extra dictionary
    ''' entries are ignored.
    ''' </summary>
    Public Function ValidateInputs(inputVars As Dictionary(Of String, Variable)) As Boolean
        Dim valid As Boolean = True

        Dim inputsList As List(Of Variable) = GetInputs()
        For Each var As Variable In inputsList
            If Not inputVars.ContainsKey(var.Name) Then Throw New InputVariableException("Die Eingangsvariable " & var.Name & " wurde nicht an den Fuzzyregler übergeben.", var.Name, inputsList)
        Next
        Return valid
    End Function

    ''' <summary>
    ''' Keys are set names; the constructor's duplicate check keeps Add from throwing on a repeated
    ''' key.
    ''' </summary>
    Public Function DetermineFuzzySetsValues(fuzzyVariables As Dictionary(Of String, Variable)) As Dictionary(Of String, Double)
        Dim returnDictionary As New Dictionary(Of String, Double)
        For Each fs As FuzzySet In _fuzzySets
            returnDictionary.Add(DirectCast(fs, PointSet).Name, fs.DetermineValue(fuzzyVariables))
        Next
        Return returnDictionary
    End Function
#Region "IDisposable Support"
    Private disposedValue As Boolean

    ' This code added by Visual Basic to correctly implement the disposable pattern.

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' Only the implications reference is dropped; the inputs and fuzzy sets stay.
        If Not Me.disposedValue Then
            If disposing Then
                _implications = Nothing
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
