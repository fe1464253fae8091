''' <summary>
''' A named input with a description and a crisp value. Equality looks only at Name, so two
''' variables with the same name but different values are equal. The parameterless constructor gives
''' empty strings and zero.
''' </summary>
Public Class Variable
    Implements IEquatable(Of Variable)
    Public Property Name As String
    Public Property Description As String
    Public Property Value As Double
    Public Sub New(name As String, description As String, value As Double)
        Me.Name = name
        Me.Description = description
        Me.Value = value
    End Sub
    Public Sub New()
        Me.Name = ""
        Me.Description = ""
        Me.Value = 0
    End Sub
    Public Overloads Function Equals(other As Variable) As Boolean Implements IEquatable(Of Variable).Equals
        If other Is Nothing Then
            Return False
        ElseIf Me Is other Then
            Return True
        End If

        Return Name.Equals(other.Name)
    End Function
End Class
