/*
 * Thrown by Guard for failed argument checks and a failed sign-in, as opposed to HTTP error
 * replies.
 */
using System;

namespace Ixnovia.Company.Datev.DCO.Communicator
{
    public class DcoClientException : Exception
    {

        #region Constructors

        public DcoClientException(string message) : base(message)
        {
        }

        #endregion

    }
}
