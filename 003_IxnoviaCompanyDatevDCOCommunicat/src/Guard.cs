/*
 * Static checks that turn a failed condition into an exception. The argument checks throw
 * DcoClientException with the caller's message, and AgainstApiError turns a non-success HTTP reply
 * into a DcoApiException carrying the parsed error body.
 */
using System;
using System.Net.Http;

using Newtonsoft.Json;

namespace Ixnovia.Company.Datev.DCO.Communicator
{
    internal class Guard
    {

        #region Internal Methods

        internal static void AgainstNull(object value, string exceptionMessage)
        {
            if (value == null)
            {
                throw new DcoClientException(exceptionMessage);
            }
        }

        internal static void AgainstFalse(bool value, string exceptionMessage)
        {
            if (!value)
            {
                throw new DcoClientException(exceptionMessage);
            }
        }

        /// <summary>
        /// Null and empty both fail, while whitespace-only strings pass.
        /// </summary>
        internal static void AgainstEmpty(string value, string exceptionMessage)
        {
            if (string.IsNullOrEmpty(value))
            {
                throw new DcoClientException(exceptionMessage);
            }
        }

        internal static void AgainstInvalidGuid(string value, string exceptionMessage)
        {
            if (!Guid.TryParse(value, out var _))
            {
                throw new DcoClientException(exceptionMessage);
            }
        }

        internal static void AgainstApiError(HttpResponseMessage response, string exceptionMessage)
        {
            // A success status returns at once without reading the body.
            if (!response.IsSuccessStatusCode)
            {
                var body = response.Content.ReadAsStringAsync().Result;
                DcoErrorMessage apiError;
                try
                {
                    // An empty body gives null here rather than an exception, so ApiError can be
                    // null. Non-JSON text raises a JsonException, and the whole text is then kept
                    // as ErrorDescription.
                    apiError = JsonConvert.DeserializeObject<DcoErrorMessage>(body);
                }
                catch (JsonException)
                {
                    apiError = new DcoErrorMessage { ErrorDescription = body };
                }

                // Numeric code followed by the enum name, so status 404 gives "404 NotFound".
                var status = $"{(int)response.StatusCode} {response.StatusCode}";
                var request = $"{response.RequestMessage.Method} {response.RequestMessage.RequestUri}";

                throw new DcoApiException(exceptionMessage, apiError, status, request);
            }
        }

        #endregion

    }
}
