''' <summary>
''' Prüfobjekt zu einem FormulaParser; der Parser legt es über seine Eigenschaft FormulaValidator
''' beim ersten Zugriff an und gibt sich selbst mit.
''' </summary>
Public Class clsFormulaValidator
    '-----------------------------------------------------------------------------------------------------------------
    ' Klassenübergreifende Variablen
    '-----------------------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' FormulaParser
    ''' </summary>
    ''' <remarks></remarks>
    Private _FormulaParser As clsFormulaParser = Nothing

    Public Sub New(FormulaParser As clsFormulaParser)
        _FormulaParser = FormulaParser
    End Sub

End Class
