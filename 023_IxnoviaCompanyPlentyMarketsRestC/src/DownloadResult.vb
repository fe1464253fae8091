''' <summary>
''' Outcome of a download run; the initializers make a new instance read as failed with zero files.
''' </summary>
Public Class DownloadResult
    Public Property Success As Boolean = False
    Public Property FileCount As Integer = 0
    Public Property Message As String = ""
    Public Property FilePattern As String = ""
    Public Property StartTime As DateTime
    Public Property EndTime As DateTime
End Class
