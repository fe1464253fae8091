/*
 * Exception that carries only a message; raised for token or request failures.
 */
using System;

namespace Ixnovia.Company.EBay.Connector
{
    internal class APIBadRequestException : Exception
    {
        public APIBadRequestException(string message) : base(message)
        {
        }
    }
}
