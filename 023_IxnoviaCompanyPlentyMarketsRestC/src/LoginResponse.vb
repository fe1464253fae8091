''' <summary>
''' Holds access and refresh tokens with their type and expiry, plus the user's id as an Integer.
''' </summary>
Public Class LoginResponse
    Public Property accessToken As String
    Public Property tokenType As String
    Public Property expiresIn As Integer
    Public Property refreshToken As String
    Public Property user_id As Integer
End Class
