/*
 * Raised when a requested settlement start date lies after its end date.
 */
using System;

namespace Ixnovia.Company.Klarna.Communicator
{
    class APIDateException : ArgumentException
    {
        public APIDateException(string message) : base(message)
        {
        }
    }
}
