using System;

namespace Ixnovia.Strings
{
    /// <summary>
    /// Exception, that shall be used if tyring to normalize a string to date values is not successfull.
    /// </summary>
    public class NormalizeDateFailedException : ApplicationException
    {
        public NormalizeDateFailedException(string message) : base(message)
        {
        }
    }
}
