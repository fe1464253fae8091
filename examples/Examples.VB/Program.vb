Imports System.Reflection

''' <summary>Starts the example of one library part: the first argument names the part ("022"),
''' the class Examples.Example&lt;part&gt; runs with the remaining arguments.</summary>
Friend Module Program

    Function Main(args As String()) As Integer
        ' Example classes are found by reflection: the name starts with "Example" and is exactly
        ' 10 characters long, as in "Example022". Sorting by name orders the parts shown in the
        ' usage text.
        Dim examples = GetType(Program).Assembly.GetTypes().Where(Function(t) t.Name.StartsWith("Example") AndAlso t.Name.Length = 10).OrderBy(Function(t) t.Name).ToList()
        ' The match is by exact name, so "22" does not find Example022; the part must be given as
        ' "022".
        Dim type = If(args.Length = 0, Nothing, examples.FirstOrDefault(Function(t) t.Name = "Example" & args(0)))
        If type Is Nothing Then
            ' Substring(7) removes "Example", which leaves the part number, for example "022".
            Console.Error.WriteLine("Aufruf: Examples.VB.exe <Teil> [Argumente]; Teile: " & String.Join(", ", examples.Select(Function(t) t.Name.Substring(7))))
            Return 2
        End If
        Try
            ' Run may be public or non-public but must be static. The remaining arguments are
            ' passed as one string array, the single parameter of Run.
            Dim result = type.GetMethod("Run", BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Static).Invoke(Nothing, New Object() {args.Skip(1).ToArray()})
            ' A Run that returns something other than an Integer gives exit code 0.
            Return If(TypeOf result Is Integer, CInt(result), 0)
        Catch ex As TargetInvocationException
            Console.Error.WriteLine(ex.InnerException)
            Return 1
        End Try
    End Function

End Module
