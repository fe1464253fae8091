/*
 * Finds every type whose name is "Example" plus three characters, sorted by name, and picks the
 * one matching the first argument. That type's static Run method is then invoked with the
 * remaining arguments. An unknown or missing part prints the available suffixes and returns 2.
 * Exceptions thrown inside Run are unwrapped and printed with exit code 1, and a non-int result
 * counts as 0.
 */
using System;
using System.Linq;
using System.Reflection;

namespace Examples
{
    /// <summary>Starts the example of one library part: the first argument names the part ("010"),
    /// the class Examples.Example&lt;part&gt; runs with the remaining arguments.</summary>
    internal static class Program
    {
        private static int Main(string[] args)
        {
            // Length 10 is "Example" plus three characters, so names like Example010 qualify and
            // longer ones do not.
            var examples = typeof(Program).Assembly.GetTypes().Where(t => t.Name.StartsWith("Example") && t.Name.Length == 10).OrderBy(t => t.Name).ToList();
            var type = args.Length == 0 ? null : examples.FirstOrDefault(t => t.Name == "Example" + args[0]);
            if (type == null)
            {
                Console.Error.WriteLine("Aufruf: Examples.CS.exe <Teil> [Argumente]; Teile: " + string.Join(", ", examples.Select(t => t.Name.Substring(7))));
                return 2;
            }
            var run = type.GetMethod("Run", BindingFlags.Public | BindingFlags.NonPublic | BindingFlags.Static);
            try
            {
                // Reflection wraps any exception from Run in TargetInvocationException, which is
                // why that type is caught below.
                var result = run.Invoke(null, new object[] { args.Skip(1).ToArray() });
                return result is int code ? code : 0;
            }
            catch (TargetInvocationException ex)
            {
                Console.Error.WriteLine(ex.InnerException);
                return 1;
            }
        }
    }
}
