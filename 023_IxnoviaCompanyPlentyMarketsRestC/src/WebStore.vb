''' <summary>
''' Holds one store record: id, type, identifier, name, plugin set and an untyped configuration.
''' </summary>
Public Class WebStore
    Public Property id As Integer
    Public Property type As String
    Public Property storeIdentifier As Integer
    Public Property name As String
    Public Property pluginSetId As Integer
    Public Property configuration As Object
End Class
