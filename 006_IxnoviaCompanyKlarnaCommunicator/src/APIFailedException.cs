/*
 * Raised when the API is unreachable, answers with an error status, or returns no settlement data.
 */
using System;

namespace Ixnovia.Company.Klarna.Communicator
{
    class APIFailedException : Exception
    {
        public APIFailedException(string message) : base(message)
        {
        }
    }
}
