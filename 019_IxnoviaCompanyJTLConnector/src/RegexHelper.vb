' Pulls a payment ID made of two capital letters, a hyphen and six to ten digits out of text,
' returning Nothing when none is found.
Imports System.Text.RegularExpressions

Friend Class RegexHelper
    Public Shared Function GetEbayPamentId(inputString As String, exactMatch As Boolean) As String
        If String.IsNullOrWhiteSpace(inputString) Then
            Return Nothing
        End If
        Dim result As String = Nothing
        Dim pattern As String = "[A-Z]{2}-[0-9]{6,10}"
        If (exactMatch = True) Then
            ' Once anchored, "AB-123456" matches but "Ref AB-123456" does not.
            pattern = String.Format("^{0}$", pattern)
        End If
        Dim rx As Regex = New Regex(pattern)
        Dim match = rx.Match(inputString)
        If (match.Success) Then result = match.Value
        Return result
    End Function
End Class
