/*
 * Converts the first argument into a secure string, prints its length and read-only flag, and
 * converts it back to plain text to show that the round trip preserves the content.
 */
using System;
using briviBex;

namespace Examples
{
    /// <summary>031: turns a text into a read-only SecureString and back.</summary>
    public static class Example031
    {
        public static int Run(string[] args)
        {
            if (args.Length == 0)
            {
                Console.Error.WriteLine("Aufruf: 031 <Text>");
                return 2;
            }
            var secure = ixnoviaSecureString.ConvertToSecureString(args[0]);
            Console.WriteLine($"SecureString: {secure.Length} Zeichen, schreibgeschützt: {secure.IsReadOnly()}");
            Console.WriteLine("Zurück: " + ixnoviaSecureString.ConvertToUnsecureString(secure));
            return 0;
        }
    }
}
