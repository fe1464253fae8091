/*
 * Exception for a non-success HTTP reply, raised by Guard.AgainstApiError with the parsed error
 * body, a status such as "404 NotFound" and a "METHOD uri" request label.
 */
using System;

namespace Ixnovia.Company.Datev.DCO.Communicator
{
    public class DcoApiException : Exception
    {

        #region Public Properties

        public DcoErrorMessage ApiError { get; set; }

        public string Status { get; set; }

        public string Request { get; set; }

        #endregion

        #region Constructors

        public DcoApiException(string message, DcoErrorMessage apiError, string status, string request) : base(message)
        {
            ApiError = apiError;
            Status = status;
            Request = request;
        }

        #endregion

    }
}
