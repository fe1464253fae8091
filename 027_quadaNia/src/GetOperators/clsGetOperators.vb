' Finds which registered functions and operators of a clsFormulaParser accept a given value as
' their first argument, returning either their signs (GetOperators, each sign once) or the
' clsFunction objects themselves (GetFunctions). Both take a value string or a Type; when the Type
' is Nothing the value is classified by GetDataType, and a Decimal is widened to Short, Integer,
' Long and Decimal before matching. A signature matches when its first parameter type is in that
' list or is Object. The parser's Functions are read on each call, not copied at construction.
Namespace GetOperators
    Public Class clsGetOperators
        '-----------------------------------------------------------------------------------------------------------------
        ' Klassenübergreifende Variablen
        '-----------------------------------------------------------------------------------------------------------------
        ''' <summary>
        ''' FormulaParser
        ''' </summary>
        ''' <remarks></remarks>
        Private _FormulaParser As clsFormulaParser = Nothing


        ''' <summary>
        ''' The parser is stored unchecked; a Nothing parser only fails once GetOperators or
        ''' GetFunctions reads its Functions.
        ''' </summary>
        Public Sub New(FormulaParser As clsFormulaParser)
            _FormulaParser = FormulaParser
        End Sub

        ''' <summary>
        ''' Gibt eine Liste der Operatoren zurück, die für den Datentyp verwendet werden
        ''' können.
        ''' </summary>
        ''' <param name="Parameter">Parameters, Bsw "2"</param>
        ''' <param name="DataType">Davon zurückfzuliefernder Datentyp</param>
        ''' <returns>Liste der Operatoren</returns>
        ''' <remarks></remarks>
        Public Function GetOperators(ByVal Parameter As String, ByVal DataType As Type) As List(Of String)
            Dim ResultOperators As New List(Of String)
            Dim ParamDataType As Type = DataType
            Dim DoFinallyOperators As Boolean = True

            ' In VB a Nothing string compares equal to "", so a missing value counts as empty;
            ' when a Type is given, the value string is not looked at at all.
            If Parameter = "" AndAlso ParamDataType Is Nothing Then
                DoFinallyOperators = False
                Throw New ApplicationException("Es muss mindestens entweder der Parameter oder der Datentyp übergeben werden.")
            End If

            If DoFinallyOperators Then
                If ParamDataType Is Nothing Then
                    'ParameterDatentyp ermitteln
                    ParamDataType = GetDataType(Parameter)
                End If
                Dim ParamDataTypeList As New List(Of Type)

                ' GetDataType never returns an integer type, so without this widening "2" would
                ' miss a signature whose first type is Integer. Example: "2" gives Decimal, the
                ' list becomes {Short, Integer, Long, Decimal}, and a signature starting with
                ' Integer matches. A caller passing GetType(Integer) directly gets only {Integer}.
                If ParamDataType Is GetType(Decimal) Then
                    'Da es je nach Berechnung zu einer automatischen Konvertierung kommen kann 
                    'müssen hier alle Numerischen Datentypen aufgenommen werden, die in Decimal passen.
                    ParamDataTypeList.Add(GetType(Short))
                    ParamDataTypeList.Add(GetType(Integer))
                    ParamDataTypeList.Add(GetType(Long))
                    ParamDataTypeList.Add(GetType(Decimal))
                Else
                    ParamDataTypeList.Add(ParamDataType)
                End If

                'Die zulässigen Funktionen/Operatoren in Abhängigkeit des Datentyps aus den ParameterDTsignaturen deselbigen ermitteln
                'unter Beachtung der zulässigen ParamDTsignaturen und ermitteln

                For Each ParserFunction As quadaNia.Functions.clsFunction In _FormulaParser.Functions
                    ' Only the first parameter type is compared; Object in that position matches
                    ' any value. ParameterDataTypes(0) is reachable because the constructors of
                    ' clsFunction and clsFunctionParameterSignature reject empty type lists.
                    Dim CurrentSignaturesWithDatatypeMatch As List(Of Functions.clsFunctionParameterSignature) =
                        ParserFunction.ParameterDataTypeSignatures.Where(
                        Function(CurrentSignature) ParamDataTypeList.Contains(CurrentSignature.ParameterDataTypes(0)) OrElse
                                                 CurrentSignature.ParameterDataTypes(0) Is GetType(Object)).ToList

                    If Not CurrentSignaturesWithDatatypeMatch Is Nothing AndAlso CurrentSignaturesWithDatatypeMatch.Count > 0 Then
                        ' Several functions may share a sign, so each sign is added once, in the
                        ' order of its first matching function.
                        If Not ResultOperators.Contains(ParserFunction.Sign) Then
                            ResultOperators.Add(ParserFunction.Sign)
                        End If
                    End If
                Next
            End If

            ' Empty when nothing matches, never Nothing.
            Return ResultOperators
        End Function

        Public Function GetFunctions(ByVal Parameter As String, ByVal DataType As Type) As List(Of quadaNia.Functions.clsFunction)
            Dim ResultFunctions As New List(Of quadaNia.Functions.clsFunction)
            Dim DoFinallyOperators As Boolean = True
            Dim ParamDataType As Type = DataType

            If Parameter = "" AndAlso ParamDataType Is Nothing Then
                DoFinallyOperators = False
                Throw New ApplicationException("Es muss mindestens entweder der Parameter oder der Datentyp übergeben werden.")
            End If

            If DoFinallyOperators Then
                If ParamDataType Is Nothing Then
                    ParamDataType = GetDataType(Parameter)
                End If

                Dim ParamDataTypeList As New List(Of Type)

                If ParamDataType Is GetType(Decimal) Then
                    ParamDataTypeList.Add(GetType(Short))
                    ParamDataTypeList.Add(GetType(Integer))
                    ParamDataTypeList.Add(GetType(Long))
                    ParamDataTypeList.Add(GetType(Decimal))
                Else
                    ParamDataTypeList.Add(ParamDataType)
                End If

                ' Same first-parameter rule as GetOperators, but whole clsFunction objects are
                ' returned in the parser's order, without merging those that share a sign.
                ResultFunctions = _FormulaParser.Functions.Where(
                    Function(CurrentFunction) CurrentFunction.ParameterDataTypeSignatures.Where(
                        Function(CurrentSignature) ParamDataTypeList.Contains(CurrentSignature.ParameterDataTypes(0)) OrElse
                                                    CurrentSignature.ParameterDataTypes(0) Is GetType(Object)).Count > 0).ToList

            End If

            Return ResultFunctions
        End Function


        ''' <summary>
        ''' Gibt den Datentyp eines gegebenen Parameters zurück
        ''' </summary>
        ''' <param name="Parameter"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetDataType(ByVal Parameter As String) As Type
            '---------------------------------------------------------------------------
            'Datentyp ermitteln
            '       OnlyEqualTypes
            '       NumericConvertionIsAllow
            'die Signatur bereiten ParameterTypen so auf, dass bei einer niedrigeren Genauigkeit
            '(z.B. Integer) auch eine Datentypen mit höherer Genauigkeit (Z.B. Decimal)
            'bei der Prüfung einbezogen werden
            '---------------------------------------------------------------------------

            Dim ReturnType As Type = GetType(String)
            ' The checks run in a fixed order and the first success wins: Decimal, then Date, then
            ' Boolean, otherwise String. Both TryParse calls use the current culture, so a string
            ' such as "1,5" may parse as Decimal under one culture and not under another.
            Dim IsStringDatatype As Boolean = True

            Dim TryParseDecimal As Decimal = 0
            If Decimal.TryParse(Parameter, TryParseDecimal) Then
                ReturnType = GetType(Decimal)
                IsStringDatatype = False
            End If

            If IsStringDatatype Then
                Dim TryParseDate As Date
                If Date.TryParse(Parameter, TryParseDate) Then
                    ReturnType = GetType(Date)
                    IsStringDatatype = False
                End If
            End If

            If IsStringDatatype Then
                ' Only reached when neither a number nor a date was parsed; the test ignores case,
                ' so "TRUE" gives Boolean while "yes" stays String. A Nothing parameter fails both
                ' TryParse calls and throws a NullReferenceException at ToLower.
                If Parameter.ToLower = "true" Or Parameter.ToLower = "false" Then
                    ReturnType = GetType(Boolean)
                End If
            End If

            Return ReturnType

        End Function


    End Class
End Namespace
