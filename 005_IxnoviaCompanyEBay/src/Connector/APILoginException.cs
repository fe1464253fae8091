/*
 * Exception that carries only a message, handed to the base Exception.
 */
using System;

namespace Ixnovia.Company.EBay.Connector
{
    internal class APILoginException : Exception
    {
        public APILoginException(string message) : base(message)
        {
        }
    }
}
