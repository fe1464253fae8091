''' <summary>
''' A fuzzy set over one input variable. Its degree for given inputs is the mapped value of that
''' variable's input value.
''' </summary>
<Serializable> Public Class FuzzySet
    Inherits PointSet

    Public Property InputVariableName As String

    Public Sub New()
    End Sub
    Public Sub New(name As String, inputVariableName As String, supportingPoints As List(Of SupportingPoint))
        MyBase.New(name, supportingPoints)
        Me.InputVariableName = inputVariableName
    End Sub

    ''' <summary>
    ''' The inputs are keyed by variable name.
    ''' </summary>
    Public Function DetermineValue(inputFuzzyVariables As Dictionary(Of String, Variable)) As Double
        Return GetMappedValue(inputFuzzyVariables(InputVariableName).Value)
    End Function
End Class
