Imports quadaNia
Imports Xunit

Public Class P027_FormulaParserTests

    ''' <summary>
    ''' With no arguments all default functions are loaded. The first constructor argument is
    ''' Nothing in every test.
    ''' </summary>
    Private Shared Function Parser(ParamArray defaults As clsFormulaParser.DefaultFunction()) As clsFormulaParser
        If defaults.Length = 0 Then defaults = {clsFormulaParser.DefaultFunction.All}
        Return New clsFormulaParser(Nothing, defaults.ToList)
    End Function

    ''' <summary>
    ''' Each formula gets a new parser, disposed after the one call.
    ''' </summary>
    Private Shared Function Parse(formula As String) As String
        Using p = Parser()
            Return p.Parse(formula)
        End Using
    End Function

    ''' <summary>
    ''' Results are strings with a comma decimal separator ("10 / 4" gives "2,5"). Operators of
    ''' equal priority run left to right, so "10 - 2 + 3" is 11 and "8 / 2 * 2" is 8. A "+" inside
    ''' quotes is text, and joining two strings keeps the quotes around the result.
    ''' </summary>
    <Theory>
    <InlineData("10 - 2", "8")>
    <InlineData("10 / 4", "2,5")>
    <InlineData("1 + 2 * 3", "7")>
    <InlineData("10 - 2 + 3", "11")>
    <InlineData("8 / 2 * 2", "8")>
    <InlineData("(1 + 2) * (3 - 1)", "6")>
    <InlineData("2 - 10", "-8")>
    <InlineData("1 + -5", "-4")>
    <InlineData("0 - 5 - 5", "-10")>
    <InlineData("1,5 + 2", "3,5")>
    <InlineData("""a + b"" + ""c""", """a + bc""")>
    Public Sub Arithmetic(formula As String, expected As String)
        Assert.Equal(expected, Parse(formula))
    End Sub

    <Theory>
    <InlineData("(1 + (2 * 3))", "7")>
    <InlineData("((1 + 2) * 3)", "9")>
    <InlineData("1 + 2 * (1 + 2)", "7")>
    <InlineData("(2) + 1", "3")>
    <InlineData("(((1 + 2)))", "3")>
    <InlineData("((2))", "2")>
    Public Sub NestedBrackets(formula As String, expected As String)
        Assert.Equal(expected, Parse(formula))
    End Sub

    <Fact>
    Public Sub DatesCompareAsDates()
        ' Compared as text, "01.03.2024" would sort before "15.02.2024". "False" shows the
        ' operands are read as dates.
        Assert.Equal("False", Parse("01.03.2024 < 15.02.2024"))
    End Sub

    ''' <summary>
    ''' Comparisons yield "True" or "False". Quoted text compares case-sensitively, while TRUE and
    ''' true are equal as booleans. Arithmetic binds tighter than "=", so 3 * 2 - 10 is -4 before
    ''' the comparison.
    ''' </summary>
    <Theory>
    <InlineData("5 > 3", "True")>
    <InlineData("5 >= 5", "True")>
    <InlineData("1 <= 2", "True")>
    <InlineData("1 <> 1", "False")>
    <InlineData("10 > 9", "True")>
    <InlineData("""x"" = ""X""", "False")>
    <InlineData("TRUE = true", "True")>
    <InlineData("3 * 2 - 10 = -4", "True")>
    Public Sub Comparison(formula As String, expected As String)
        Assert.Equal(expected, Parse(formula))
    End Sub

    ''' <summary>
    ''' The text operators ignore case: "WELT" is found in "Hallo Welt", and "Hallo" begins with
    ''' "ha".
    ''' </summary>
    <Theory>
    <InlineData("""Hallo Welt"" enthält ""WELT""", "True")>
    <InlineData("""Hallo Welt"" enthält nicht ""welt""", "False")>
    <InlineData("""Hallo"" beginnt mit ""ha""", "True")>
    <InlineData("""Hallo"" beginnt nicht mit ""ha""", "False")>
    <InlineData("""Hallo"" endet mit ""x""", "False")>
    <InlineData("""Hallo"" endet nicht mit ""x""", "True")>
    Public Sub TextTests(formula As String, expected As String)
        Assert.Equal(expected, Parse(formula))
    End Sub

    ''' <summary>
    ''' "und", "oder" and "not" work on booleans. A non-boolean operand such as abc makes "und"
    ''' False, and "not 5" yields an empty string instead of an error.
    ''' </summary>
    <Theory>
    <InlineData("true und false", "False")>
    <InlineData("true oder false", "True")>
    <InlineData("abc und true", "False")>
    <InlineData("not true", "False")>
    <InlineData("not (1 = 1)", "False")>
    <InlineData("(not true) oder 1 < 2", "True")>
    <InlineData("true und not false", "True")>
    <InlineData("not 5", "")>
    Public Sub Logic(formula As String, expected As String)
        Assert.Equal(expected, Parse(formula))
    End Sub

    ''' <summary>
    ''' Only the empty quoted string counts as empty. Unquoted x does not, and the result combines
    ''' with "und" like any boolean.
    ''' </summary>
    <Theory>
    <InlineData("ist leer """"", "True")>
    <InlineData("ist leer ""a""", "False")>
    <InlineData("ist leer x", "False")>
    <InlineData("ist nicht leer """"", "False")>
    <InlineData("ist nicht leer ""a""", "True")>
    <InlineData("ist leer """" und 1 < 2", "True")>
    Public Sub Emptiness(formula As String, expected As String)
        Assert.Equal(expected, Parse(formula))
    End Sub

    ''' <summary>
    ''' With two times [Stunden] gives their span. With four it gives the overlap of the second
    ''' interval with the first, such as 14:00 to 18:00 against 08:00 to 16:00 giving 02:00:00, and
    ''' "0" without overlap. An end of 23:59:59 counts as midnight, so 08:00 to 23:59:59 gives
    ''' 16:00:00.
    ''' </summary>
    <Theory>
    <InlineData("01.01.2024 08:00; 01.01.2024 16:00", "08:00:00")>
    <InlineData("01.01.2024 08:00; 01.01.2024 23:59:59", "16:00:00")>
    <InlineData("01.01.2024 08:00; 01.01.2024 16:00; 01.01.2024 09:00; 01.01.2024 12:00", "03:00:00")>
    <InlineData("01.01.2024 08:00; 01.01.2024 16:00; 01.01.2024 14:00; 01.01.2024 18:00", "02:00:00")>
    <InlineData("01.01.2024 08:00; 01.01.2024 16:00; 01.01.2024 06:00; 01.01.2024 10:00", "02:00:00")>
    <InlineData("01.01.2024 08:00; 01.01.2024 16:00; 01.01.2024 06:00; 01.01.2024 18:00", "08:00:00")>
    <InlineData("01.01.2024 08:00; 01.01.2024 16:00; 01.01.2024 17:00; 01.01.2024 18:00", "0")>
    <InlineData("01.01.2024 00:00; 01.01.2024 23:59:59; 01.01.2024 20:00; 01.01.2024 23:59:59", "04:00:00")>
    Public Sub HoursWithinInterval(arguments As String, expected As String)
        Assert.Equal(expected, Parse("[Stunden] (" & arguments & ")"))
    End Sub

    ''' <summary>
    ''' Division by zero, an unclosed bracket, two values with no operator, minus on text, and
    ''' non-date [Stunden] arguments all raise ApplicationException.
    ''' </summary>
    <Theory>
    <InlineData("10 / 0")>
    <InlineData("(1 + 2")>
    <InlineData("5 6")>
    <InlineData("""a"" - 1")>
    <InlineData("[Stunden] (x; y)")>
    Public Sub InvalidFormulasThrowApplicationException(formula As String)
        Assert.Throws(Of ApplicationException)(Function() Parse(formula))
    End Sub

    ''' <summary>
    ''' An empty formula and an unclosed quote fail earlier, with ArgumentException.
    ''' </summary>
    <Theory>
    <InlineData("")>
    <InlineData("""abc = 1")>
    Public Sub InvalidTermsThrowArgumentException(formula As String)
        Assert.Throws(Of ArgumentException)(Function() Parse(formula))
    End Sub

    <Fact>
    Public Sub DefaultFunctions_OnlyTheChosenOnesAreLoaded()
        ' Only minus and divide are loaded: "/" works and keeps its multiply/divide priority,
        ' while "*" is unknown and throws.
        Using p = Parser(clsFormulaParser.DefaultFunction.Minus, clsFormulaParser.DefaultFunction.Divide)
            Assert.Equal("3", p.Parse("9 / 3"))
            Assert.Equal(clsFormulaParser.Priority.Multiplicate_Divide, p.GetFunctionBySign("/").Priority)
            Assert.Throws(Of ApplicationException)(Function() p.Parse("2 * 3"))
        End Using
        ' Listing Plus twice does not fail in the constructor, but looking up "+" afterwards
        ' throws.
        Using p = Parser(clsFormulaParser.DefaultFunction.Plus, clsFormulaParser.DefaultFunction.Plus)
            Assert.Throws(Of ApplicationException)(Function() p.GetFunctionBySign("+"))
        End Using
        ' Combining All with another function, or passing no list, fails in the constructor
        ' itself.
        Assert.Throws(Of ArgumentException)(Function() Parser(clsFormulaParser.DefaultFunction.All, clsFormulaParser.DefaultFunction.Plus))
        Assert.Throws(Of ArgumentException)(Function() New clsFormulaParser(Nothing, Nothing))
    End Sub

    <Fact>
    Public Sub GetOperators_ByValueType()
        Using p = Parser()
            ' Operators offered depend on the value's type. A number gets arithmetic, comparison
            ' and "ist leer", a boolean gets "und" but no "-", and an empty value throws.
            Dim numberOps = p.GetOperators.GetOperators("2", Nothing)
            Assert.True({"+", "-", "*", "/", ">", "ist leer"}.All(Function(o) numberOps.Contains(o)))
            Dim boolOps = p.GetOperators.GetOperators("TRUE", Nothing)
            Assert.Contains("und", boolOps)
            Assert.DoesNotContain("-", boolOps)
            Assert.Equal(GetType(Date), p.GetOperators.GetDataType("01.01.2024 08:00"))
            Assert.Throws(Of ApplicationException)(Function() p.GetOperators.GetOperators("", Nothing))
        End Using
    End Sub

End Class
