/*
 * Raised when a settlement report's headers, field counts or values fail to parse.
 */
using System;

namespace Ixnovia.Company.Klarna.Communicator
{
    class SettlementFormatException : Exception
    {
        public SettlementFormatException(string message) : base(message)
        {
        }
    }
}
