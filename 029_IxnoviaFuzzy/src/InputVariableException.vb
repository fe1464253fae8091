''' <summary>
''' An input variable is unknown to the regulator or was not passed to it. VariableName names it and
''' InputVariables are the variables the regulator knows.
''' </summary>
Public Class InputVariableException
    Inherits Exception

    Public ReadOnly Property VariableName As String
    Public ReadOnly Property InputVariables As List(Of Variable)

    Public Sub New(message As String, variableName As String, inputVariables As List(Of Variable))
        MyBase.New(message)
        Me.VariableName = variableName
        Me.InputVariables = inputVariables
    End Sub
End Class
