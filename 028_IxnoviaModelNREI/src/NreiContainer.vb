''' <summary>
''' Wraps a list of invoices, starting empty, with preset format and version labels and a
''' source-system name.
''' </summary>
Public Class NreiContainer

    Sub New()

    End Sub

    Public Property Format As String = "NREI"
    Public Property Version As String = "25.12.1.0"
    Public Property SourceSystem As String
    Public Property Data As List(Of Invc) = New List(Of Invc)


End Class
