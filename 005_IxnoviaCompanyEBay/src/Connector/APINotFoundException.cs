/*
 * Exception carrying the status code and reason text of failed API requests.
 */
using System;

namespace Ixnovia.Company.EBay.Connector
{
    internal class APINotFoundException : Exception
    {
        public APINotFoundException(string message) : base(message)
        {
        }
    }
}
