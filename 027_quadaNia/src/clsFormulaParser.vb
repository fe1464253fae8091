' Evaluates formula text such as 1 + 2 * 3 or "abc" enthält "b" by repeated rewriting.
' InternalParse narrows the term to the innermost bracket pair that holds a function, SolveTerm
' picks the operation with the smallest Priority value and reads its operands through GetParam,
' CalcTerm runs that function's executor on the operand strings, and InsertValueToTerm splices the
' result back into the full text, which is then parsed again until no function sign remains.
' Functions come from the caller and from the nested creator class, whose executors all take and
' return strings. ValidateTerm must run first because it sets TermHasText, which decides whether
' tripled quotes are masked while parsing and restored afterwards. Operand positions are kept as
' inclusive indices into the term's original text, and quoted text is blanked by SimplfyTerm so
' signs inside it are never matched.
Imports quadaNia.Functions

''' <summary>
''' One instance parses one term at a time: TermHasText is set by ValidateTerm and read during the
''' Parse that follows, so two terms parsed by one instance in an interleaved way would share that
''' flag.
''' </summary>
Public Class clsFormulaParser
    Implements IDisposable

#Region "Klassenspezifika"

    ''' <summary>
    ''' Keys for GetDefaultFunctions. Each value except All selects one built-in function, and All
    ''' expands to every one of them in a fixed order; the code compares these values only as enum
    ''' members.
    ''' </summary>
    Public Enum DefaultFunction
        Plus = 0
        Minus = 1
        Multiplicate = 10
        Divide = 11
        Contains = 20
        ContainsNot = 21
        StartsWith = 22
        StartsNotWith = 23
        EndsWith = 24
        EndsNotWith = 25
        Und = 30
        Oder = 40
        NotOp = 45 'Nicht
        IsOp = 50
        IsNotOp = 60
        Empty = 70
        NotEmpty = 80
        IsGreaterThanOp = 90  'ist Größer als
        ISGreaterEqualThanOP = 91  'Größer oder gleich
        IsLittlerThanOP = 100  'ist kleiner als
        IsLittlerEqualThanOP = 101  'Kleiner oder gleich als
        HoursWithinIntervall = 200
        All = 999
    End Enum

    ''' <summary>
    ''' SolveTerm evaluates the operation with the smallest value first, so own functions go before
    ''' * and /, those before + and -, then comparison and text operators, and und, oder and not
    ''' come last. Example: in 1 + 2 * 3 the * (3) is solved before the + (4). No built-in function
    ''' uses Power.
    ''' </summary>
    Public Enum Priority
        OwnFunction = 1
        Power = 2
        Multiplicate_Divide = 3
        Plus_Minus = 4
        OwnOperator = 5
        And_Or_Not = 6
    End Enum

    ''' <summary>
    ''' The side of the sign from which GetParam reads an operand.
    ''' </summary>
    Private Enum ParameterBranch
        Left = 0
        Right = 1
    End Enum

    ''' <summary>
    ''' Which end of a string RemoveStringBracketTermination inspects: BeginOfString looks for a )
    ''' after the inserted value, EndOfString for a ( before it.
    ''' </summary>
    Private Enum CheckStringForTerminationSearchDirection
        BeginOfString = 0
        EndOfString = 1
    End Enum

    ''' <summary>
    ''' How GetComparisionValues decided to compare two operands; it tells ComparisonExecutor which
    ''' pair of fields in GetComparisionValuesResult to read.
    ''' </summary>
    Private Enum ComparisonValuesBasicType
        Strings = 0
        Numbers = 1
        DateTime = 2
    End Enum

    ''' <summary>
    ''' Signature of the Parsing event, raised by InternalParse at each step with the current depth
    ''' and snapshots of the term being worked on.
    ''' </summary>
    Public Delegate Sub ParsingEventHandler(Sender As clsFormulaParser, Arg As clsParsingEventArg)

    ''' <summary>
    ''' Builds the built-in clsFunction objects. Each definition method creates one function with
    ''' its sign, Priority and parameter signatures and binds a private executor that receives the
    ''' operands as strings and returns its result as a string, which CalcTerm then splices back
    ''' into the term.
    ''' </summary>
    Private Class clsFormularParserDefaultFunctionsCreator
        Implements IDisposable

#Region "Klassenspezifika"

#Region "IDisposable"

        Private _DisposedValue As Boolean = False        ' So ermitteln Sie überflüssige Aufrufe

#End Region

#End Region

#Region "Properties"

#End Region

#Region "Konstruktor"

        Friend Sub New()
        End Sub

#End Region

#Region "Methoden"

        ''' <summary>
        ''' Returns the definitions in the order requested, with All expanding in the fixed order
        ''' below. That order matters because SolveTerm lets a later function replace an earlier one
        ''' of equal priority. Listing the same entry twice registers two functions with one sign,
        ''' which GetFunctionBySign then refuses.
        ''' </summary>
        Friend Function GetDefaultFunctions(FunctionsToCreate As List(Of DefaultFunction)) As List(Of clsFunction)
            Dim tmpFunctionsToLoad As New List(Of clsFunction)

            If FunctionsToCreate Is Nothing OrElse FunctionsToCreate.Count = 0 Then Throw New ArgumentException("FunctionsToCreate ist leer!")
            ' All must stand alone in the list; the check looks only at the first entry.
            If FunctionsToCreate.Count > 1 AndAlso FunctionsToCreate.Item(0) = DefaultFunction.All Then Throw New ArgumentException("Wenn die Funktion mit dem Parameter DefaultFunction.All aufgerufen wird, darf die Funktionsliste nur diesen einen Eintrag enthalten!")

            For Each FunctionToLoad In FunctionsToCreate
                Select Case FunctionToLoad
                    Case DefaultFunction.Plus
                        tmpFunctionsToLoad.Add(PlusDefinition())
                    Case DefaultFunction.Minus
                        tmpFunctionsToLoad.Add(MinusDefinition())
                    Case DefaultFunction.Multiplicate
                        tmpFunctionsToLoad.Add(MultiplicateDefinition())
                    Case DefaultFunction.Divide
                        tmpFunctionsToLoad.Add(DivideDefinition())
                    Case DefaultFunction.Contains
                        tmpFunctionsToLoad.Add(ContainsDefinition())
                    Case DefaultFunction.ContainsNot
                        tmpFunctionsToLoad.Add(ContainsNotDefinition())
                    Case DefaultFunction.StartsWith
                        tmpFunctionsToLoad.Add(StartsWithDefinition())
                    Case DefaultFunction.StartsNotWith
                        tmpFunctionsToLoad.Add(StartsNotWithDefinition())
                    Case DefaultFunction.EndsWith
                        tmpFunctionsToLoad.Add(EndsWithDefinition())
                    Case DefaultFunction.EndsNotWith
                        tmpFunctionsToLoad.Add(EndsNotWithDefinition())
                    Case DefaultFunction.Und
                        tmpFunctionsToLoad.Add(AndDefinition())
                    Case DefaultFunction.Oder
                        tmpFunctionsToLoad.Add(OrDefinition())
                    Case DefaultFunction.NotOp
                        tmpFunctionsToLoad.Add(NotDefinition())
                    Case DefaultFunction.IsOp
                        tmpFunctionsToLoad.Add(IsDefinition())
                    Case DefaultFunction.IsNotOp
                        tmpFunctionsToLoad.Add(IsNotDefinition())
                    Case DefaultFunction.Empty
                        tmpFunctionsToLoad.Add(EmptyDefinition())
                    Case DefaultFunction.NotEmpty
                        tmpFunctionsToLoad.Add(NotEmptyDefinition())
                    Case DefaultFunction.IsGreaterThanOp
                        tmpFunctionsToLoad.Add(IsGreaterThanDefinition())
                    Case DefaultFunction.ISGreaterEqualThanOP
                        tmpFunctionsToLoad.Add(IsGreaterEqualThanDefinition())
                    Case DefaultFunction.IsLittlerThanOP
                        tmpFunctionsToLoad.Add(IsLittlerThanDefinition())
                    Case DefaultFunction.IsLittlerEqualThanOP
                        tmpFunctionsToLoad.Add((IsLittlerEqualThanDefinition()))
                    Case DefaultFunction.HoursWithinIntervall
                        tmpFunctionsToLoad.Add((HoursWithinIntervallDefinition()))
                    ' Expands to every built-in function, in the same order as the enum.
                    Case DefaultFunction.All
                        tmpFunctionsToLoad.Add(PlusDefinition())
                        tmpFunctionsToLoad.Add(MinusDefinition())
                        tmpFunctionsToLoad.Add(MultiplicateDefinition())
                        tmpFunctionsToLoad.Add(DivideDefinition())
                        tmpFunctionsToLoad.Add(ContainsDefinition())
                        tmpFunctionsToLoad.Add(ContainsNotDefinition())
                        tmpFunctionsToLoad.Add(StartsWithDefinition())
                        tmpFunctionsToLoad.Add(StartsNotWithDefinition())
                        tmpFunctionsToLoad.Add(EndsWithDefinition())
                        tmpFunctionsToLoad.Add(EndsNotWithDefinition())
                        tmpFunctionsToLoad.Add(AndDefinition())
                        tmpFunctionsToLoad.Add(OrDefinition())
                        tmpFunctionsToLoad.Add(NotDefinition())
                        tmpFunctionsToLoad.Add(IsDefinition())
                        tmpFunctionsToLoad.Add(IsNotDefinition())
                        tmpFunctionsToLoad.Add(EmptyDefinition())
                        tmpFunctionsToLoad.Add(NotEmptyDefinition())
                        tmpFunctionsToLoad.Add(IsGreaterThanDefinition())
                        tmpFunctionsToLoad.Add(IsGreaterEqualThanDefinition())
                        tmpFunctionsToLoad.Add(IsLittlerThanDefinition())
                        tmpFunctionsToLoad.Add(IsLittlerEqualThanDefinition())
                        tmpFunctionsToLoad.Add(HoursWithinIntervallDefinition())
                End Select
            Next

            Return tmpFunctionsToLoad
        End Function

        ''' <summary>
        ''' Registers [Stunden] with two signatures, two Dates or four Dates, each returning a
        ''' TimeSpan; the executor chooses its case by the number of operands it actually receives.
        ''' </summary>
        Friend Function HoursWithinIntervallDefinition() As clsFunction
            Dim Params2 As New List(Of Type)
            Params2.Add(GetType(Date))
            Params2.Add(GetType(Date))
            Dim FP2P As New clsFunctionParameterSignature("StundenIntervall2", Params2, GetType(TimeSpan))

            Dim Params4 As New List(Of Type)
            Params4.Add(GetType(Date))
            Params4.Add(GetType(Date))
            Params4.Add(GetType(Date))
            Params4.Add(GetType(Date))
            Dim FP4P As New clsFunctionParameterSignature("StundenIntervall4", Params4, GetType(TimeSpan))

            Dim Params As New List(Of clsFunctionParameterSignature)
            Params.Add(FP2P)
            Params.Add(FP4P)
            Dim PlusFunction As New clsFunction("[Stunden]", False, "Anzahl der Stunden eines Intervalls innerhalb eines anderen Intervalls", Priority.OwnFunction, Params, AddressOf HoursWithinIntervallExecutor)
            Return PlusFunction
        End Function

        ''' <summary>
        ''' Operands are converted with CType, so each must be date text that VB's conversion
        ''' accepts under the current culture, else an InvalidCastException reaches CalcTerm. The
        ''' result is TimeSpan text, or an empty string when the operand count is neither 2 nor 4.
        ''' </summary>
        Private Function HoursWithinIntervallExecutor(Params As List(Of String)) As String
            Dim tmpResult As String = ""
            ' An end at 23:59:59 is treated as the end of its day: one second is added so that a
            ' full day counts as 24 hours. Example: from 00:00:00 to 23:59:59 of one day gives
            ' 23:59:59 plus one second, which prints as 1.00:00:00.
            Dim tmpTimeEndOfDay As New TimeSpan(23, 59, 59)
            Dim SecondTimeDiff As New TimeSpan(0, 0, 1)

            Select Case Params.Count
                Case 2
                    ' Two operands: end minus start, in that order, so an end before the start
                    ' yields a negative span.
                    Dim tmpIntervall2 As TimeSpan = CType(Params(1), Date) - CType(Params(0), Date)
                    If CType(Params(1), Date).TimeOfDay = tmpTimeEndOfDay Then tmpIntervall2 = tmpIntervall2.Add(SecondTimeDiff)
                    tmpResult = tmpIntervall2.ToString
                Case 4
                    Dim MainIntervallVon As Date = CType(Params(0), Date)
                    Dim MainIntervallBis As Date = CType(Params(1), Date)
                    Dim SubIntervallVon As Date = CType(Params(2), Date)
                    Dim SubIntervallBis As Date = CType(Params(3), Date)

                    'vergleichen alles im Main-Intervall
                    If SubIntervallVon >= MainIntervallVon AndAlso SubIntervallVon < MainIntervallBis AndAlso SubIntervallBis > MainIntervallVon AndAlso SubIntervallBis <= MainIntervallBis Then
                        ' Case 1: the sub interval lies wholly inside the main one, so its own
                        ' length counts. Example: main 08:00 to 16:00, sub 10:00 to 12:00 gives
                        ' 02:00:00.
                        Dim tmpSubIntervall4 As TimeSpan = SubIntervallBis - SubIntervallVon
                        If SubIntervallBis.TimeOfDay = tmpTimeEndOfDay Then tmpSubIntervall4 = tmpSubIntervall4.Add(SecondTimeDiff)
                        tmpResult = tmpSubIntervall4.ToString
                    End If

                    'Vergleichen Teile im Main-Intervall
                    If tmpResult.Trim = "" Then
                        ' Case 2: the sub interval starts inside the main one and, as case 1 did
                        ' not match, reaches past it, so only the part up to the main end counts.
                        ' Example: main 08:00 to 16:00, sub 14:00 to 18:00 gives 02:00:00.
                        If SubIntervallVon >= MainIntervallVon AndAlso SubIntervallVon < MainIntervallBis Then
                            Dim tmpSubIntervall4 As TimeSpan = MainIntervallBis - SubIntervallVon
                            ' Here the one-second rule looks at the main end, because that is the
                            ' end of the counted span.
                            If MainIntervallBis.TimeOfDay = tmpTimeEndOfDay Then tmpSubIntervall4 = tmpSubIntervall4.Add(SecondTimeDiff)
                            tmpResult = tmpSubIntervall4.ToString
                        End If
                    End If

                    ' Each later case runs only while no earlier one produced a result, so the
                    ' first matching case wins.
                    If tmpResult.Trim = "" Then
                        ' Case 3: the sub interval starts before the main one and ends inside it.
                        ' Example: main 08:00 to 16:00, sub 06:00 to 10:00 gives 02:00:00.
                        If SubIntervallBis > MainIntervallVon AndAlso SubIntervallBis <= MainIntervallBis Then
                            Dim tmpSubIntervall4 As TimeSpan = SubIntervallBis - MainIntervallVon
                            If SubIntervallBis.TimeOfDay = tmpTimeEndOfDay Then tmpSubIntervall4 = tmpSubIntervall4.Add(SecondTimeDiff)
                            tmpResult = tmpSubIntervall4.ToString
                        End If
                    End If

                    If tmpResult.Trim = "" Then
                        ' Case 4: the sub interval starts before the main one and ends after it,
                        ' so the whole main interval counts. Example: main 08:00 to 16:00, sub
                        ' 06:00 to 18:00 gives 08:00:00.
                        If SubIntervallVon < MainIntervallVon AndAlso SubIntervallBis > MainIntervallBis Then
                            Dim tmpSubIntervall4 As TimeSpan = MainIntervallBis - MainIntervallVon
                            If MainIntervallBis.TimeOfDay = tmpTimeEndOfDay Then tmpSubIntervall4 = tmpSubIntervall4.Add(SecondTimeDiff)
                            tmpResult = tmpSubIntervall4.ToString
                        End If
                    End If

                    ' When none of the four cases matched, the caller still gets a value.
                    If tmpResult.Trim = "" Then tmpResult = "0"
            End Select


            Return tmpResult
        End Function

        ''' <summary>
        ''' Registers + with a Decimal and a String signature; PlusExecutor decides at run time
        ''' which of the two applies.
        ''' </summary>
        Friend Function PlusDefinition() As clsFunction
            Dim Params As New List(Of Type)
            Params.Add(GetType(Decimal))
            Params.Add(GetType(Decimal))
            Dim FP As New clsFunctionParameterSignature("Plus", Params, GetType(Decimal))

            Dim Params2 As New List(Of Type)
            Params2.Add(GetType(String))
            Params2.Add(GetType(String))
            Dim FP2 As New clsFunctionParameterSignature("Plus", Params2, GetType(String))

            Dim Params3 As New List(Of clsFunctionParameterSignature)
            Params3.Add(FP)
            Params3.Add(FP2)
            Dim PlusFunction As New clsFunction("+", True, "Plusoperator für verschiedene Werte", Priority.Plus_Minus, Params3, AddressOf PlusExecutor)
            Return PlusFunction
        End Function

        ''' <summary>
        ''' Adds when both operands convert to Decimal under the current culture, otherwise joins
        ''' them as text. Any quote makes the conversion fail, so a quoted number is joined: 2 + 3
        ''' gives 5, while "2" + 3 gives "23", quoted again.
        ''' </summary>
        Private Function PlusExecutor(Params As List(Of String)) As String
            Dim tmpResult As String = ""
            Dim tmpIsString As Boolean = False
            Dim DecimalValue1 As Decimal = Nothing
            Try
                DecimalValue1 = Convert.ToDecimal(Params.Item(0))
            Catch ex As Exception
                tmpIsString = True
            End Try

            Dim DecimalValue2 As Decimal = Nothing
            Try
                DecimalValue2 = Convert.ToDecimal(Params.Item(1))
            Catch ex As Exception
                tmpIsString = True
            End Try

            If Not tmpIsString Then
                tmpResult = (DecimalValue1 + DecimalValue2).ToString
            Else
                ' Every quote character is stripped from each operand before joining, so quotes
                ' inside the text don't survive, and the result is wrapped in one pair so the
                ' following steps treat it as text.
                Dim StringValue1 As String = Params.Item(0).Replace(Chr(34), "")
                Dim StringValue2 As String = Params.Item(1).Replace(Chr(34), "")
                tmpResult = Chr(34) & StringValue1 & StringValue2 & Chr(34)
            End If

            Return tmpResult
        End Function

        Friend Function MinusDefinition() As clsFunction
            Dim Params As New List(Of Type)
            Params.Add(GetType(Decimal))
            Params.Add(GetType(Decimal))
            Dim FP As New clsFunctionParameterSignature("Minus", Params, GetType(Decimal))

            Dim Params2 As New List(Of clsFunctionParameterSignature)
            Params2.Add(FP)
            Dim PlusFunction As New clsFunction("-", True, "Minusoperator für numerische Werte", Priority.Plus_Minus, Params2, AddressOf MinusExecutor)
            Return PlusFunction
        End Function

        ''' <summary>
        ''' Unlike PlusExecutor, a non-numeric operand is an error here; the ArgumentException names
        ''' the offending value, and CalcTerm wraps it in its own ApplicationException.
        ''' </summary>
        Private Function MinusExecutor(Params As List(Of String)) As String
            Dim DecimalValue1 As Decimal = Nothing
            Try
                DecimalValue1 = Convert.ToDecimal(Params.Item(0))
            Catch ex As Exception
                Throw New ArgumentException("Ungültiger Wert in Value 1 '" & Params.Item(0) & "' ist kein numerischer Wert")
            End Try

            Dim DecimalValue2 As Decimal = Nothing
            Try
                DecimalValue2 = Convert.ToDecimal(Params.Item(1))
            Catch ex As Exception
                Throw New ArgumentException("Ungültiger Wert in Value 2 '" & Params.Item(1) & "' ist kein numerischer Wert")
            End Try

            Return (DecimalValue1 - DecimalValue2).ToString
        End Function

        Friend Function MultiplicateDefinition() As clsFunction
            Dim Params As New List(Of Type)
            Params.Add(GetType(Decimal))
            Params.Add(GetType(Decimal))
            Dim FP As New clsFunctionParameterSignature("Multiplicate", Params, GetType(Decimal))

            Dim Params2 As New List(Of clsFunctionParameterSignature)
            Params2.Add(FP)
            Dim MultiplicateFunction As New clsFunction("*", True, "Multiplicateoperator für verschiedene Werte", Priority.Multiplicate_Divide, Params2, AddressOf MultiplicateExecutor)
            Return MultiplicateFunction
        End Function

        ''' <summary>
        ''' Same conversion and error handling as MinusExecutor, only the operation differs.
        ''' </summary>
        Private Function MultiplicateExecutor(Params As List(Of String)) As String
            Dim DecimalValue1 As Decimal = Nothing
            Try
                DecimalValue1 = Convert.ToDecimal(Params.Item(0))
            Catch ex As Exception
                Throw New ArgumentException("Ungültiger Wert in Value 1 '" & Params.Item(0) & "' ist kein numerischer Wert")
            End Try

            Dim DecimalValue2 As Decimal = Nothing
            Try
                DecimalValue2 = Convert.ToDecimal(Params.Item(1))
            Catch ex As Exception
                Throw New ArgumentException("Ungültiger Wert in Value 2 '" & Params.Item(1) & "' ist kein numerischer Wert")
            End Try

            Return (DecimalValue1 * DecimalValue2).ToString
        End Function

        Friend Function DivideDefinition() As clsFunction
            Dim Params As New List(Of Type)
            Params.Add(GetType(Decimal))
            Params.Add(GetType(Decimal))
            Dim FP As New clsFunctionParameterSignature("Divide", Params, GetType(Decimal))

            Dim Params2 As New List(Of clsFunctionParameterSignature)
            Params2.Add(FP)
            Dim MultiplicateFunction As New clsFunction("/", True, "Divideoperator für verschiedene Werte", Priority.Multiplicate_Divide, Params2, AddressOf DivideExecutor)
            Return MultiplicateFunction
        End Function

        Private Function DivideExecutor(Params As List(Of String)) As String
            Dim DecimalValue1 As Decimal = Nothing
            Try
                DecimalValue1 = Convert.ToDecimal(Params.Item(0))
            Catch ex As Exception
                Throw New ArgumentException("Ungültiger Wert in Value 1 '" & Params.Item(0) & "' ist kein numerischer Wert")
            End Try

            Dim DecimalValue2 As Decimal = Nothing
            Try
                DecimalValue2 = Convert.ToDecimal(Params.Item(1))
            Catch ex As Exception
                Throw New ArgumentException("Ungültiger Wert in Value 2 '" & Params.Item(1) & "' ist kein numerischer Wert")
            End Try

            ' Decimal division by zero throws DivideByZeroException, which CalcTerm turns into its
            ' ApplicationException like any other executor error.
            Return (DecimalValue1 / DecimalValue2).ToString
        End Function

        ''' <summary>
        ''' The sign is und, so a term reads a und b; with Priority And_Or_Not it is evaluated after
        ''' every comparison in the same term.
        ''' </summary>
        Friend Function AndDefinition() As clsFunction
            Dim Params As New List(Of Type)
            Params.Add(GetType(Boolean))
            Params.Add(GetType(Boolean))
            Dim FP As New clsFunctionParameterSignature("And", Params, GetType(Boolean))

            Dim Params2 As New List(Of clsFunctionParameterSignature)
            Params2.Add(FP)
            Dim AndFunction As New clsFunction("und", True, "Und-Operator für Boolean", Priority.And_Or_Not, Params2, AddressOf AndExecutor)
            Return AndFunction
        End Function

        ''' <summary>
        ''' Quotes are removed, then each side is read with Boolean.TryParse, which accepts True or
        ''' False in any case. A side that doesn't parse stays False, so the result is True only
        ''' when both sides read as true.
        ''' </summary>
        Private Function AndExecutor(Params As List(Of String)) As String
            Dim BoolValue1 As Boolean = Nothing
            Dim tmpBoolValue1 As String = Params.Item(0).Replace(Chr(34), "")

            Dim BoolValue2 As Boolean = Nothing
            Dim tmpBoolValue2 As String = Params.Item(1).Replace(Chr(34), "")

            Dim tmpBooleanParseRunC As Boolean = Boolean.TryParse(tmpBoolValue1, BoolValue1)
            tmpBooleanParseRunC = Boolean.TryParse(tmpBoolValue2, BoolValue2)

            Return (BoolValue1 And BoolValue2).ToString
        End Function

        ''' <summary>
        ''' Registered with a single Boolean operand.
        ''' </summary>
        Friend Function NotDefinition() As clsFunction
            Dim Params As New List(Of Type)
            Params.Add(GetType(Boolean))
            Dim FP As New clsFunctionParameterSignature("NOT", Params, GetType(Boolean))

            Dim Params2 As New List(Of clsFunctionParameterSignature)
            Params2.Add(FP)
            Dim NotFunction As New clsFunction("not", True, "not Operator für Boolean", Priority.And_Or_Not, Params2, AddressOf NotExecutor)
            Return NotFunction
        End Function

        ''' <summary>
        ''' Compares after EqualizeString, so quotes, outer spaces and case don't matter. Any other
        ''' value gives an empty result, which InternalParse treats as no result and passes on as an
        ''' empty string.
        ''' </summary>
        Private Function NotExecutor(Params As List(Of String)) As String
            Dim tmpResult As String = ""
            Dim Value As String = EqualizeString(Params.Item(0))

            If Value = "true" Then
                tmpResult = "False"
            End If

            If Value = "false" Then
                tmpResult = "True"
            End If

            Return tmpResult
        End Function

        Friend Function OrDefinition() As clsFunction
            Dim Params As New List(Of Type)
            Params.Add(GetType(Boolean))
            Params.Add(GetType(Boolean))
            Dim FP As New clsFunctionParameterSignature("Or", Params, GetType(Boolean))

            Dim Params2 As New List(Of clsFunctionParameterSignature)
            Params2.Add(FP)
            Dim AndFunction As New clsFunction("oder", True, "Oder-Operator für Boolean", Priority.And_Or_Not, Params2, AddressOf OrExecutor)
            Return AndFunction
        End Function

        ''' <summary>
        ''' Same reading as AndExecutor: a side that doesn't parse counts as False, so x oder true
        ''' is True for any x.
        ''' </summary>
        Private Function OrExecutor(Params As List(Of String)) As String
            Dim BoolValue1 As Boolean = Nothing
            Dim tmpBoolValue1 As String = Params.Item(0).Replace(Chr(34), "")

            Dim BoolValue2 As Boolean = Nothing
            Dim tmpBoolValue2 As String = Params.Item(1).Replace(Chr(34), "")

            Dim tmpBooleanParseRunC As Boolean = Boolean.TryParse(tmpBoolValue1, BoolValue1)
            tmpBooleanParseRunC = Boolean.TryParse(tmpBoolValue2, BoolValue2)

            Return (BoolValue1 Or BoolValue2).ToString
        End Function

        ''' <summary>
        ''' The definition and executor pairs below only fix the operator, so that each registered
        ''' function carries a delegate of its own; the shared work is done in
        ''' StringFunction2ParamFunctionDefinition and StringFunction2ParamFunctionExecutor.
        ''' </summary>
        Friend Function ContainsDefinition() As clsFunction
            Return StringFunction2ParamFunctionDefinition(DefaultFunction.Contains)
        End Function

        Private Function ContainsExecutor(Params As List(Of String)) As String
            Return StringFunction2ParamFunctionExecutor(DefaultFunction.Contains, Params)
        End Function

        Friend Function ContainsNotDefinition() As clsFunction
            Return StringFunction2ParamFunctionDefinition(DefaultFunction.ContainsNot)
        End Function

        Private Function ContainsNotExecutor(Params As List(Of String)) As String
            Return StringFunction2ParamFunctionExecutor(DefaultFunction.ContainsNot, Params)
        End Function

        Friend Function StartsWithDefinition() As clsFunction
            Return StringFunction2ParamFunctionDefinition(DefaultFunction.StartsWith)
        End Function

        Private Function StartsWithExecutor(Params As List(Of String)) As String
            Return StringFunction2ParamFunctionExecutor(DefaultFunction.StartsWith, Params)
        End Function

        Friend Function StartsNotWithDefinition() As clsFunction
            Return StringFunction2ParamFunctionDefinition(DefaultFunction.StartsNotWith)
        End Function

        Private Function StartsNotWithExecutor(Params As List(Of String)) As String
            Return StringFunction2ParamFunctionExecutor(DefaultFunction.StartsNotWith, Params)
        End Function

        Friend Function EndsWithDefinition() As clsFunction
            Return StringFunction2ParamFunctionDefinition(DefaultFunction.EndsWith)
        End Function

        Private Function EndsWithExecutor(Params As List(Of String)) As String
            Return StringFunction2ParamFunctionExecutor(DefaultFunction.EndsWith, Params)
        End Function

        Friend Function EndsNotWithDefinition() As clsFunction
            Return StringFunction2ParamFunctionDefinition(DefaultFunction.EndsNotWith)
        End Function

        Private Function EndsNotWithExecutor(Params As List(Of String)) As String
            Return StringFunction2ParamFunctionExecutor(DefaultFunction.EndsNotWith, Params)
        End Function

        ''' <summary>
        ''' Erfasst alle ist-leer-Funktion verschiedener Ausprägungen!
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend Function EmptyDefinition() As clsFunction
            ' Three signatures, String, Decimal and Date, all returning Boolean, share the one
            ' executor, which looks only at the operand's text.
            Dim StringParams As New List(Of Type)
            StringParams.Add(GetType(String))
            Dim FPString As New clsFunctionParameterSignature("Empty", StringParams, GetType(Boolean))

            Dim NumberParams As New List(Of Type)
            NumberParams.Add(GetType(Decimal))
            Dim FPNumber As New clsFunctionParameterSignature("Empty", NumberParams, GetType(Boolean))

            Dim DateTimeParams As New List(Of Type)
            DateTimeParams.Add(GetType(Date))
            Dim FPDateTime As New clsFunctionParameterSignature("Empty", DateTimeParams, GetType(Boolean))

            Dim Params As New List(Of clsFunctionParameterSignature)
            Params.Add(FPString)
            Params.Add(FPNumber)
            Params.Add(FPDateTime)
            Dim AndFunction As New clsFunction("ist leer", True, "Ist-Leer-Funktion für unterschiedliche Datentypen", Priority.OwnFunction, Params, AddressOf EmptyExecutor)
            Return AndFunction
        End Function

        ''' <summary>
        ''' A zero-length parameter or a quoted empty text counts as empty.
        ''' </summary>
        Private Function EmptyExecutor(Params As List(Of String)) As String
            'Wenn der übergebene String leer ist, dann enthält er keinen Inhalt
            Dim tmpResult As String = "False"
            ' Spaces alone also count as empty, because EqualizeString trims; 0 is not empty,
            ' since its text has one character.
            If EqualizeString(Params.Item(0)).Length = 0 Then tmpResult = "True"

            Return tmpResult
        End Function

        ''' <summary>
        ''' Erfasst alle ist-nicht-leer-Funktion verschiedener Ausprägungen!
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend Function NotEmptyDefinition() As clsFunction
            Dim StringParams As New List(Of Type)
            StringParams.Add(GetType(String))
            Dim FPString As New clsFunctionParameterSignature("NotEmpty", StringParams, GetType(Boolean))

            Dim NumberParams As New List(Of Type)
            NumberParams.Add(GetType(Decimal))
            Dim FPNumber As New clsFunctionParameterSignature("NotEmpty", NumberParams, GetType(Boolean))

            Dim DateTimeParams As New List(Of Type)
            DateTimeParams.Add(GetType(Date))
            Dim FPDateTime As New clsFunctionParameterSignature("NotEmpty", DateTimeParams, GetType(Boolean))

            Dim Params As New List(Of clsFunctionParameterSignature)
            Params.Add(FPString)
            Params.Add(FPNumber)
            Params.Add(FPDateTime)
            Dim AndFunction As New clsFunction("ist nicht leer", True, "Ist-Nicht-Leer-Funktion für unterschiedliche Datentypen", Priority.OwnFunction, Params, AddressOf NotEmptyExecutor)
            Return AndFunction
        End Function

        ''' <summary>
        ''' The exact negation of EmptyExecutor, applied to the same equalized text.
        ''' </summary>
        Private Function NotEmptyExecutor(Params As List(Of String)) As String
            Dim tmpResult As String = "False"
            'Wenn der übergebene String leer ist, dann enthält er keinen Inhalt.
            If Not EqualizeString(Params.Item(0)).Length = 0 Then tmpResult = "True"

            Return tmpResult
        End Function

        ''' <summary>
        ''' As with the text operators, these pairs bind one comparison operator each to the shared
        ''' ComparisonFunctionDefinition and ComparisonExecutor.
        ''' </summary>
        Friend Function IsDefinition() As clsFunction
            Return ComparisonFunctionDefinition(DefaultFunction.IsOp)
        End Function

        Private Function IsExecutor(Params As List(Of String)) As String
            Return ComparisonExecutor(DefaultFunction.IsOp, Params)
        End Function

        Friend Function IsNotDefinition() As clsFunction
            Return ComparisonFunctionDefinition(DefaultFunction.IsNotOp)
        End Function

        Private Function IsNotExecutor(Params As List(Of String)) As String
            Return ComparisonExecutor(DefaultFunction.IsNotOp, Params)
        End Function


        Friend Function IsGreaterThanDefinition() As clsFunction
            Return ComparisonFunctionDefinition(DefaultFunction.IsGreaterThanOp)
        End Function

        Private Function IsGreaterThanExecutor(Params As List(Of String)) As String
            Return ComparisonExecutor(DefaultFunction.IsGreaterThanOp, Params)
        End Function

        Friend Function IsGreaterEqualThanDefinition() As clsFunction
            Return ComparisonFunctionDefinition(DefaultFunction.ISGreaterEqualThanOP)
        End Function

        Private Function IsGreaterEqualThanExecutor(Params As List(Of String)) As String
            Return ComparisonExecutor(DefaultFunction.ISGreaterEqualThanOP, Params)
        End Function

        Friend Function IsLittlerThanDefinition() As clsFunction
            Return ComparisonFunctionDefinition(DefaultFunction.IsLittlerThanOP)
        End Function

        Private Function IsLittlerThanExecutor(Params As List(Of String)) As String
            Return ComparisonExecutor(DefaultFunction.IsLittlerThanOP, Params)
        End Function

        Friend Function IsLittlerEqualThanDefinition() As clsFunction
            Return ComparisonFunctionDefinition(DefaultFunction.IsLittlerEqualThanOP)
        End Function

        Private Function IsLittlerEqualThanExecutor(Params As List(Of String)) As String
            Return ComparisonExecutor(DefaultFunction.IsLittlerEqualThanOP, Params)
        End Function

        ''' <summary>
        ''' Both operands pass through EqualizeString, so the tests ignore case, outer spaces and
        ''' one enclosing quote pair. Example: "Hallo" enthält "ALL" gives True. An empty second
        ''' operand gives True for the positive forms and False for the negated ones, as Contains,
        ''' StartsWith and EndsWith all accept an empty string.
        ''' </summary>
        Private Function StringFunction2ParamFunctionExecutor(StringOperator As DefaultFunction, Params As List(Of String)) As String
            Dim tmpRunCheck As Boolean = False

            ' Exactly two operands are required; CalcTerm builds them from the left operand plus
            ' the right one split at semicolons, so a right operand holding a semicolon makes
            ' three and fails here.
            If Params Is Nothing OrElse Not Params.Count = 2 Then Throw New ApplicationException("Die Anzahl der Parameter für den Aufruf der Stringfunktion ist falsch. Es müssen genau zwei Parameter übergeben werden!")

            Dim Value1 As String = EqualizeString(Params.Item(0))
            Dim Value2 As String = EqualizeString(Params.Item(1))

            Select Case StringOperator
                Case DefaultFunction.Contains
                    tmpRunCheck = Value1.Contains(Value2)
                Case DefaultFunction.ContainsNot
                    tmpRunCheck = Not Value1.Contains(Value2)
                Case DefaultFunction.StartsWith
                    tmpRunCheck = Value1.StartsWith(Value2)
                Case DefaultFunction.StartsNotWith
                    tmpRunCheck = Not Value1.StartsWith(Value2)
                Case DefaultFunction.EndsWith
                    tmpRunCheck = Value1.EndsWith(Value2)
                Case DefaultFunction.EndsNotWith
                    tmpRunCheck = Not Value1.EndsWith(Value2)
                Case Else
                    Throw New ApplicationException("Nicht unterstützter Zeichenkettenoperator" & StringOperator.ToString)
            End Select

            Dim tmpResult As String = ""
            If tmpRunCheck Then tmpResult = "True" Else tmpResult = "False"

            Return tmpResult
        End Function

        ''' <summary>
        ''' Both operand types are Object, and all six text operators share one signature name and
        ''' Priority OwnOperator; they differ only in sign and executor.
        ''' </summary>
        Private Function StringFunction2ParamFunctionDefinition(StringOperator As DefaultFunction) As clsFunction
            Dim NewFunction As clsFunction = Nothing

            Dim StringParams As New List(Of Type)
            With StringParams
                .Add(GetType(Object))
                .Add(GetType(Object))
            End With
            Dim FPString As New clsFunctionParameterSignature("String2ParamFunctions", StringParams, GetType(Boolean))

            Dim Params As New List(Of clsFunctionParameterSignature)
            With Params
                .Add(FPString)
            End With

            Select Case StringOperator
                Case DefaultFunction.Contains
                    ' Multi-word signs such as enthält nicht contain shorter signs such as
                    ' enthält; TermFunctions settles that by taking the longest sign.
                    NewFunction = New clsFunction("enthält", True, "Enthält - Funktion für String-Zeichenketten", Priority.OwnOperator, Params, AddressOf ContainsExecutor)
                Case DefaultFunction.ContainsNot
                    NewFunction = New clsFunction("enthält nicht", True, "Enthält-nicht - Funktion für String-Zeichenketten", Priority.OwnOperator, Params, AddressOf ContainsNotExecutor)
                Case DefaultFunction.StartsWith
                    NewFunction = New clsFunction("beginnt mit", True, "beginnt mit - Funktion für String-Zeichenketten", Priority.OwnOperator, Params, AddressOf StartsWithExecutor)
                Case DefaultFunction.StartsNotWith
                    NewFunction = New clsFunction("beginnt nicht mit", True, "beginnt nicht mit -Funktion für String-Zeichenketten", Priority.OwnOperator, Params, AddressOf StartsNotWithExecutor)
                Case DefaultFunction.EndsWith
                    NewFunction = New clsFunction("endet mit", True, "endet mit - Funktion für String-Zeichenketten", Priority.OwnOperator, Params, AddressOf EndsWithExecutor)
                Case DefaultFunction.EndsNotWith
                    NewFunction = New clsFunction("endet nicht mit", True, "endet nicht mit - Funktion für String-Zeichenketten", Priority.OwnOperator, Params, AddressOf EndsNotWithExecutor)
                Case Else
                    Throw New ApplicationException("Nicht unterstützte Stringfunktion " & StringOperator.ToString)
            End Select

            Return NewFunction
        End Function

        ''' <summary>
        ''' GetComparisionValues picks one comparison kind for both operands, and the operator is
        ''' applied to that kind only. Example: 10 &gt; 9 compares as numbers and gives True, while
        ''' 10 &gt; abc compares as text, character by character.
        ''' </summary>
        Private Function ComparisonExecutor(ComparisionOperator As DefaultFunction, Params As List(Of String)) As String
            Dim tmpRunCheck As Boolean = False  'Bedingung ist LEER-FALSCH oder einfach nicht gesetzt

            If Params Is Nothing OrElse Not Params.Count = 2 Then Throw New ApplicationException("Die Anzahl der Parameter für den Aufruf der Vergleichsfunktion ist falsch. Es müssen genau zwei Parameter übergeben werden!")

            Dim tmpValues As GetComparisionValuesResult = GetComparisionValues(Params)

            Select Case ComparisionOperator
                Case DefaultFunction.IsOp
                    Select Case tmpValues.BasicType
                        Case ComparisonValuesBasicType.Numbers
                            If tmpValues.NumberValue1 = tmpValues.NumberValue2 Then tmpRunCheck = True
                        Case ComparisonValuesBasicType.DateTime
                            If tmpValues.DateTimeValue1 = tmpValues.DateTimeValue2 Then tmpRunCheck = True
                        Case ComparisonValuesBasicType.Strings
                            If tmpValues.StringValue1 = tmpValues.StringValue2 Then tmpRunCheck = True
                    End Select
                Case DefaultFunction.IsNotOp
                    Select Case tmpValues.BasicType
                        Case ComparisonValuesBasicType.Numbers
                            If Not tmpValues.NumberValue1 = tmpValues.NumberValue2 Then tmpRunCheck = True
                        Case ComparisonValuesBasicType.DateTime
                            If Not tmpValues.DateTimeValue1 = tmpValues.DateTimeValue2 Then tmpRunCheck = True
                        Case ComparisonValuesBasicType.Strings
                            If Not tmpValues.StringValue1 = tmpValues.StringValue2 Then tmpRunCheck = True
                    End Select
                Case DefaultFunction.IsGreaterThanOp
                    Select Case tmpValues.BasicType
                        Case ComparisonValuesBasicType.Numbers
                            If tmpValues.NumberValue1 > tmpValues.NumberValue2 Then tmpRunCheck = True
                        Case ComparisonValuesBasicType.DateTime
                            If tmpValues.DateTimeValue1 > tmpValues.DateTimeValue2 Then tmpRunCheck = True
                        Case ComparisonValuesBasicType.Strings
                            If tmpValues.StringValue1 > tmpValues.StringValue2 Then tmpRunCheck = True
                    End Select
                Case DefaultFunction.ISGreaterEqualThanOP
                    Select Case tmpValues.BasicType
                        Case ComparisonValuesBasicType.Numbers
                            If tmpValues.NumberValue1 >= tmpValues.NumberValue2 Then tmpRunCheck = True
                        Case ComparisonValuesBasicType.DateTime
                            If tmpValues.DateTimeValue1 >= tmpValues.DateTimeValue2 Then tmpRunCheck = True
                        Case ComparisonValuesBasicType.Strings
                            If tmpValues.StringValue1 >= tmpValues.StringValue2 Then tmpRunCheck = True
                    End Select
                Case DefaultFunction.IsLittlerThanOP
                    Select Case tmpValues.BasicType
                        Case ComparisonValuesBasicType.Numbers
                            If tmpValues.NumberValue1 < tmpValues.NumberValue2 Then tmpRunCheck = True
                        Case ComparisonValuesBasicType.DateTime
                            If tmpValues.DateTimeValue1 < tmpValues.DateTimeValue2 Then tmpRunCheck = True
                        Case ComparisonValuesBasicType.Strings
                            If tmpValues.StringValue1 < tmpValues.StringValue2 Then tmpRunCheck = True
                    End Select
                Case DefaultFunction.IsLittlerEqualThanOP
                    Select Case tmpValues.BasicType
                        Case ComparisonValuesBasicType.Numbers
                            If tmpValues.NumberValue1 <= tmpValues.NumberValue2 Then tmpRunCheck = True
                        Case ComparisonValuesBasicType.DateTime
                            If tmpValues.DateTimeValue1 <= tmpValues.DateTimeValue2 Then tmpRunCheck = True
                        Case ComparisonValuesBasicType.Strings
                            If tmpValues.StringValue1 <= tmpValues.StringValue2 Then tmpRunCheck = True
                    End Select
                Case Else
                    Throw New ApplicationException("Nicht unterstützter Vergleichsoperator" & ComparisionOperator.ToString)
            End Select

            Dim tmpResult As String = ""
            If tmpRunCheck Then tmpResult = "True" Else tmpResult = "False"

            Return tmpResult
        End Function

        ''' <summary>
        ''' All six comparison operators share one Object, Object signature and Priority
        ''' OwnOperator, so they bind after arithmetic and before und. Example: 1 + 1 = 2 und 3 &gt;
        ''' 2 evaluates + first, then &gt; and = (on a tie the later-registered function goes
        ''' first), then und, giving True.
        ''' </summary>
        Private Function ComparisonFunctionDefinition(ComparisionOperator As DefaultFunction) As clsFunction
            Dim NewFunction As clsFunction = Nothing

            Dim StringParams As New List(Of Type)
            With StringParams
                .Add(GetType(Object))
                .Add(GetType(Object))
            End With
            Dim FPString As New clsFunctionParameterSignature("AllComparisonOperators", StringParams, GetType(Boolean))

            Dim Params As New List(Of clsFunctionParameterSignature)
            With Params
                .Add(FPString)
            End With

            Select Case ComparisionOperator
                Case DefaultFunction.IsOp
                    NewFunction = New clsFunction("=", True, "Ist-Gleich-Funktion für unterschiedliche Datentypen", Priority.OwnOperator, Params, AddressOf IsExecutor)
                Case DefaultFunction.IsNotOp
                    NewFunction = New clsFunction("<>", True, "Ist-Nicht-Gleich-Funktion für unterschiedliche Datentypen", Priority.OwnOperator, Params, AddressOf IsNotExecutor)
                Case DefaultFunction.IsGreaterThanOp
                    NewFunction = New clsFunction(">", True, "Ist-Größer als OP für unterschiedliche Datentypen", Priority.OwnOperator, Params, AddressOf IsGreaterThanExecutor)
                Case DefaultFunction.ISGreaterEqualThanOP
                    NewFunction = New clsFunction(">=", True, "Ist-Größer oder gleich als OP für unterschiedliche Datentypen", Priority.OwnOperator, Params, AddressOf IsGreaterEqualThanExecutor)
                Case DefaultFunction.IsLittlerThanOP
                    NewFunction = New clsFunction("<", True, "Ist kleiner als OP für unterschiedliche Datentypen", Priority.OwnOperator, Params, AddressOf IsLittlerThanExecutor)
                Case DefaultFunction.IsLittlerEqualThanOP
                    NewFunction = New clsFunction("<=", True, "Ist kleiner oder gleich als OP für unterschiedliche Datentypen", Priority.OwnOperator, Params, AddressOf IsLittlerEqualThanExecutor)
                Case Else
                    Throw New ApplicationException("Nicht unterstützter Vergleichsoperator" & ComparisionOperator.ToString)
            End Select

            Return NewFunction
        End Function

        ''' <summary>
        ''' Each operand is tried as a Decimal under the current culture first, then as a DateTime,
        ''' so text that is a number is never a date. Numbers are used only if both operands are
        ''' numbers, dates only if both are dates; otherwise two Boolean texts compare as 1 and 0,
        ''' and anything else as the untouched strings. Example: 5 and 05 are equal as numbers, but
        ''' 5 and "5" compare as text, because the quotes stop the number parse.
        ''' </summary>
        Private Function GetComparisionValues(Params As List(Of String)) As GetComparisionValuesResult
            'Testen, ob numerische Werte, Datumswerte oder Stringwerte vorliegen
            Dim BasicType As ComparisonValuesBasicType = ComparisonValuesBasicType.Strings
            Dim Value1 As String = ""
            Dim Value2 As String = ""
            Dim StringValue1 As String = ""
            Dim StringValue2 As String = ""
            Dim NumberValue1 As Decimal = Nothing
            Dim NumberValue2 As Decimal = Nothing
            Dim DateTimeValue1 As DateTime = Nothing
            Dim DateTimeValue2 As DateTime = Nothing
            Dim IsValidInput As Boolean = True

            If Params Is Nothing OrElse Not Params.Count = 2 Then IsValidInput = False

            If IsValidInput Then
                Value1 = Params.Item(0)
                ' A Nothing operand counts as an empty string, which is neither a number nor a
                ' date.
                If Value1 Is Nothing Then Value1 = ""

                Value2 = Params.Item(1)
                If Value2 Is Nothing Then Value2 = ""

                Dim IsNumeric1 As Boolean = False
                Dim IsNumeric2 As Boolean = False
                Dim IsDate1 As Boolean = False
                Dim IsDate2 As Boolean = False

                Dim tmpNumberValue1 As Decimal = Nothing
                Dim tmpNumberValue2 As Decimal = Nothing
                Dim tmpDateTimeValue1 As DateTime = Nothing
                Dim tmpDateTimeValue2 As DateTime = Nothing

                If Not Value1 = "" Then
                    If Decimal.TryParse(Value1, Globalization.NumberStyles.Float, Globalization.CultureInfo.CurrentCulture, tmpNumberValue1) Then
                        IsNumeric1 = True
                    ElseIf DateTime.TryParse(Value1, tmpDateTimeValue1) Then
                        IsDate1 = True
                    End If
                End If

                If Not Value2 = "" Then
                    If Decimal.TryParse(Value2, Globalization.NumberStyles.Float, Globalization.CultureInfo.CurrentCulture, tmpNumberValue2) Then
                        IsNumeric2 = True
                    ElseIf DateTime.TryParse(Value2, tmpDateTimeValue2) Then
                        IsDate2 = True
                    End If
                End If

                Dim IsProcessed As Boolean = False
                If IsNumeric1 And IsNumeric2 Then
                    IsProcessed = True
                    BasicType = ComparisonValuesBasicType.Numbers
                    NumberValue1 = tmpNumberValue1
                    NumberValue2 = tmpNumberValue2
                End If

                If IsDate1 And IsDate2 Then
                    IsProcessed = True
                    BasicType = ComparisonValuesBasicType.DateTime
                    DateTimeValue1 = tmpDateTimeValue1
                    DateTimeValue2 = tmpDateTimeValue2
                End If

                ' Boolean texts compare as numbers, so true = TRUE holds and true > false holds,
                ' True being 1 and False 0.
                If Not IsProcessed Then
                    Dim tmp1 As Integer? = GetBooleanValueAsNumber(Value1)
                    Dim tmp2 As Integer? = GetBooleanValueAsNumber(Value2)
                    If tmp1.HasValue AndAlso tmp2.HasValue Then
                        IsProcessed = True
                        BasicType = ComparisonValuesBasicType.Numbers
                        NumberValue1 = tmp1.Value
                        NumberValue2 = tmp2.Value
                    End If
                End If

                ' Strings are compared as given, including quotes, case and surrounding spaces.
                If Not IsProcessed Then
                    BasicType = ComparisonValuesBasicType.Strings
                    StringValue1 = Value1
                    StringValue2 = Value2
                End If
            End If

            Return New GetComparisionValuesResult With {.BasicType = BasicType,
                                                        .StringValue1 = StringValue1,
                                                        .StringValue2 = StringValue2,
                                                        .NumberValue1 = NumberValue1,
                                                        .NumberValue2 = NumberValue2,
                                                        .DateTimeValue1 = DateTimeValue1,
                                                        .DateTimeValue2 = DateTimeValue2}
        End Function

        ''' <summary>
        ''' Trims and ignores case; any text other than true or false gives Nothing.
        ''' </summary>
        Private Function GetBooleanValueAsNumber(Value As String) As Integer?
            Dim Result As Integer? = Nothing
            Dim StringValue As String = Value.Trim.ToUpper

            Select Case StringValue
                Case "TRUE"
                    Result = 1
                Case "FALSE"
                    Result = 0
            End Select

            Return Result
        End Function

        ''' <summary>
        ''' Normalizes an operand for the text, Boolean and emptiness functions: Nothing becomes
        ''' empty, outer spaces are trimmed, one leading and one trailing quote are dropped, and the
        ''' rest is lowercased. Spaces inside the quotes are kept, so a quoted " a " keeps its inner
        ''' spaces.
        ''' </summary>
        Private Function EqualizeString(Value As String) As String
            If Value Is Nothing Then Value = ""
            Value = Value.Trim
            If Value.StartsWith(Chr(34)) Then Value = Value.Substring(1, Value.Length - 1)
            If Value.EndsWith(Chr(34)) Then Value = Value.Substring(0, Value.Length - 1)
            Value = Value.ToLower
            Return Value
        End Function

#Region "IDisposable"

        ' IDisposable
        Protected Overridable Sub Dispose(ByVal disposing As Boolean)
            ' The creator holds nothing to release, so Dispose only records that it ran.
            If Not _DisposedValue AndAlso disposing Then
            End If

            _DisposedValue = True
        End Sub

#End Region

#End Region
#Region "IDisposable"
        ''' <summary>
        ''' Lets the parser's constructor use the creator in a Using block.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub
#End Region

    End Class 'clsFormulaParserDefaultFunctionsCreator

    ''' <summary>
    ''' One step of the rewriting: Originalterm is the full text that the indices refer to, Term the
    ''' part currently worked on, SubTerm the piece chosen from it, StartIndex and EndIndex that
    ''' piece's inclusive position in Originalterm, and the parameter texts the operands SolveTerm
    ''' found.
    ''' </summary>
    Private Class clsTerm

#Region "Konstruktoren / Destruktoren"

        Friend Sub New(OriginalTerm As String,
                       Term As String,
                       SubTerm As String,
                       StartIndex As Integer,
                       EndIndex As Integer,
                       LeftParameters As String,
                       RightParameters As String)
            ' Both indices are -1 or neither is; -1 marks a term not located in its Originalterm,
            ' whose searches then start at offset 0 through the Math.Max calls in GetBracketTerm
            ' and SolveTerm.
            If StartIndex = -1 And Not EndIndex = -1 Then
                Throw New ArgumentException("Endindex falsch: -1 erwartet")
            End If

            If Not StartIndex = -1 And EndIndex = -1 Then
                Throw New ArgumentException("Startindex falsch: -1 erwartet")
            End If

            _OriginalTerm = OriginalTerm
            _Term = Term
            _SubTerm = SubTerm
            _StartIndex = StartIndex
            _EndIndex = EndIndex
            _LeftParameters = LeftParameters
            _RightParameters = RightParameters
        End Sub

#End Region

#Region "Properties"

        Friend ReadOnly Property Originalterm As String
            Get
                Return _OriginalTerm
            End Get
        End Property
        Private _OriginalTerm As String = ""


        ''' <summary>
        ''' Writable because InternalParse replaces it with the cleaned SubTerm right after copying
        ''' a term.
        ''' </summary>
        Friend Property Term As String
            Get
                Return _Term
            End Get
            Set(ByVal value As String)
                _Term = value
            End Set
        End Property
        Private _Term As String = ""


        Friend ReadOnly Property SubTerm As String
            Get
                Return _SubTerm
            End Get
        End Property
        Private _SubTerm As String = ""


        Friend ReadOnly Property StartIndex As Integer
            Get
                Return _StartIndex
            End Get
        End Property
        Private _StartIndex As Integer = -1


        Friend ReadOnly Property EndIndex As Integer
            Get
                Return _EndIndex
            End Get
        End Property
        Private _EndIndex As Integer = -1


        Friend ReadOnly Property LeftParameters As String
            Get
                Return _LeftParameters
            End Get
        End Property
        Private _LeftParameters As String = ""


        Friend ReadOnly Property RightParameters As String
            Get
                Return _RightParameters
            End Get
        End Property
        Private _RightParameters As String = ""

#End Region

#Region "Methoden"

        ''' <summary>
        ''' Keeps the indices and operands of the chosen piece but not SubTerm: InternalParse uses
        ''' the copy as the next term and sets its Term from the old SubTerm, so the copy's position
        ''' is that of the piece.
        ''' </summary>
        Friend Function Copy() As clsTerm
            Return New clsTerm(_OriginalTerm, _Term, "", _StartIndex, _EndIndex, LeftParameters, RightParameters)
        End Function


#End Region

    End Class

    ''' <summary>
    ''' One operand found by GetParam: inclusive start and end in the scanned string, both -1 when
    ''' nothing was found, and the trimmed value.
    ''' </summary>
    Private Structure GetParamResult
        Dim StartIndex As Integer
        Dim EndIndex As Integer
        Dim Value As String
    End Structure

    ''' <summary>
    ''' Only the pair of fields that matches BasicType is filled; the others keep their default
    ''' values.
    ''' </summary>
    Private Structure GetComparisionValuesResult
        Dim BasicType As ComparisonValuesBasicType
        Dim StringValue1 As String
        Dim StringValue2 As String
        Dim NumberValue1 As Decimal
        Dim NumberValue2 As Decimal
        Dim DateTimeValue1 As DateTime
        Dim DateTimeValue2 As DateTime
    End Structure

#End Region

#Region "Properties"

    ''' <summary>
    ''' Raised only from InternalParse; the parser reads nothing back from the argument, so handlers
    ''' serve tracing only.
    ''' </summary>
    Public Event Parsing As ParsingEventHandler

    ''' <summary>
    ''' Returns the internal list itself, not a copy, so changes made through it affect later
    ''' parsing and Dispose.
    ''' </summary>
    Public ReadOnly Property Functions As List(Of clsFunction)
        Get
            Return _Functions
        End Get
    End Property


    ''' <summary>
    ''' Set by ValidateTerm when any character lies inside quotes; ReplaceQuotations and
    ''' SolveQuotations act only while it is True, which is why Parse validates before anything
    ''' else.
    ''' </summary>
    Private Property TermHasText As Boolean

    ''' <summary>
    ''' Created on first use with this parser; after Dispose it is not recreated, and since Dispose
    ''' clears the field the property then returns Nothing.
    ''' </summary>
    Public ReadOnly Property GetOperators As Global.quadaNia.GetOperators.clsGetOperators
        Get
            If Not _DisposedValue Then
                If _GetOperators Is Nothing Then _GetOperators = New Global.quadaNia.GetOperators.clsGetOperators(Me)
            End If
            Return _GetOperators
        End Get
    End Property

    ''' <summary>
    ''' Same lazy creation and Dispose behaviour as GetOperators.
    ''' </summary>
    Public ReadOnly Property FormulaValidator As clsFormulaValidator
        Get
            If Not _DisposedValue Then
                If _FormulaValidator Is Nothing Then _FormulaValidator = New clsFormulaValidator(Me)
            End If
            Return _FormulaValidator
        End Get
    End Property

#End Region

#Region "Konstruktor"

    Public Sub New(Functions As List(Of clsFunction))
        Me.New(Functions, Nothing)
    End Sub

    ''' <summary>
    ''' Caller functions come first, then the built-ins, which matters for ties in SolveTerm, where
    ''' a later function wins. The parser owns every function in its list, including those the
    ''' caller passed: Dispose calls Dispose on each.
    ''' </summary>
    Public Sub New(Functions As List(Of clsFunction), DefaultFunctions As List(Of DefaultFunction))
        _Functions = New List(Of clsFunction)
        If Functions IsNot Nothing AndAlso Functions.Count > 0 Then _Functions.AddRange(Functions)

        If DefaultFunctions IsNot Nothing AndAlso DefaultFunctions.Count > 0 Then
            ' The creator only builds the function objects, so it is disposed right after use.
            Using tmpCreator = New clsFormularParserDefaultFunctionsCreator
                _Functions.AddRange(tmpCreator.GetDefaultFunctions(DefaultFunctions))
            End Using
        End If

        ' _Functions was just created and can't be Nothing, so this throws exactly when neither
        ' list supplied a function.
        If _Functions Is Nothing OrElse _Functions.Count = 0 Then Throw New ArgumentException("Es wurden keine Funktionen geladen.")
        TermHasText = False
    End Sub

#End Region

#Region "Methoden"

    ''' <summary>
    ''' Validates, masks tripled quotes, then parses a root term spanning the whole text. An invalid
    ''' term throws before any function runs. Example: 1 + 2 * 3 gives 7, as traced in
    ''' InternalParse.
    ''' </summary>
    Public Function Parse(Term As String) As String
        'Validieren der Eingaben
        ValidateTerm(Term)

        'Anführungszeichen ersetzen, damit nicht für das Parsing verarbeitet
        Term = ReplaceQuotations(Term)

        ' ValidateTerm has already rejected a blank term, so EndIndex is at least 0 and the index
        ' check in the clsTerm constructor passes.
        Dim tmpRootTerm As New clsTerm(Term, Term, "", 0, Term.Length - 1, "", "")
        Dim tmpResult As String = InternalParse(0, tmpRootTerm)

        Return tmpResult
    End Function


    ''' <summary>
    ''' Matches ignoring case and outer spaces; no match and several matches both throw, so each
    ''' sign must be registered exactly once for this lookup.
    ''' </summary>
    Public Function GetFunctionBySign(OperatorSign As String) As clsFunction
        Dim tmpDefaultFunction As List(Of clsFunction) = (From CurrentFunction In _Functions
                                                          Where CurrentFunction.Sign.ToLower.Trim = OperatorSign.ToLower.Trim).ToList
        Dim tmpResult As clsFunction = Nothing

        If tmpDefaultFunction Is Nothing OrElse Not tmpDefaultFunction.Count = 1 Then Throw New ApplicationException("Zum Operator " & OperatorSign & " wurde nicht genau eine Funktion gefunden.")

        tmpResult = tmpDefaultFunction.Item(0)

        Return tmpResult
    End Function


    ''' <summary>
    ''' Besides its checks it records in TermHasText whether the term holds quoted text. The bracket
    ''' check compares only totals, so a term like ) ( passes here.
    ''' </summary>
    Public Sub ValidateTerm(Term As String)
        TermHasText = False
        Term = CleanTerm(Term)

        ' Blank after cleaning, spaces ignored: an empty term, spaces only, or only enclosing
        ' brackets such as ( ) all throw here.
        If Term.Replace(" ", "").Length = 0 Then Throw New ArgumentException("Der übergebene Term ist ungültig!")

        'Klammern
        Dim OpenBrackCount As Integer = 0
        Dim CloseBrackCount As Integer = 0
        Dim Position As Integer = 0
        Dim tmpText As String = ""
        Dim TextBegin As Boolean = False

        'In der Text-String kann dreifache Anführungszeichen für Text vorkommen. Diese müssen vorher ausmerzen aus dem String!
        tmpText = Term.Replace("""""""", "")

        ' A quote toggles text mode, so brackets inside quoted text are not counted.
        For Position = 0 To tmpText.Length - 1
            Dim CurrentChar As String = tmpText.Substring(Position, 1)

            If CurrentChar = """" Then
                TextBegin = Not TextBegin
            End If

            Select Case TextBegin
                Case True
                    TermHasText = True
                Case False
                    Select Case CurrentChar
                        Case "("
                            OpenBrackCount += 1
                        Case ")"
                            CloseBrackCount += 1
                    End Select
            End Select
        Next

        ' An odd number of quotes, after tripled ones are removed, leaves text mode on at the end
        ' of the scan.
        If TextBegin Then Throw New ArgumentException("Die Anzahl der Anführungszeichen ist falsch. Evtl. wurden öffnende oder schließende Anführungszeichen vergessen. " & Chr(13) & Chr(10) & "Anführungszeichen innerhalb von Textkonstanten müssen ebenfalls in Anführungszeichen gesetzt werden.")

        If Not OpenBrackCount = CloseBrackCount Then Throw New ApplicationException("Anzahl der öffnenden und schließenden Klammern stimmt nicht überein." & Chr(13) & Chr(10) & "Es gibt " & OpenBrackCount.ToString & " offene Klammern, die noch geschlossen werden müssen und " & Chr(13) & Chr(10) & CloseBrackCount.ToString & " geschlossene Klammern, die nicht geöffnet wurden.")

    End Sub

    ''' <summary>
    ''' Example: 1 + 2 * 3 has no brackets; SolveTerm picks 2 * 3 at indices 4 to 8, CalcTerm gives
    ''' 6, InsertValueToTerm gives 1 + 6, and since a sign remains the method calls itself on that
    ''' text and returns 7.
    ''' </summary>
    Private Function InternalParse(ParsingDepth As Decimal, Term As clsTerm) As String
        Dim tmpResult As String = ""

        RaiseEvent Parsing(Me, New clsParsingEventArg("Eintritt Internal-Parse", ParsingDepth, Term.Originalterm, "", ""))

        ' Masks tripled quotes again on each level; text already masked has none left, so
        ' repeating this changes nothing.
        Term.Term = ReplaceQuotations(Term.Term)

        Dim HasBracket As Boolean = True

        ' Each pass narrows Term to the inside of the first bracket pair that holds a function,
        ' keeping indices into Originalterm. Example: 2 * (1 + (3 * 4)) narrows to 1 + (3 * 4) at
        ' 5 to 15, then to 3 * 4 at 10 to 14; the loop stops when GetBracketTerm returns Nothing.
        Do While HasBracket
            HasBracket = False
            ' Depth is a Decimal so the 0.1 steps stay exact: a call at 0 reports 0.1 for a single
            ' bracket pass, 0.2 before SolveTerm and 0.3 before CalcTerm, and the recursive call
            ' then starts one whole level higher at 1.3.
            ParsingDepth += 0.1D
            RaiseEvent Parsing(Me, New clsParsingEventArg("Versuch auflösen Klammerausdruck", ParsingDepth, Term.Originalterm, Term.Term, ""))
            Dim tmpTermBracket As clsTerm = GetBracketTerm(Term)
            If tmpTermBracket IsNot Nothing Then
                RaiseEvent Parsing(Me, New clsParsingEventArg("Ergebnis auflösen Klammerausdruck", ParsingDepth, Term.Originalterm, tmpTermBracket.Term, tmpTermBracket.SubTerm))
                Term = tmpTermBracket.Copy
                Term.Term = CleanTerm(tmpTermBracket.SubTerm)
                HasBracket = True
            Else
                RaiseEvent Parsing(Me, New clsParsingEventArg("Ergebnis auflösen Klammerausdruck", ParsingDepth, Term.Originalterm, Term.Term, "Ausdruck enthält keine weiteren Klammerebenen mehr!"))
            End If
        Loop

        ParsingDepth += 0.1D
        RaiseEvent Parsing(Me, New clsParsingEventArg("Ermitteln Termteil mit höchster Priorität", ParsingDepth, Term.Originalterm, Term.Term, ""))
        ' SolveTerm picks one operation inside the narrowed term; its SubTerm, located in
        ' Originalterm, becomes the term CalcTerm evaluates.
        Dim tmpTermSub As clsTerm = SolveTerm(Term)
        If tmpTermSub IsNot Nothing Then
            RaiseEvent Parsing(Me, New clsParsingEventArg("Ergebnis ermitteln Termteil mit höchster Priorität", ParsingDepth, Term.Originalterm, tmpTermSub.Term, tmpTermSub.SubTerm))
            Term = tmpTermSub.Copy
            Term.Term = CleanTerm(tmpTermSub.SubTerm)
        Else
            ' A term without any function that is one value, its brackets aside, is that value:
            ' ((2)) gives 2, while 5 6 stays an error in CalcTerm.
            Dim tmpValue As String = Term.Term.Trim(" "c, "("c, ")"c)
            If TermFunctions(tmpValue).Count = 0 AndAlso tmpValue.IndexOfAny({" "c, "("c, ")"c}) = -1 Then Return SolveQuotations(tmpValue)
        End If

        ParsingDepth += 0.1D
        RaiseEvent Parsing(Me, New clsParsingEventArg("Berechne Teilterm", ParsingDepth, Term.Originalterm, Term.Term, ""))
        ' Evaluates through the chosen function's executor; any error from it arrives here as an
        ' ApplicationException.
        Dim tmpTermSolved As String = CalcTerm(Term)

        If Not tmpTermSolved = "" Then
            RaiseEvent Parsing(Me, New clsParsingEventArg("Ergebnis Berechnung Teilterm", ParsingDepth, Term.Originalterm, Term.Term, tmpTermSolved))
            'Neues Term zur Analyse ohne Anführungszeichen 
            Dim tmpNewTerm As String = Term.Originalterm

            '0.1 tmpTermSolved in den Term einsetzen!
            tmpNewTerm = InsertValueToTerm(Term.Originalterm, tmpTermSolved, Term.StartIndex, Term.EndIndex)
            ' The splice works on the full Originalterm, so outer brackets and the rest of the
            ' formula stay. Example: 3 * 4 at 10 to 14 in 2 * (1 + (3 * 4)) gives 2 * (1 + 12),
            ' the value's own bracket pair removed.
            RaiseEvent Parsing(Me, New clsParsingEventArg("Einsetzen Ergebnis Berechnung Teilterm in Eingangsterm der Rekursion", ParsingDepth, Term.Originalterm, Term.Term, tmpNewTerm))
            'Haben wir jetzt noch Funktionen im String? Wenn ja, dann rekursiv auflösen
            Dim tmpBackThroughFunctions As List(Of clsFunction) = TermFunctions(tmpNewTerm)

            ' No sign left means the rewritten text is the value itself, such as 26 or a quoted
            ' text; otherwise the whole rewritten formula is parsed again from the top.
            If tmpBackThroughFunctions Is Nothing OrElse tmpBackThroughFunctions.Count < 1 Then
                'kein Ergebnis -> raus
                tmpResult = tmpNewTerm
            Else
                tmpNewTerm = CleanTerm(tmpNewTerm)
                ' Indices -1 mark the new term as not located in any larger text, so its searches
                ' start at 0.
                Term = New clsTerm(tmpNewTerm, tmpNewTerm, "", -1, -1, "", "")
                tmpResult = InternalParse(ParsingDepth + 1, Term)
            End If
        Else
            ' An empty executor result, as from not on a non-Boolean value, leaves nothing to
            ' insert; the method then returns an empty string.
            RaiseEvent Parsing(Me, New clsParsingEventArg("Ergebnis Berechnung Teilterm", ParsingDepth, Term.Originalterm, Term.Term, "Kein Ergebnis"))
        End If

        ' Restores the masked tripled quotes in the text this level returns.
        tmpResult = SolveQuotations(tmpResult)

        Return tmpResult
    End Function

    ''' <summary>
    ''' Repeatedly strips outer spaces and an outer bracket pair, the pair only when the text
    ''' between holds no other bracket outside quotes, so (1) + (2) keeps both its pairs. Example: "
    ''' (1 + 2) " becomes 1 + 2, while ((1 + 2)) stays as it is because its inside holds brackets.
    ''' </summary>
    Private Function CleanTerm(Term As String) As String
        Dim tmpTerm As String = Term
        Dim MustSearch As Boolean = True

        Do While MustSearch
            MustSearch = False

            If tmpTerm.Length > 0 Then
                Dim FirstChar As String = tmpTerm.Substring(0, 1)
                Dim LastChar As String = tmpTerm.Substring(tmpTerm.Length - 1, 1)
                Dim CurrentTerm As String = If(tmpTerm.Length > 1, tmpTerm.Substring(1, tmpTerm.Length - 2), "")
                ' SimplfyTerm blanks quoted text, so brackets inside quotes don't block the
                ' stripping.
                Dim OperatorlessTerm As String = SimplfyTerm(CurrentTerm)
                Dim OpenBracketCount As Integer = (From CurrentChar As String In OperatorlessTerm
                                                   Where CurrentChar = "(").Count
                Dim CloseBracketCount As Integer = (From CurrentChar As String In OperatorlessTerm
                                                    Where CurrentChar = ")").Count


                Dim CleanFirstChar As Boolean = False
                Dim CleanLastChar As Boolean = False

                'Hat der Term ganz vorne und/oder ganz hinten eine Klammer?
                If FirstChar = " " Then CleanFirstChar = True
                If FirstChar = "(" And LastChar = ")" And Not OperatorlessTerm.Contains("(") And Not OperatorlessTerm.Contains(")") Then CleanFirstChar = True

                If LastChar = " " Then CleanLastChar = True
                If FirstChar = "(" And LastChar = ")" And Not OperatorlessTerm.Contains("(") And Not OperatorlessTerm.Contains(")") Then CleanLastChar = True

                If CleanFirstChar Then
                    tmpTerm = tmpTerm.Substring(1, tmpTerm.Length - 1)
                    MustSearch = True
                End If

                If CleanLastChar Then
                    tmpTerm = tmpTerm.Substring(0, tmpTerm.Length - 1)
                    MustSearch = True
                End If
            End If
        Loop

        Return tmpTerm
    End Function

    ''' <summary>
    ''' Scans for the first top-level bracket pair outside quotes. Its cleaned inside is returned as
    ''' SubTerm only if it holds a function; for an inside such as 10; 2 or 5 the result is Nothing,
    ''' and later pairs in the term are not looked at.
    ''' </summary>
    Private Function GetBracketTerm(Term As clsTerm) As clsTerm
        Dim TermBracket As clsTerm = Nothing
        Dim OpenBracketCount As Integer = 0
        Dim OpenBracketFounded As Boolean = False
        Dim FirstBracketBegin As Integer = -1
        Dim FirstBracketEnd As Integer = -1
        Dim TextBegin As Boolean = False

        For ActualPosition = 0 To Term.Term.Length - 1
            Dim CurrentChar As String = Term.Term.Substring(ActualPosition, 1)

            If CurrentChar = """" Then
                TextBegin = Not TextBegin
            End If

            If Not TextBegin Then
                If CurrentChar = "(" Then
                    OpenBracketCount += 1
                    If OpenBracketFounded = False Then
                        OpenBracketFounded = True
                        FirstBracketBegin = ActualPosition
                    End If
                End If

                If CurrentChar = ")" Then OpenBracketCount -= 1

                If OpenBracketFounded And OpenBracketCount = 0 Then
                    'Funktion gegen Ende gefunden!
                    FirstBracketEnd = ActualPosition
                    Exit For
                End If
            End If
        Next

        If Not FirstBracketBegin = -1 And Not FirstBracketEnd = -1 Then
            ' Only the inside of the pair, without its own brackets.
            Dim tmpSubTerm As String = Term.Term.Substring(FirstBracketBegin + 1, FirstBracketEnd - FirstBracketBegin - 1)
            tmpSubTerm = CleanTerm(tmpSubTerm)

            Dim tmpFunctions As List(Of clsFunction) = TermFunctions(tmpSubTerm)
            If tmpFunctions IsNot Nothing AndAlso tmpFunctions.Count > 0 Then
                ' The inside is searched in Originalterm from the term's own offset plus the
                ' bracket position, so an identical text earlier in the formula isn't matched.
                ' Example: in 2 * (3 + 4) the search for 3 + 4 starts at 0 + 4 + 1 = 5 and finds
                ' it at 5, so it ends at 9.
                Dim FirstIndex As Integer = Term.Originalterm.IndexOf(tmpSubTerm, Math.Max(Term.StartIndex, 0) + FirstBracketBegin + 1)
                Dim LastIndex As Integer = FirstIndex + tmpSubTerm.Length - 1
                TermBracket = New clsTerm(Term.Originalterm, Term.Term, tmpSubTerm, FirstIndex, LastIndex, "", "")
            End If

        End If

        Return TermBracket
    End Function

    ''' <summary>
    ''' Chooses the one operation to evaluate next in Term and returns it, with its operands, as
    ''' SubTerm. A sign counts only between spaces, the start of the term counting as one. The smallest
    ''' Priority value wins. On a tie, the later function in the Functions list replaces the earlier
    ''' one. The exception is a function already chosen, which is never replaced by an operator of
    ''' equal priority.
    ''' </summary>
    Private Function SolveTerm(Term As clsTerm) As clsTerm
        Dim tmpLatestTerm As clsTerm = Nothing

        'Termteil, der am weitesten links unten auftaucht,
        Dim tmpWorkingString As String = SimplfyTerm(Term.Term)
        ' Candidates keep their order in _Functions, which the tie rule below depends on.
        Dim tmpFunctions As List(Of clsFunction) = (From CurrentFunction In _Functions
                                                    Where (" " & tmpWorkingString).Contains(" " & CurrentFunction.Sign.ToUpper & " ")).ToList
        Dim tmpFunctionsDeterminated As clsFunction = Nothing
        Dim CurrentFunctionStartIndex As Integer = -1
        Dim CurrentFunctionEndIndex As Integer = -1
        Dim DeterminateFunctionSign As String = ""

        For Each CurrentFunction In tmpFunctions
            Dim ActualIndex As Integer = -1
            ' Because the searched text is prefixed with one space, the index of the space-wrapped
            ' sign equals the sign's own index in tmpWorkingString, and SimplfyTerm keeps the
            ' length, so it is also the index in Term.Term. Example: in 1 + 2 the search in " 1 +
            ' 2" finds " + " at 2, where + sits.
            ActualIndex = (" " & tmpWorkingString).IndexOf(" " & CurrentFunction.Sign.ToUpper & " ")

            If Not ActualIndex = -1 Then
                Dim CurrentFunctionIsRichtigeFunktion As Boolean = True

                'Besonderheit Plus/Minus: Diese funktionieren nur am Anfang (nach einem Sterre oder einem Klammerbeginn als vorangehendes Operatorzeichen)
                If CurrentFunction.Sign = "+" Or CurrentFunction.Sign = "-" Then
                    If Not tmpWorkingString.Substring(ActualIndex, 1) = "" Then
                        If ActualIndex > 1 Then
                            If tmpWorkingString.Substring(ActualIndex - 1, 1) = "" Then CurrentFunctionIsRichtigeFunktion = False
                        End If
                    End If
                End If

                If CurrentFunctionIsRichtigeFunktion Then
                    If tmpFunctionsDeterminated IsNot Nothing Then
                        'Test, ob die neu gefundene Funktionen eine höhere Priorität hat als die bisher gefundene
                        If tmpFunctionsDeterminated.Priority < CurrentFunction.Priority Then
                            CurrentFunctionIsRichtigeFunktion = False
                        End If

                        'Sonderfall: Die Priority ist gleich und einmal handelt es sich um einen Operator und einmal um eine Funktion
                        'In diesem Fall hat die Funktion immer den Vorzug vor dem Operator
                        If tmpFunctionsDeterminated.Priority = CurrentFunction.Priority Then
                            If Not tmpFunctionsDeterminated.IsOperator And CurrentFunction.IsOperator Then CurrentFunctionIsRichtigeFunktion = False
                        End If
                    End If
                End If

                If CurrentFunctionIsRichtigeFunktion Then
                    tmpFunctionsDeterminated = CurrentFunction
                    CurrentFunctionStartIndex = ActualIndex
                    ' The end index is inclusive: + at 2 ends at 2, enthält at 2 ends at 8.
                    CurrentFunctionEndIndex = ActualIndex + CurrentFunction.Sign.Length - 1
                End If
            End If
        Next

        If tmpFunctionsDeterminated IsNot Nothing Then
            Dim tmpParam3 As GetParamResult
            tmpParam3.StartIndex = -1
            tmpParam3.EndIndex = -1
            tmpParam3.Value = ""

            ' The chosen span grows from the sign to its operands. Example: in 1 + 2 * 3, * at 6
            ' takes 3 on the right, ending at 8, and 2 on the left, starting at 3, giving 2 * 3.
            Dim UsedStartIndex As Integer = CurrentFunctionStartIndex
            Dim UsedEndIndex As Integer = CurrentFunctionEndIndex

            'Suche nach den verwendeten Parametern!
            If tmpFunctionsDeterminated.OperatorExpectedParamPositions = clsFunction.OperatorExpectedParamPosition.LeftAndRight Or tmpFunctionsDeterminated.OperatorExpectedParamPositions = clsFunction.OperatorExpectedParamPosition.Right Then
                tmpParam3 = GetParam(Term.Term, CurrentFunctionStartIndex, CurrentFunctionEndIndex, ParameterBranch.Right, tmpFunctionsDeterminated.IsOperator)
                ' An empty operand, or one that never found its end, as with text still open at
                ' the end of the term, stops parsing with the sign and the term in the message.
                If tmpParam3.Value = "" Or tmpParam3.StartIndex = -1 Or tmpParam3.EndIndex = -1 Then Throw New ApplicationException("Fehler bei der Ermittlung des rechten Parameters der Funktion " & tmpFunctionsDeterminated.Sign & " im Term " & Term.Term)
                UsedEndIndex = tmpParam3.EndIndex
            End If

            Dim tmpParam2 As GetParamResult
            tmpParam2.EndIndex = -1
            tmpParam2.StartIndex = -1
            tmpParam2.Value = ""

            If tmpFunctionsDeterminated.OperatorExpectedParamPositions = clsFunction.OperatorExpectedParamPosition.LeftAndRight Then
                tmpParam2 = GetParam(Term.Term, CurrentFunctionStartIndex, CurrentFunctionEndIndex, ParameterBranch.Left, tmpFunctionsDeterminated.IsOperator)
                If tmpParam2.Value = "" Or tmpParam2.StartIndex = -1 Or tmpParam2.EndIndex = -1 Then Throw New ApplicationException("Fehler bei der Ermittlung des linken Parameters der Funktion " & tmpFunctionsDeterminated.Sign & " im Term " & Term.Term)
                UsedStartIndex = tmpParam2.StartIndex
            End If

            ' Runs from the left operand's first scanned character to the right one's last, so
            ' spaces picked up by GetParam are trimmed here.
            Dim FunctionAndUsedParams As String = Term.Term.Substring(UsedStartIndex, UsedEndIndex - UsedStartIndex + 1)
            FunctionAndUsedParams = FunctionAndUsedParams.Trim

            ' Located in Originalterm, ignoring case, from the term's own offset onwards. In 1 + 2
            ' * 3 the search for 2 * 3 starts at 3 and finds it at 4, so the piece runs from 4 to
            ' 8.
            Dim tmpIndex0 As Integer = Term.Originalterm.ToUpper.IndexOf(FunctionAndUsedParams.ToUpper, Math.Max(Term.StartIndex, 0) + UsedStartIndex)
            Dim tmpIndex1 As Integer = tmpIndex0 + FunctionAndUsedParams.Length - 1
            ' The operands are stored unevaluated; CalcTerm later splits the right one at
            ' semicolons.
            tmpLatestTerm = New clsTerm(Term.Originalterm, Term.Term, FunctionAndUsedParams, tmpIndex0, tmpIndex1, tmpParam2.Value, tmpParam3.Value)
        End If

        Return tmpLatestTerm
    End Function

    ''' <summary>
    ''' Reads one operand next to the sign, walking left or right one character at a time. A quote
    ''' toggles text mode, and separators inside text are ignored. Spaces right next to the sign are
    ''' skipped, and so is a bracket that opens the operand, as in (2) + 1. The operand ends at a separator or at the end of Term. It is trimmed and loses one
    ''' enclosing bracket pair. Example: left of * in 1 + 2 * 3 the walk stops at the space at 3,
    ''' giving 2 with StartIndex 3.
    ''' </summary>
    Private Function GetParam(Term As String, CurrentFunctionStartIndex As Integer, CurrentFunctionEndIndex As Integer, ParameterBranch As ParameterBranch, IsOperator As Boolean) As GetParamResult
        Dim tmpResult As New GetParamResult
        tmpResult.StartIndex = -1
        tmpResult.EndIndex = -1
        tmpResult.Value = ""

        Dim CurrentPosition As Integer = -1
        Dim LastPosition As Integer = -1
        Dim IncreaseDecreaseValue As Integer = 0
        Dim GetParamSeparatedChars() As String = New String() {}

        ' Left operands end at a bracket, a space or a semicolon, scanning from just left of the
        ' sign towards index 0.
        If ParameterBranch = clsFormulaParser.ParameterBranch.Left Then
            GetParamSeparatedChars = New String() {")", "(", " ", ";"}
            CurrentPosition = CurrentFunctionStartIndex - 1 'Direkt links davon beginnen
            LastPosition = 0
            IncreaseDecreaseValue = -1
        End If

        If ParameterBranch = clsFormulaParser.ParameterBranch.Right Then
            If IsOperator Then
                GetParamSeparatedChars = New String() {")", "(", " ", ";"}
            Else
                'Wenn es sich um eine Funktion handelt, kann aus Gründen der Rechenmethode nur eine Klammer (bzw. kein Leerzeichen erwartet werden!
                'Wenn die zur Funktion gehörige Klammer vor dem Anfang eines Parameters gesetzt wurde, bsp: rundung (100.000/3.14; 2) * 1000
                'Dann, und an dieser Stelle nur dann, kann ausnahmsweise auch ein Leerzeichen als Trennzeichen akzeptiert werden
                'bsp: runden (100.000/3.14; 2) * 1000 -> kann verstanden werden als: runden(100.000/3.14; 2)
                'Die erforderliche Klammerung zur Funktion runden wird hier entweder als richtig klammerung akzeptiert oder in Kauf genommen,
                'Dass später - folgend auf die Parameterermittlung der Funktion runden - auf Klammerfehler gerechnet wird
                GetParamSeparatedChars = New String() {")"}
            End If

            CurrentPosition = CurrentFunctionEndIndex + 1 'Direkt rechts davon beginnen
            LastPosition = Term.Length - 1
            IncreaseDecreaseValue = 1
        End If

        Dim UsedPosition As Integer = CurrentPosition
        Dim TextBegin As Boolean = False
        Dim ParamPart As String = ""
        Dim ParamChar As Integer = -1
        Dim SearchForParam As Boolean = True

        Do While SearchForParam
            Dim ActChar As String = Term.Substring(UsedPosition, 1)

            ' The quote toggles text mode before the character is added, so the quotes stay part
            ' of the operand.
            If ActChar = """" Then TextBegin = Not TextBegin

            If IncreaseDecreaseValue > 0 Then
                ParamPart += ActChar
            Else
                ParamPart = ActChar & ParamPart
            End If

            If Not TextBegin Then
                If GetParamSeparatedChars.Contains(ActChar) Or UsedPosition = LastPosition Then
                    If (ActChar = " " And ParamPart.Trim.Length = 0) Or ParamPart.Trim = If(IncreaseDecreaseValue > 0, "(", ")") Then
                        'Führende Leerzeichen und die Klammer, die den Parameter öffnet, sind kein Paramtertrennzeichen!
                    Else
                        ParamPart = ParamPart.Trim
                        'Ist ParamPart selber von ( ) begrenzt?
                        If ParamPart.StartsWith("(") And ParamPart.EndsWith(")") Then
                            ParamPart = ParamPart.Substring(1, ParamPart.Length - 2)
                        End If

                        ' For a right operand the span runs from just after the sign to the
                        ' stopping character; for a left one it is mirrored below, so StartIndex
                        ' is the lower index in both cases.
                        tmpResult.StartIndex = CurrentPosition
                        tmpResult.EndIndex = UsedPosition
                        tmpResult.Value = ParamPart.Trim

                        If IncreaseDecreaseValue < 0 Then
                            tmpResult.StartIndex = UsedPosition
                            tmpResult.EndIndex = CurrentPosition
                        End If
                        Exit Do
                    End If
                End If
            End If
            UsedPosition += IncreaseDecreaseValue

            'Schutz vor Endlosschleife
            If IncreaseDecreaseValue > 0 Then
                ' These guards end the loop only while text is still open at the term's end,
                ' because otherwise the last position always produces a result; the result then
                ' keeps its -1 indices.
                If UsedPosition > Term.Length - 1 Then SearchForParam = False
            End If
            If IncreaseDecreaseValue < 0 Then
                If UsedPosition < 0 Then SearchForParam = False
            End If
        Loop

        Return tmpResult
    End Function

    ''' <summary>
    ''' Runs the single function found in the piece, passing the left operand first and then the
    ''' right operand split at semicolons. The parts are not trimmed, so a right operand 10; 2
    ''' yields 10 and " 2", and an empty left operand is left out, so a right-only function receives
    ''' just its own list.
    ''' </summary>
    Private Function CalcTerm(Term As clsTerm) As String
        Dim tmpResult As String = ""

        Dim tmpFunctions As List(Of clsFunction) = TermFunctions(Term.Term)
        ' No function means the piece has no registered sign with spaces or the term's ends around
        ' it.
        If tmpFunctions Is Nothing OrElse tmpFunctions.Count = 0 Then Throw New ApplicationException("Fehler bei Berechnung des Terms: " & Term.Term & ". Der Term enthält keine Funktion/Operation.")

        If tmpFunctions IsNot Nothing AndAlso tmpFunctions.Count > 1 Then Throw New ApplicationException("Fehler bei Berechnung des Terms: " & Term.Term & ". Der Term enthält mehr als eine Funktion/Operation.")

        'Parameter aufbauen
        Dim ParamList As New List(Of String)

        If Not Term.LeftParameters = "" Then ParamList.Add(Term.LeftParameters)

        If Not Term.RightParameters = "" Then
            ' StringSplitOptions.None keeps empty parts, so 1;;2 passes three values, the middle
            ' one empty.
            Dim tmpParams() As String = Term.RightParameters.Split(New String() {";"}, StringSplitOptions.None)
            If tmpParams IsNot Nothing AndAlso tmpParams.Count > 0 Then ParamList.AddRange(tmpParams.ToList)
        End If

        If ParamList.Count = 0 Then Throw New ApplicationException("Fehler bei Berechnung des Terms: " & Term.Term & ". Der Term enthält keine Parameter / Operanden.")

        Try
            'Anführungszeichen aus Paramliste entfernen
            For Each Param As String In ParamList
                Param = SolveQuotations(Param)
            Next

            ' The executor receives the operands as GetParam produced them; its result is masked
            ' again so tripled quotes in it aren't read as text delimiters once inserted into the
            ' term.
            tmpResult = tmpFunctions.Item(0).Excecutor.Invoke(ParamList)
            tmpResult = ReplaceQuotations(tmpResult)
        Catch ex As Exception
            ' Any executor failure, including conversion errors and division by zero, becomes an
            ' ApplicationException that names the term and carries only the inner exception's
            ' message.
            Throw New ApplicationException("Fehler bei Berechnung des Terms: " & Term.Term & ". Die Rechenfunktion (Executor) ist fehlgeschlagen." & Chr(13) & Chr(10) & Chr(13) & Chr(10) & "Details:" & Chr(13) & Chr(10) & ex.Message)
        End Try

        Return tmpResult
    End Function

    ''' <summary>
    ''' Replaces OriginalTerm from StartIndex to EndIndex, both inclusive, by the value. If the
    ''' replaced part sits directly between ( and ), spaces aside, those brackets are removed too,
    ''' pair by pair while they enclose it, so ((1 + 2)) gives 3.
    ''' They stay when the text before ( ends with a non-operator function sign, because they are
    ''' that call's brackets. Example: 2 * (3 + 4) with 5 to 9 replaced by 7 gives 2 * 7.
    ''' </summary>
    Private Function InsertValueToTerm(OriginalTerm As String, TermValueToInsert As String, StartIndex As Integer, EndIndex As Integer) As String
        Dim tmpResult As String = ""
        Dim FirstPart As String = ""
        Dim SecondPart As String = ""

        ' The text after EndIndex and the text before StartIndex; a piece at either end of the
        ' term leaves that side empty.
        If EndIndex < OriginalTerm.Length - 1 Then SecondPart = OriginalTerm.Substring(EndIndex + 1, OriginalTerm.Length - EndIndex - 1)

        If StartIndex > 0 Then FirstPart = OriginalTerm.Substring(0, StartIndex)

        'Ist der auszutauschende Teil beidseitig mit Klammern begrenzt, dann diese ausschließen
        Do While (CheckStringBracketTermination(FirstPart, CheckStringForTerminationSearchDirection.EndOfString) And CheckStringBracketTermination(SecondPart, CheckStringForTerminationSearchDirection.BeginOfString))
            ' Both sides must end in a bracket for a pair to go, so a lone ( or ) next to the
            ' value stays in place.
            FirstPart = RemoveStringBracketTermination(FirstPart, CheckStringForTerminationSearchDirection.EndOfString)
            SecondPart = RemoveStringBracketTermination(SecondPart, CheckStringForTerminationSearchDirection.BeginOfString)
        Loop

        tmpResult = FirstPart & TermValueToInsert & SecondPart

        Return tmpResult
    End Function


    ''' <summary>
    ''' True when RemoveStringBracketTermination would change the text, that is, when a removable
    ''' bracket sits next to the value.
    ''' </summary>
    Private Function CheckStringBracketTermination(Term As String, StartSearchFrom As CheckStringForTerminationSearchDirection) As Boolean
        Dim tmpResult As Boolean = False

        If Not RemoveStringBracketTermination(Term, StartSearchFrom) = Term Then tmpResult = True

        Return tmpResult
    End Function

    ''' <summary>
    ''' From the start, spaces are skipped and a leading ) is cut off together with everything
    ''' before it; from the end, a trailing ( is cut off together with everything after it. Any
    ''' other first character stops the search with the text unchanged. Example: " ) * 2" searched
    ''' from the start gives " * 2".
    ''' </summary>
    Private Function RemoveStringBracketTermination(Term As String, StartSearchFrom As CheckStringForTerminationSearchDirection) As String
        Dim tmpResult As String = Term

        If Term.Length > 0 Then
            Dim Incr As Integer = 1
            Dim SearchStringBegin As Integer = 0
            Dim SearchStringEnd As Integer = Term.Length - 1
            Dim SearchChar As String = ")"
            Dim SearchEndReached As Boolean = False

            If StartSearchFrom = CheckStringForTerminationSearchDirection.EndOfString Then
                'Bedeutet -> von hinten nach vorne suchen!!
                Incr = -1
                SearchStringBegin = Term.Length - 1
                SearchStringEnd = 0
                SearchChar = "("
            End If

            For ActPosition As Integer = SearchStringBegin To SearchStringEnd Step Incr
                Dim CurrentCharString As String = Term.Substring(ActPosition, 1)
                Select Case CurrentCharString
                    Case " "
                        Continue For
                    Case SearchChar
                        'Anfangsklammer gefunden! -> Term abtrennen
                        If StartSearchFrom = CheckStringForTerminationSearchDirection.BeginOfString Then
                            tmpResult = Term.Substring(ActPosition + 1)
                            SearchEndReached = True
                        End If
                        If StartSearchFrom = CheckStringForTerminationSearchDirection.EndOfString Then
                            tmpResult = Term.Substring(0, ActPosition)
                            SearchEndReached = True
                        End If
                        Exit For
                    Case Else
                        Exit For
                End Select
            Next

            If SearchEndReached And StartSearchFrom = CheckStringForTerminationSearchDirection.EndOfString Then
                'Letzten Teil auf Operatoren testen!
                Dim tmpTerm As String = tmpResult.Trim.ToUpper
                Dim tmpDefaultFunction As List(Of clsFunction) = (From CurrentFunction In _Functions
                                                                  Where tmpTerm.EndsWith(CurrentFunction.Sign.ToUpper) And Not CurrentFunction.IsOperator).ToList
                If tmpDefaultFunction IsNot Nothing AndAlso tmpDefaultFunction.Count > 0 Then
                    'Restterm endet mit einer Funktion -> kein Klammerabschluss
                    tmpResult = Term
                End If
            End If
        End If

        Return tmpResult
    End Function

    ''' <summary>
    ''' Returns at most one function, never Nothing: the one with the longest sign found in the
    ''' masked term with a space or the term's end on both sides, as SolveTerm wants it, so the
    ''' minus of -8 is no sign. Longest-first means 1 &lt;= 2 yields &lt;= rather than &lt; or =.
    ''' </summary>
    Private Function TermFunctions(Term As String) As List(Of clsFunction)

        Dim tmpResult As New List(Of clsFunction)
        Dim tmpPreResult As New List(Of clsFunction)
        Dim TmpWorkingString As String = " " & SimplfyTerm(Term).ToUpper & " "

        'Einen Zwischenergebnis-Teil erstellen, die alle Funktionen enthält, die in diesem Term enthalten sind (als potenzielle Funktion)
        'Die erste Funktion in der Reihenfolge ist die längste Funktion
        Dim tmpWorkingFunctionsOrdered As List(Of clsFunction) = (From CurrentFunction In _Functions
                                                                  Where TmpWorkingString.Contains(" " & CurrentFunction.Sign.ToUpper & " ")
                                                                  Order By CurrentFunction.Sign.Replace(" ", "").Length).Reverse.ToList

        ' Example for the longest rule: a enthält nicht b contains both enthält and enthält nicht,
        ' and enthält nicht, 12 letters against 7 with spaces ignored, is the one returned.
        If tmpWorkingFunctionsOrdered IsNot Nothing AndAlso tmpWorkingFunctionsOrdered.Count > 0 Then
            'Wirkliche Funktionen analysieren
            Select Case tmpWorkingFunctionsOrdered.Count
                Case 1
                    'Wenn Count 1: Dann ist das die Funktion! Übernehmen!
                    tmpPreResult = tmpWorkingFunctionsOrdered
                Case Is > 1
                    'Wenn mehr als eine Funktion, dann die Funktion nehmen, die am längsten ist, also von den gefundenen Funktionen immer die erste gefundene
                    For Each FunctionCandidate In tmpWorkingFunctionsOrdered
                        If TmpWorkingString.Contains(" " & FunctionCandidate.Sign.ToUpper & " ") Then
                            tmpPreResult.Add(FunctionCandidate)
                            Exit For
                        End If
                    Next
            End Select
        End If

        tmpResult = tmpPreResult

        Return tmpResult
    End Function


    ''' <summary>
    ''' Returns a string of the same length, uppercased, with each character between quotes replaced
    ''' by a space and the quotes kept, so any index found in it also applies to the original.
    ''' Example: "a + b" + c becomes a quote, five spaces, a quote, then + C.
    ''' </summary>
    Private Function SimplfyTerm(Term As String) As String
        Dim tmpResult As String = ""
        Dim InsideText As Boolean = False
        Dim CurrentChar As String = ""

        For i = 0 To Term.Length - 1
            CurrentChar = Term.Substring(i, 1)

            If CurrentChar = """" Then
                InsideText = Not InsideText
            ElseIf InsideText Then
                CurrentChar = " "
            End If

            tmpResult = tmpResult & CurrentChar.ToUpper
        Next

        Return tmpResult
    End Function

    ''' <summary>
    ''' Swaps each run of three quote characters for three Chr(144) characters, so that SimplfyTerm,
    ''' GetBracketTerm and GetParam don't toggle text mode on them; the length is unchanged, so
    ''' indices stay valid.
    ''' </summary>
    Private Function ReplaceQuotations(Text As String) As String
        Dim tmpResult As String = ""

        If TermHasText Then
            tmpResult = Text.Replace("""""""", Chr(144) & Chr(144) & Chr(144))
        Else
            tmpResult = Text
        End If

        Return tmpResult
    End Function

    ''' <summary>
    ''' Reverses ReplaceQuotations and is gated by the same TermHasText flag.
    ''' </summary>
    Private Function SolveQuotations(Text As String) As String
        Dim tmpResult As String = ""

        If TermHasText Then
            tmpResult = Text.Replace(Chr(144) & Chr(144) & Chr(144), """""""")
        Else
            tmpResult = Text
        End If

        Return tmpResult
    End Function

#Region "IDisposable"

    ''' <summary>
    ''' Stops GetOperators and FormulaValidator from creating new helpers once Dispose has run.
    ''' </summary>
    Private _DisposedValue As Boolean = False        ' So ermitteln Sie überflüssige Aufrufe

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' Disposes every function in the list, those the caller supplied included, then empties
        ' it, so a disposed parser has no functions left and its helper properties return Nothing.
        If Not _DisposedValue Then
            If disposing Then
                If _Functions IsNot Nothing Then
                    For Each CurrentFunction In _Functions
                        CurrentFunction.Dispose()
                        CurrentFunction = Nothing
                    Next
                    _Functions.Clear()
                End If
                If _GetOperators IsNot Nothing Then _GetOperators = Nothing
                If _FormulaValidator IsNot Nothing Then _FormulaValidator = Nothing
            End If
        End If

        _DisposedValue = True
    End Sub

#End Region

#End Region

#Region "IDisposable"

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

#End Region

#Region "Klassenspezifika"

    ''' <summary>
    ''' Filled once by the constructor and emptied by Dispose; every sign lookup and evaluation
    ''' reads from it.
    ''' </summary>
    Private _Functions As List(Of clsFunction) = Nothing

    Private _GetOperators As Global.quadaNia.GetOperators.clsGetOperators = Nothing
    Private _FormulaValidator As clsFormulaValidator = Nothing


#End Region

End Class
