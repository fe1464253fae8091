Namespace Functions
    ''' <summary>
    ''' Describes one operator or function: its Sign, priority, allowed parameter type signatures
    ''' with their result types, and the method executed for it.
    ''' </summary>
    Public Class clsFunction
        Implements IDisposable

        ''' <summary>
        ''' Selbsterklärend
        ''' </summary>
        ''' <remarks>private, da nur hier las Label interessant ist.</remarks>
        Private _Sign As String = ""

        ''' <summary>
        ''' Selbsterklärend
        ''' </summary>
        ''' <remarks>private, da nur hier las Label interessant ist.</remarks>
        Private _Description As String = ""

        ''' <summary>
        ''' Gibt an, welche Priorität bei der Ausführung der Operation beachtet werden soll
        ''' </summary>
        ''' <remarks></remarks>
        Private _Priority As clsFormulaParser.Priority = clsFormulaParser.Priority.OwnFunction

        ''' <summary>
        ''' Reference des Codes, der nach dem Parsing der Formel ausgeführt werden muss
        ''' </summary>
        ''' <remarks></remarks>
        Private _Executor As FunctionMethod = Nothing

        ''' <summary>
        ''' Definition der Paranterdatentypen, die bei der Function zulässig sind und der Rückgabedatentyp
        ''' <notes>Das Result der Funktion wird automatisch NULL sein, außer, es gibt eine übereinstimmung zwischen dem
        ''' Parameter-typen und einer ParamDef</notes>
        ''' </summary>
        ''' <remarks></remarks>
        Private _ParamDataTypeSignatures As List(Of clsFunctionParameterSignature) = Nothing

        ''' <summary>
        ''' Gibt an, wo Bei einem Opertor die Parameter stehen müssen
        ''' </summary>
        ''' <remarks></remarks>
        Private _OperatorExpectedParamPosition As OperatorExpectedParamPosition = OperatorExpectedParamPosition.NoParamExcpected

        ''' <summary>
        ''' Gibt an, ob es sich um einen Operator handelt oder um eine Funktion
        ''' </summary>
        ''' <remarks></remarks>
        Private _IsOperator As Boolean = False

        ''' <summary>
        ''' Firlag, ob das Objekt disposed wurde
        ''' </summary>
        ''' <remarks></remarks>
        Private _DisposedValue As Boolean = False

        ''' <summary>
        ''' Konstruktor
        ''' </summary>
        ''' <param name="Sign">Eindeutiges Kennzeichen der Operation</param>
        ''' <param name="IsOperator">True: Es handelt sich um ein Operator   False: Es sich um eine Funktion </param>
        ''' <param name="Description">Bezeichnung der Operation</param>
        ''' <param name="Priority">Priorität, Mit der die Operation ausgeführt werden soll. Je niedriger der Wert, desto höher die Priorität.</param>
        ''' <param name="ParameterDataTypeSignatures">Definition der Paranterdatentypen, die bei der Function zulässig sind und des Rückgabedatentyps</param>
        ''' <param name="FunctionMethod">Funktion, die ausgeführt werden soll</param>
        ''' <remarks></remarks>
        Sub New(ByVal Sign As String, ByVal IsOperator As Boolean, ByVal Description As String, ByVal Priority As clsFormulaParser.Priority,
                ByVal ParameterDataTypeSignatures As List(Of clsFunctionParameterSignature), ByVal FunctionMethod As FunctionMethod)
            ' A Nothing Sign fails here with a NullReferenceException. The bracket checks run on
            ' the untrimmed Sign.
            If Sign.Contains("(") Then
                Throw New ArgumentException("Sign darf keine öffnende Klammer enthalten")
            ElseIf Sign.Contains(")") Then
                Throw New ArgumentException("Sign darf keine öffnende schließende Klammer enthalten")
            End If

            '-----------------------------------------------------------------------------
            'Prüfen, ob die ParamDataSignature auch Parameterdatentypen enthalten
            'Wird für die korrekte Funktion der Funktion [GetOperators] benötigt
            'auf ein WHERE kann bei der Abfrage verzichtet werden, da nur die 
            'Existenze geprüft wird
            If ParameterDataTypeSignatures Is Nothing OrElse ParameterDataTypeSignatures.Count = 0 Then
                ' Every signature needs at least one type, because clsGetOperators reads
                ' ParameterDataTypes(0) without a bounds check.
                Throw New ArgumentException("ParamDataSignatures fehlen. Es muss mindestens eine ParamDefinition übergeben werden.")
            ElseIf ParameterDataTypeSignatures.Where(Function(CurrentSignature) CurrentSignature.ParameterDataTypes Is Nothing OrElse
                                                         CurrentSignature.ParameterDataTypes.Count = 0).Count > 0 Then
                Throw New ArgumentException("ParamDataSignatures ungültig. Es wurde mindestens eine leere ParameterDataTypeSignature übergeben!")
            End If


            '---------------------------------------------------------------------------------------
            'Bei einem Operator muss mindestens ein Parameter übergeben werden

            If IsOperator Then
                ' One parameter type means an operand on the right only, and two mean operands
                ' left and right. More than two has no position.
                If ParameterDataTypeSignatures.Where(Function(CurrentSignature) CurrentSignature.ParameterDataTypes.Count > 2).Count > 0 Then
                    Throw New ArgumentException("Mindestens eie ParamDataSignatures ungültig. Bei einem Operator dürfen höchstens zwei Parameter übergeben werden.")
                End If

                Dim RightOnlySignatures As Integer = 0
                Dim RightOnlyParams As IEnumerable(Of clsFunctionParameterSignature) = ParameterDataTypeSignatures.Where(Function(CurrentSignature) CurrentSignature.ParameterDataTypes.Count = 1)
                Dim LeftAndRightParams As IEnumerable(Of clsFunctionParameterSignature) = ParameterDataTypeSignatures.Where(Function(CurrentSignature) CurrentSignature.ParameterDataTypes.Count = 2)

                ' Mixing one-type and two-type signatures is rejected because an operator has a
                ' single parameter position. After these checks every operator ends up Right or
                ' LeftAndRight.
                If RightOnlyParams.Count <> 0 And LeftAndRightParams.Count <> 0 Then
                    Throw New ArgumentException("ParamDataSignatures ungültig. Bei einem Operator sind nur Signaturen mit jeweils gleicher Anzahl Parameterdatentypen zulässig!")
                ElseIf RightOnlyParams.Count <> 0 Then
                    _OperatorExpectedParamPosition = OperatorExpectedParamPosition.Right
                ElseIf LeftAndRightParams.Count <> 0 Then
                    _OperatorExpectedParamPosition = OperatorExpectedParamPosition.LeftAndRight
                End If
            ElseIf Priority <> clsFormulaParser.Priority.OwnFunction Then
                ' Only operators may choose a priority. Every function must have OwnFunction and
                ' takes its parameters on the right.
                Throw New ArgumentException("Die Funktion """ & Description & """ wurde nicht als Operator deklariert. Sie muss daher die Priorität '1' haben!")
            Else
                _OperatorExpectedParamPosition = OperatorExpectedParamPosition.Right
            End If

            ' This is checked after the signatures, so an invalid signature list is reported first
            ' even when FunctionMethod is also missing.
            If FunctionMethod Is Nothing Then
                Throw New ArgumentException("Ausführungsmethode der Function (FunctionMethod) wurde nicht angegeben!")
            End If

            _IsOperator = IsOperator
            ' The stored Sign is trimmed, so " + " is kept as "+".
            _Sign = Sign.Trim
            _Description = Description
            _Priority = Priority
            ' The caller's list is kept by reference, not copied, so Dispose clearing it also
            ' empties the list the caller passed in.
            _ParamDataTypeSignatures = ParameterDataTypeSignatures
            _Executor = FunctionMethod

        End Sub

        ''' <summary>
        ''' Sign der Funktion/Operation
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property Sign As String
            Get
                Return _Sign
            End Get
        End Property

        ''' <summary>
        ''' Gibt an, ob es sich um einen Operator oder um eine Function handelt
        ''' </summary>
        ''' <remarks></remarks>
        Public ReadOnly Property IsOperator As Boolean
            Get
                Return _IsOperator
            End Get
        End Property

        ''' <summary>
        ''' Bezeichner, wo das Parameter stehen muss.
        ''' </summary>
        ''' <remarks></remarks>
        Public ReadOnly Property OperatorExpectedParamPositions As OperatorExpectedParamPosition
            Get
                Return _OperatorExpectedParamPosition
            End Get
        End Property

        ''' <summary>
        ''' Beschreibung der Function/Operation
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property Description As String
            Get
                Return _Description
            End Get
        End Property

        ''' <summary>
        ''' Priorität der Operation
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property Priority As clsFormulaParser.Priority
            Get
                Return _Priority
            End Get
        End Property

        ''' <summary>
        ''' Gibt die Liste der Parametertypkombinationen zurück
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend ReadOnly Property ParameterDataTypeSignatures As List(Of clsFunctionParameterSignature)
            Get
                ' A fresh copy is returned on every call, so callers cannot add or remove
                ' signatures. The signature objects themselves are shared.
                Dim SignatureList As New List(Of clsFunctionParameterSignature)
                SignatureList.AddRange(_ParamDataTypeSignatures)
                Return SignatureList
            End Get
        End Property


        ''' <summary>
        ''' Gibt die Signatur zurück
        ''' </summary>
        ''' <param name="ParamDataTypes"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetSignatureResultDataType(ByVal ParamDataTypes As List(Of Type)) As Type
            ' Returns Nothing when no signature matches.
            Dim ResultDatatype As Type = Nothing
            ' A signature matches when the given types equal its parameter list in order and
            ' count, or when it lists Object anywhere. Example: {Integer} matches {Integer} but
            ' not {Integer, String}.
            Dim SignatureList As List(Of clsFunctionParameterSignature) =
                ParameterDataTypeSignatures.Where(Function(CurrentSignature) ParamDataTypes.SequenceEqual(CurrentSignature.ParameterDataTypes) OrElse
                                                         CurrentSignature.ParameterDataTypes.Contains(GetType(Object))).ToList

            If Not SignatureList Is Nothing Then
                Select Case SignatureList.Count
                    Case 0
                        'keine Datentypen zu finden > NULL zurückgeben (located selbst)

                    Case 1
                        'Genau ein Rückgabedatentyp zu den gewünschten Funktionsparamtern gefunden

                        ResultDatatype = SignatureList(0).ResultType

                    ' Overlapping signatures, such as two that both contain Object, make this
                    ' throw rather than pick one.
                    Case Is > 1
                        'Mehr als ein Datentyper zurückgegeben
                        'Das darf nicht sein!!
                        Throw New ApplicationException("Zu den gewünschten DatenTypen gibt es mehrere identische Signaturen.")

                End Select
            End If

            Return ResultDatatype
        End Function

        ''' <summary>
        ''' Returns Nothing once the object is disposed.
        ''' </summary>
        Friend Function Excecutor() As FunctionMethod
            Return _Executor
        End Function

        ''' <summary>
        ''' Parameters and result are passed as strings whatever types the signatures declare.
        ''' </summary>
        Public Delegate Function FunctionMethod(ByVal Parameters As List(Of String)) As String

        ''' <summary>
        ''' Disposing clears the stored signature list. After that, ParameterDataTypeSignatures
        ''' returns an empty copy and GetSignatureResultDataType returns Nothing.
        ''' </summary>
        Protected Overridable Sub Dispose(disposing As Boolean)
            If Not _DisposedValue Then
                If disposing Then

                    _Executor = Nothing
                    If _ParamDataTypeSignatures IsNot Nothing Then
                        _ParamDataTypeSignatures.Clear()

                    End If
                End If


                _DisposedValue = True
            End If
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose

            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub

        ''' <summary>
        ''' NoParamExcpected is only the field's initial value, because the constructor always
        ''' replaces it with Right or LeftAndRight.
        ''' </summary>
        Public Enum OperatorExpectedParamPosition
            NoParamExcpected = -1
            Right = 0
            LeftAndRight = 1
        End Enum
    End Class
End Namespace
