/*
 * Raised when a negative request timeout is passed to the settlement download.
 */
using System;

namespace Ixnovia.Company.Klarna.Communicator
{
    class APITimeoutException : ArgumentException
    {
        public APITimeoutException(string message) : base(message)
        {
        }
    }
}
