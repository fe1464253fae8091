''' <summary>
''' A point set already holds a value for this x coordinate.
''' </summary>
Public Class NotUniqueMappingException
    Inherits Exception

    Public Sub New(message As String)
        MyBase.New(message)
    End Sub
End Class
