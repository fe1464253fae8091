''' <summary>
''' User record whose id is a String, unlike the Integer ids used elsewhere.
''' </summary>
Public Class UserResponse
    Public Property id As String
    Public Property user As String
    Public Property email As String
    Public Property ustatus As String
End Class
