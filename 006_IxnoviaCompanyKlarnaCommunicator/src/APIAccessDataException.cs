/*
 * Raised for null credentials and for credentials the API answers with 401.
 */
using System;

namespace Ixnovia.Company.Klarna.Communicator
{
    class APIAccessDataException : ArgumentException
    {
        public APIAccessDataException(string message) : base(message)
        {
        }
    }
}
