''' <summary>
''' A point set that is no valid membership function. Value is the offending value and Name what it
''' is ("Anzahl Punkte", "Y-Koordinate" ...).
''' </summary>
Public Class NoValidFuzzySetException
    Inherits Exception

    Public ReadOnly Property Value As Double
    Public ReadOnly Property Name As String

    Public Sub New(message As String, value As Double, name As String)
        MyBase.New(message)
        Me.Value = value
        Me.Name = name
    End Sub
End Class
