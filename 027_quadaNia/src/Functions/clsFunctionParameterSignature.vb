Namespace Functions
    ''' <summary>
    ''' Enthält die Liste mit den PArameterdatentypen (Funktion hat mehrere Parameter und 
    ''' die ReferenzDatentypen der Parameter
    ''' </summary>
    ''' <remarks></remarks>
    Public Class clsFunctionParameterSignature
        Implements IDisposable
        ''' <summary>
        ''' Name der Signatur.
        ''' </summary>
        ''' <remarks></remarks>
        Private _Name As String

        ''' <summary>
        ''' Referenzwert (Liste mit Parametern)
        ''' </summary>
        ''' <remarks></remarks>
        Private _ParameterDataTypes As List(Of Type)

        ''' <summary>
        ''' DatenTyp des Ergebnisses
        ''' </summary>
        ''' <remarks></remarks>
        Private _ResultType As Type

        ''' <summary>
        ''' Flag, ob vorhandene Ressourcen freigegeben wurden
        ''' </summary>
        ''' <remarks></remarks>
        Private _DisposedValue As Boolean = False


        ''' <summary>
        ''' Name must be non-blank and free of spaces and brackets, and a Nothing Name fails with a
        ''' NullReferenceException on the first check. The type list needs at least one entry and
        ''' ResultType must be set.
        ''' </summary>
        Friend Sub New(Name As String, ParameterDataTypes As List(Of Type), ResultType As Type)

            If Name.Trim.Length = 0 Then
                Throw New ArgumentException("Name darf nicht leer sein.")
            ElseIf Name.Contains(" ") Then
                Throw New ArgumentException("Name darf keine Leerzeichen enthalten")
            ElseIf Name.Contains("(") Then
                Throw New ArgumentException("Name darf keine öffnende Klammer enthalten")
            ElseIf Name.Contains(")") Then
                Throw New ArgumentException("Name darf keine schließende Klammer enthalten")
            ElseIf ParameterDataTypes Is Nothing OrElse ParameterDataTypes.Count = 0 Then
                Throw New ArgumentException("Liste der Datentypen darf nicht Nothing oder Leer sein sein.")
            ElseIf ResultType Is Nothing Then
                Throw New ArgumentException("Der Datentyp des Ergebnisses muss angegeben werden.")
            End If

            _Name = Name
            ' The list is kept by reference, so later changes by the caller change this signature,
            ' and emptying it gets past the check above. Its first entry is the type
            ' clsGetOperators matches a value against, while GetSignatureResultDataType compares
            ' the whole list in order.
            _ParameterDataTypes = ParameterDataTypes
            _ResultType = ResultType
        End Sub

        ''' <summary>
        ''' Gibt den Namen der Signature zurück
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend ReadOnly Property Name As String
            Get
                Return _Name
            End Get
        End Property

        ''' <summary>
        ''' Gibt die Liste der benötigten Parameter zurück
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend ReadOnly Property ParameterDataTypes As List(Of Type)
            Get
                Return _ParameterDataTypes
            End Get
        End Property

        ''' <summary>
        ''' Gibt den Datentyp des Ergebnisses zurück
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend ReadOnly Property ResultType As Type
            Get
                Return _ResultType
            End Get
        End Property
        ''' <summary>
        ''' Nothing is held that needs releasing. The flag is set either way.
        ''' </summary>
        Protected Overridable Sub Dispose(disposing As Boolean)
            If Not _DisposedValue Then
                If disposing Then

                End If

            End If
            _DisposedValue = True
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub
    End Class
End Namespace
