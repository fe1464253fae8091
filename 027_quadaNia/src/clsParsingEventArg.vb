''' <summary>
''' Carries the data of one parsing step to event handlers: the step name, recursion depth, the
''' entry term, the subterm being worked on and its result. Values are set once by the Friend
''' constructor, so only code in this assembly can create one, and are then exposed read-only. The
''' constructor rejects a blank step name, a negative depth and a blank term; depth 0 is accepted,
''' and SubTerm and Result may be empty.
''' </summary>
Public Class clsParsingEventArg
    Private _ParsingStep As String = ""
    Private _ParsingDepth As Decimal = 0
    Private _Term As String = ""
    Private _SubTerm As String = ""
    Private _Result As String = ""

    Friend Sub New(ByVal ParsingStep As String, ByVal ParsingDepth As Decimal, ByVal Term As String,
                   ByVal SubTerm As String, ByVal Result As String)
        If ParsingStep.Trim.Length = 0 Then
            Throw New ArgumentException("Parsingstep wurde nicht angegeben.")
        ElseIf ParsingDepth < 0 Then
            Throw New ArgumentException("ParsingDepth ist ungültig. ParsingDepth muss größer 0 sein.")
        ElseIf Term.Trim.Length = 0 Then
            Throw New ArgumentException("Term (Eintrittsterm der Rekursion)  wurde nicht angegeben.")
        End If


        _ParsingStep = ParsingStep
        _ParsingDepth = ParsingDepth
        _Term = Term
        _SubTerm = SubTerm
        _Result = Result
    End Sub
    Public ReadOnly Property ParsingStep As String
        Get
            Return _ParsingStep
        End Get
    End Property
    Public ReadOnly Property ParsingDepth As Decimal
        Get
            Return _ParsingDepth
        End Get
    End Property
    Public ReadOnly Property Term As String
        Get
            Return _Term
        End Get
    End Property
    Public ReadOnly Property SubTerm As String
        Get
            Return _SubTerm
        End Get
    End Property
    Public ReadOnly Property Result As String
        Get
            Return _Result
        End Get
    End Property

End Class
