''' <summary>
''' One step of a regulator's explanation. Entries form a tree through Id and Parent: the root "REG"
''' holds the crisp result, each rule an "IMPL" entry with its premise degree, each premise term its
''' entry ("AND", "OR", "NOT", "FS" with the set's degree) and each "FS" a following "VAR" entry with
''' the input value. Level is the depth below the root.
''' </summary>
Public Class Explanation
    Public Property Id As Integer
    Public Property Parent As Integer
    Public Property Level As Integer
    Public Property Name As String
    Public Property Type As String
    Public Property Value As Double

    ''' <summary>
    ''' The next free id for an entry appended to the list.
    ''' </summary>
    Friend Shared Function NextId(explanations As List(Of Explanation)) As Integer
        Return explanations.Max(Function(e) e.Id) + 1
    End Function
End Class
