using Ixnovia.Company.Real.Communicator.Properties;
using Newtonsoft.Json;
using RestSharp;
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Net;
using System.Security.Cryptography;
using System.Text;
using System.Threading;

namespace Ixnovia.Company.Real.Communicator
{
    /// <summary>
    /// Allows the communication with the Kaufland-API.
    /// </summary>
    public class Communicator
    {
        /// <summary>
        /// Base address of the API, e.g. to reach a local stand-in; the report files lie at ../../report_files/ from it.
        /// </summary>
        public string BaseUrl { get; set; } = "https://www.kaufland.de/api/v1/";
        
        /// <summary>
        /// Kaufland expects dates in a format like 2021-10-05 20:00:00
        /// </summary>
        private const string ApiDateTimeFormat = "yyyy-MM-dd HH:mm:ss";

        /// <summary>
        /// This part is given to the API as the user agent.
        /// </summary>
        private const string UserAgent = "Ixnovia.Company.Real.Communicator";

        /// <summary>
        /// Secret key to authenticate against the API
        /// </summary>
        private string SecretKey { get; set; }
        
        /// <summary>
        /// Client key to authenticate against the API.
        /// </summary>
        private string ClientKey { get; set; }

        /// <summary>
        /// Full file name of the csv that was retrieved from the API.
        /// </summary>
        public string CSVFullFileName { get; private set; } = "";

        /// <summary>
        /// Initializes a new instance of the <see cref="Communicator"/> class.
        /// </summary>
        /// <param name="secretKey">Secret key for HMAC signature</param>
        /// <param name="clientKey">Client key for HMAC signature</param>
        public Communicator(string secretKey, string clientKey)
        {
            ClientKey = clientKey;
            SecretKey = secretKey;
        }

        /// <summary>
        /// Tries to get the booking report for the given date range from the API.
        /// </summary>
        /// <param name="dateFrom">Begin of date range</param>
        /// <param name="dateTo">End of date range</param>
        /// <param name="pathForCSV">Path where the CSV is saved</param>
        /// <param name="timeout">Timeout for every API-call</param>
        /// <exception cref="System.ApplicationException">Exceptions are thrown if there is a problem with CSV file or an issue while retrieving it from the API.</exception>
        /// <exception cref="System.ArgumentException">Exceptions are thrown when invalid parameters are given.</exception>
        public void GetBookingReportFromReal(DateTime dateFrom, DateTime dateTo, string pathForCSV, int timeout)
        {
            if (dateFrom > dateTo)
            {
                throw new ArgumentException(Resources.errorInvalidDateRange);
            }

            if (timeout < 0)
            {
                throw new ArgumentException(Resources.errorInvalidTimeout);
            }

            string timeStampFrom = dateFrom.ToString(ApiDateTimeFormat);
            string timeStampTo = dateTo.ToString(ApiDateTimeFormat);

            // Check if there is already a report from Kaufland.
            Report report = GetBookingReport(timeStampFrom, timeStampTo, timeout);

            // If there is no report, request a new one and try to get it.
            if (report == null)
            {
                if (RequestBookingReports(timeStampFrom, timeStampTo, timeout))
                {
                    report = GetBookingReport(timeStampFrom, timeStampTo, timeout);
                }
                else
                {
                    throw new ApplicationException(string.Format(Resources.errorNoAPIConnection, ""));
                }
            }

            // Got a report from the API? Then save a CSV to the specified path.
            if (report != null)
            {
                DownloadCSV(report, pathForCSV, timeout);
            }
            else
            {
                throw new ApplicationException(Resources.errorNoBookingReport);
            }
        }

        /// <summary>
        /// Tests the connection to the Kaufland-API.
        /// </summary>
        /// <param name="withAccessData">If <c>true</c> then access data is tested, if <c>false</c> then no login is executed and just the connection to the Kaufland-API is checked.</param>
        /// <returns><c>true</c> if connection was successful and <c>false</c> if no connection was possible</returns>
        /// <exception cref="System.ArgumentException">Exceptions are thrown when invalid parameters are given.</exception>
        public bool TestConnection(bool withAccessData)
        {
            bool IsTestSuccessful = false;
            string uri = $"{BaseUrl}status/ping";

            string timeStamp = GetCurrentUnixTimestamp();

            var signature = CreateHmacSignature("GET", uri, "", timeStamp, SecretKey);

            var client = new RestClient(BaseUrl);
            var request = CreateRestRequestForReal("status/ping", Method.GET, ClientKey, timeStamp, signature);

            IRestResponse response = client.Execute(request);

            if (response.ResponseStatus == ResponseStatus.Completed)
            {
                if (withAccessData && response.StatusCode == HttpStatusCode.Unauthorized)
                {
                    throw new ArgumentException(Resources.errorInvalidAccessData);
                }

                IsTestSuccessful = true;
            }

            return IsTestSuccessful;
        }

        /// <summary>
        /// Create a HMAC-Signature for given arguments.
        /// </summary>
        /// <param name="method">HTTP-Method used to retrieve CSV</param>
        /// <param name="uri">Full URI that is used to retrieve the CSV</param>
        /// <param name="body">Body of the request</param>
        /// <param name="timeStamp">Unix-Timestamp</param>
        /// <param name="key">Secret key for HMAC-signature</param>
        /// <returns>HMAC-Signature</returns>
        internal string CreateHmacSignature(string method, string uri, string body, string timeStamp, string key)
        {
            string message = method + "\n" + uri + "\n" + body + "\n" + timeStamp;

            var stringMessage = Encoding.UTF8.GetBytes(message);
            var hmacsha256 = new HMACSHA256(Encoding.UTF8.GetBytes(key));
            return BitConverter.ToString(hmacsha256.ComputeHash(stringMessage)).Replace("-", "").ToLower();
        }

        /// <summary>
        /// Returns current UNIX-Timestamp
        /// </summary>
        /// <returns>UNIX-Timestamp as string.</returns>
        private string GetCurrentUnixTimestamp()
        {
            DateTimeOffset dateTimeOffset = new DateTimeOffset(DateTime.UtcNow);
            return dateTimeOffset.ToUnixTimeSeconds().ToString();
        }

        /// <summary>
        /// Tries to request a new booking report from the Kaufland-API.
        /// </summary>
        /// <param name="timeStampFrom">Date of begin for booking report</param>
        /// <param name="timeStampTo">Date of end for booking report</param>
        /// <param name="timeout">Timeout for every API-call</param>
        /// <returns><c>true</c> if successful and <c>false</c> otherwise</returns>
        /// <exception cref="System.ArgumentException">Exceptions are thrown when invalid parameters are given.</exception>
        internal bool RequestBookingReports(string timeStampFrom, string timeStampTo, int timeout)
        {
            bool IsSuccessful = false;

            var bodyObject = new
            {
                from = timeStampFrom,
                to = timeStampTo
            };

            string body = JsonConvert.SerializeObject(bodyObject);
            string url = $"{BaseUrl}reports/bookings-new";

            string timeStamp = GetCurrentUnixTimestamp();
            string signature = CreateHmacSignature("POST", url, body, timeStamp, SecretKey);

            var client = new RestClient(BaseUrl);
            var request = CreateRestRequestForReal("/reports/bookings-new", Method.POST, ClientKey, timeStamp, signature);
            request.AddJsonBody(new
            {
                from = timeStampFrom,
                to = timeStampTo
            });

            if (timeout != 0)
            {
                request.Timeout = timeout;
            }

            IRestResponse response = client.Execute(request);

            if (response.ResponseStatus == ResponseStatus.Completed)
            {
                IsSuccessful = true;
            }

            if (IsSuccessful)
            {
                if (!response.IsSuccessful)
                {
                    throw new ArgumentException(string.Format(Resources.errorInvalidRequest, response.Content));
                } 
            }

            return IsSuccessful;
        }

        /// <summary>
        /// Retrieves all reports that exist on the Kaufland-API.
        /// </summary>
        /// <param name="timeout">Timeout for every API-call</param>
        /// <returns>List of reports</returns>
        internal List<Report> GetAllReports(int timeout)
        {
            var reports = new List<Report>();
            int offset = 0;
            int dataCount;

            do
            {
                string query = string.Format("?limit=30&offset={0}", offset);
                string url = BaseUrl + "reports/seller" + query;
                string timeStamp = GetCurrentUnixTimestamp();
                var signature = CreateHmacSignature("GET", url, "", timeStamp, SecretKey);
                var client = new RestClient(BaseUrl);
                var request = CreateRestRequestForReal("/reports/seller" + query, Method.GET, ClientKey, timeStamp, signature);

                if (timeout != 0)
                {
                    request.Timeout = timeout;
                }

                IRestResponse<List<Report>> response = client.Execute<List<Report>>(request);

                if (response.ResponseStatus == ResponseStatus.Completed)
                {
                    reports.AddRange(response.Data);

                    offset += response.Data.Count;
                    dataCount = response.Data.Count;
                }
                else
                {
                    throw new ApplicationException(string.Format(Resources.errorNoAPIConnection, response.ErrorMessage));
                }
            } while (dataCount == 30);

            return reports;
        }

        /// <summary>
        /// Waits and checks if there is a booking report for the given timestamps
        /// </summary>
        /// <param name="timeStampFrom">Timestamp for start date</param>
        /// <param name="timeStampTo">Timestamp for end date</param>
        /// <param name="timeout">Timeout for every API-call</param>
        /// <returns>The finished booking report or <c>null</c> if there is none</returns>
        private Report GetBookingReport(string timeStampFrom, string timeStampTo, int timeout)
        {
            Report report = null;
            bool IsNewReport = false;
            int retry = 0;

            do
            {
                // Give Kaufland some time to create the new booking report.
                if (IsNewReport)
                {
                    Thread.Sleep(1000);
                    retry++;
                }

                List<Report> reports = GetAllReports(timeout);

                // Check if there is a fitting saved report with status done.
                report = reports.Where(candidate => candidate.Status == "done" &&
                                                    candidate.URL.Contains(new Uri(new Uri(BaseUrl), "../../report_files/21877416/report_booking_gmu_").AbsoluteUri) &&
                                                    candidate.Params[0].Value.Contains(timeStampFrom) &&
                                                    candidate.Params[0].Value.Contains(timeStampTo)).LastOrDefault();

                if (report == null)
                {
                    // Do we have a new report coming up? Then try it again.
                    IsNewReport = reports.Where(candidate => candidate.Status == "new" &&
                                                    candidate.Params[0].Value.Contains(timeStampFrom) &&
                                                    candidate.Params[0].Value.Contains(timeStampTo))
                                         .Select(candidate => true)
                                         .FirstOrDefault();
                }
                else
                {
                    IsNewReport = false;
                }
            } while (IsNewReport && retry < 60);

            return report;
        }

        /// <summary>
        /// Gets the CSV for given report. Saves it on specified path.
        /// </summary>
        /// <param name="report">Report with information about CSV.</param>
        /// <param name="pathForCSV">Path where to save CSV.</param>
        /// <param name="timeout">Timeout for every API-call</param>
        internal void DownloadCSV(Report report, string pathForCSV, int timeout)
        {
            string url = report.URL;
            string idReport = report.IdReport.ToString();
            string fullUrl = BaseUrl + url;   // url is only used for generating the signature!

            string timeStamp = GetCurrentUnixTimestamp();
            var signature = CreateHmacSignature("GET", fullUrl, "", timeStamp, SecretKey);

            var client = new RestClient(BaseUrl);
            var request = CreateRestRequestForReal(url, Method.GET, ClientKey, timeStamp, signature);

            if (timeout != 0)
            {
                request.Timeout = timeout;
            }

            IRestResponse response = client.Execute(request);

            if (response.ResponseStatus != ResponseStatus.Completed)
            {
                throw new ApplicationException(string.Format(Resources.errorNoAPIConnection, response.ErrorMessage));
            }

            try
            {
                string pathAndFileName = pathForCSV + @"\" + idReport + "_Kaufland.csv";

                using (StreamWriter sw = File.CreateText(pathAndFileName))
                {
                    sw.WriteLine(response.Content);
                }

                CSVFullFileName = pathAndFileName;
            }
            catch (Exception error)
            {
                throw new ApplicationException(string.Format(Resources.errorCreateCSVFailed, error));
            }
        }

        /// <summary>
        /// Creates the RestRequest for given arguments.
        /// </summary>
        /// <param name="url">Full url without base</param>
        /// <param name="method">HTTP-Method used in request</param>
        /// <param name="clientKey">Clientkey for authentication</param>
        /// <param name="timeStamp">UNIX-Timestamp for HMAC-Signature</param>
        /// <param name="hmacSignature">HMAC-Signature</param>
        /// <returns>The prepared request</returns>
        private RestRequest CreateRestRequestForReal(string url, Method method, string clientKey, string timeStamp, string hmacSignature)
        {
            var request = new RestRequest(url, method, DataFormat.Json);
            request.AddHeader("Accept", "application/json");
            request.AddHeader("Hm-Client", ClientKey);
            request.AddHeader("Hm-Timestamp", timeStamp);
            request.AddHeader("Hm-Signature", hmacSignature);
            request.AddHeader("User-Agent", UserAgent);

            return request;
        }
    }
}
