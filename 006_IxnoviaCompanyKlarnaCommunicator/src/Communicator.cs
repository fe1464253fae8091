/*
 * Downloads a settlement report (payouts summary with transactions) as semicolon-separated text
 * from the Klarna or Kustom settlements API through RestSharp, optionally saves it as a CSV file,
 * and can parse it into summary, payout and transaction objects regrouped per payout date for
 * FTPSettlement's CSV output. GetSettlementFromKlarna drives the download: it validates its
 * arguments, calls GetSettlementPayoutsSummaryWithTransactions, which builds a Basic-auth request
 * through CreateRequestWithAuthentication, then writes the file and reports each step through the
 * Process events. ConvertsToNexusFTPSettlement chains the parsing: ResponseCSVToSettlement walks
 * the rows with DeterminesHeaderType and converts them with ReadSummary, ReadPayout and
 * ReadTransaction, and MappingAPIToFTP then flattens the result. Credentials, test flag and proxy
 * are fixed per instance, while CSVFullFileNames accumulates saved paths across calls.
 */
using System;
using System.Collections.Generic;
using System.Text;
using System.IO;
using RestSharp;
using System.Net;
using System.Linq;
using System.Globalization;

namespace Ixnovia.Company.Klarna.Communicator
{
    /// <summary>
    /// Each request builds a fresh RestClient, so between calls an instance keeps only its
    /// settings, the configurable paths and the list of saved files.
    /// </summary>
    public class Communicator
    {
        /// <summary>
        /// Production and playground base addresses; each ends with a slash because endpoint paths
        /// are appended to them without one.
        /// </summary>
        private const string KlarnaBaseUrl = "https://api.klarna.com/";
        private const string KustomBaseUrl = "https://api.kustom.co/";
        private const string KlarnaTestBaseUrl = "https://api.playground.klarna.com/";
        private const string KustomTestBaseUrl = "https://api.playground.kustom.co/";

        /// <summary>
        /// Date-only query format, so the time of day of the requested range is dropped before
        /// sending.
        /// </summary>
        private const string ApiDateTimeFormat = "yyyy-MM-dd";

        // Base addresses of the API: Klarna's unless the constructor with isKlarnaAPI chooses; settable, e.g. for a local stand-in.
        public string BaseUrl = KlarnaBaseUrl;
        public string TestBaseUrl = KlarnaTestBaseUrl;

        /// <summary>
        /// Paths of each CSV written by SaveSettlementAsCSVFile; the shown code only appends, so
        /// the list grows across calls and repeats a path when a fileIndex is reused.
        /// </summary>
        public List<string> CSVFullFileNames { get; private set; } = new List<string>();

        /// <summary>
        /// A null username or password throws APIAccessDataException, while empty strings are
        /// accepted and sent as they are. The base URLs keep their Klarna defaults and no proxy is
        /// set.
        /// </summary>
        public Communicator(string username, string password, bool apiTest)
        {
            Username = username ?? throw new APIAccessDataException(Resources.errorInvalidUsername);
            Password = password ?? throw new APIAccessDataException(Resources.errorInvalidPassword);
            APITest = apiTest;
            Proxy = null;
        }

        /// <summary>
        /// Same checks as the first constructor; a non-null proxy is assigned to every RestClient
        /// this instance creates.
        /// </summary>
        public Communicator(string username, string password, bool apiTest, IWebProxy proxy)
        {
            Username = username ?? throw new APIAccessDataException(Resources.errorInvalidUsername);
            Password = password ?? throw new APIAccessDataException(Resources.errorInvalidPassword);
            APITest = apiTest;
            Proxy = proxy;
        }

        /// <summary>
        /// Field initializers run before this body, so the addresses chosen here replace the Klarna
        /// defaults; false selects the Kustom production and playground addresses.
        /// </summary>
        public Communicator(string username, string password, bool apiTest, IWebProxy proxy, bool isKlarnaAPI)
        {
            Username = username ?? throw new APIAccessDataException(Resources.errorInvalidUsername);
            Password = password ?? throw new APIAccessDataException(Resources.errorInvalidPassword);
            APITest = apiTest;
            Proxy = proxy;
            IsKlarnaAPI = isKlarnaAPI;
            BaseUrl = isKlarnaAPI ? KlarnaBaseUrl : KustomBaseUrl;
            TestBaseUrl = isKlarnaAPI ? KlarnaTestBaseUrl : KustomTestBaseUrl;
        }



        #region Events

        /// <summary>
        /// ProcessInit announces the progress range (GetSettlementFromKlarna sends 0 to 3) before
        /// any ProcessProgress value within it.
        /// </summary>
        public delegate void ProcessInitEventHandler(object sender, int min, int max, string message);
        public event ProcessInitEventHandler ProcessInit;

        public delegate void ProcessProgressEventHandler(object sender, int value, string message);
        public event ProcessProgressEventHandler ProcessProgress;

        /// <summary>
        /// A run that got past argument validation ends with ProcessComplete on success or
        /// ProcessFailed on any exception.
        /// </summary>
        public delegate void ProcessCompleteEventHandler(object sender);
        public event ProcessCompleteEventHandler ProcessComplete;

        public delegate void ProcessFailedEventHandler(object sender);
        public event ProcessFailedEventHandler ProcessFailed;

        /* --- internal --- */

        internal void OnProcessInit(int min, int max, string message)
        {
            // With no subscribers the null-conditional invoke does nothing, so the download runs
            // the same without listeners.
            ProcessInit?.Invoke(this, min, max, message);
        }

        internal void OnProcessProgress(int value, string message)
        {
            ProcessProgress?.Invoke(this, value, message);
        }

        internal void OnProcessComplete()
        {
            ProcessComplete?.Invoke(this);
        }

        internal void OnProcessFailed()
        {
            ProcessFailed?.Invoke(this);
        }

        #endregion Events



        #region Properties

        public SettlementStructureType SettlementStructureType { get; set; }
       

        /// <summary>
        /// Null or empty skips saving in GetSettlementFromKlarna; it is also the folder prefixed to
        /// the paths of the FTP settlement files.
        /// </summary>
        public string OutputFolder { get; set; }

        private string Username { get; }
        private string Password { get; }
        /// <summary>
        /// True makes request URLs start with TestBaseUrl instead of BaseUrl.
        /// </summary>
        private bool APITest { get; set; }
        private IWebProxy Proxy { get; set; }
        private bool IsKlarnaAPI { get; set; }
        #endregion Properties



        #region Methods

        /// <summary>
        /// Connects to the Klarna API and loads the settlement for the given date range.
        /// </summary>
        /// <param name="startDate">The start date of the date range.</param>
        /// <param name="endDate">The end date of the date range.</param>
        /// <param name="fileIndex">The index used in the name of the saved CSV file.</param>
        /// <returns>Returns the settlement data as a CSV.</returns>
        /// <exception cref="ArgumentException">Is thrown when the given date range is invalid.</exception>
        public string GetSettlementFromKlarna(DateTime startDate, DateTime endDate, int fileIndex)
        {
            // A timeout of 0 leaves the request at its default timeout.
            return GetSettlementFromKlarna(startDate, endDate, 0, fileIndex);
        }

        /// <summary>
        /// Connects to the Klarna API and loads the settlement for the given date range.
        /// </summary>
        /// <param name="startDate">The start date of the date range.</param>
        /// <param name="endDate">The end date of the date range.</param>
        /// <param name="timeout">The request timeout, 0 for the default.</param>
        /// <param name="fileIndex">The index used in the name of the saved CSV file.</param>
        /// <returns>Returns the settlement data as a CSV.</returns>
        /// <exception cref="ArgumentException">Is thrown when the given date range or timeout is invalid.</exception>
        public string GetSettlementFromKlarna(DateTime startDate, DateTime endDate, int timeout, int fileIndex)
        {
            // Compares full DateTime values, so an equal start and end is allowed; these checks
            // run before the try block, so they throw without raising ProcessFailed.
            if (startDate > endDate)
            {
                throw new APIDateException(Resources.errorInvalidDateRange);
            }

            if (timeout < 0)
            {
                throw new APITimeoutException(Resources.errorInvalidTimeout);
            }

            try
            {
                OnProcessInit(0, 3, "");

                string settlement = "";

                var startDateString = startDate.ToString(ApiDateTimeFormat);
                var endDateString = endDate.ToString(ApiDateTimeFormat);

                OnProcessProgress(1, "");
                // Throws on a transport failure, a 401 or any other non-200 status, so only a
                // successful response reaches the empty check below.
                settlement = GetSettlementPayoutsSummaryWithTransactions(startDateString, endDateString, timeout).Content;
                // A 200 answer with an empty body is still treated as a failure and goes through
                // the catch below.
                if (string.IsNullOrEmpty(settlement))
                {
                    throw new APIFailedException(Resources.errorNoSettlementData);
                }

                // Step 2 is reported only when a file is written, so listeners may see progress
                // jump from 1 to 3.
                if (!string.IsNullOrEmpty(OutputFolder))
                {
                    OnProcessProgress(2, "");
                    SaveSettlementAsCSVFile(settlement, fileIndex);
                }

                OnProcessProgress(3, "");
                OnProcessComplete();

                return settlement;
            }
            catch
            {
                // Any exception, including the empty-data one above, raises ProcessFailed, and the
                // bare throw then rethrows it with its original stack trace.
                OnProcessFailed();
                throw;
            }
        }

        /// <summary>
        /// Connects to the Klarna API and tests the connection.
        /// </summary>
        /// <returns>Returns true when the connection was successfull, otherwise false.</returns>
        public bool TestConnection()
        {
            // Without access data the request carries no credentials, so reaching the server with
            // any HTTP answer counts as success.
            return TestConnection(false);
        }

        /// <summary>
        /// Connects to the Klarna API and tests the connection.
        /// </summary>
        /// <returns>Returns true when the connection was successfull, otherwise false.</returns>
        /// <exception cref="ArgumentException">Is thrown when the access data is rejected.</exception>
        public bool TestConnection(bool withAccessData)
        {
            bool ok=false;

            Method method;
            method = Method.GET;

            string url;
            // Same endpoint as the settlement download, but sent without date parameters.
            url = (APITest ? TestBaseUrl : BaseUrl) + "settlements/v1/reports/payouts-summary-with-transactions";

            RestClient client = new RestClient(BaseUrl);
            if (Proxy != null)
            {
                client.Proxy = Proxy;
            }

            RestRequest request;
            if (withAccessData)
            {
                // Adds the Basic authorization header so that a 401 can show the credentials are
                // wrong.
                request = CreateRequestWithAuthentication(url, method);
            }
            else
            {
                // Built without a method argument, which RestSharp treats as GET.
                request = new RestRequest(url);
            }

            IRestResponse response = client.Execute(request);
            // Completed means an HTTP answer arrived, whatever its status code; network errors and
            // timeouts leave ok false.
            if (response.ResponseStatus == ResponseStatus.Completed)
            {
                // Only 401 is checked, so other error statuses such as 400 or 403 still return
                // true.
                if (withAccessData && response.StatusCode == HttpStatusCode.Unauthorized)
                {
                    throw new System.ArgumentException(Resources.errorInvalidAccessData);
                }

                ok = true;
            }

            return ok;
        }

        #endregion Methods



        #region internal methods

        internal RestRequest CreateRequestWithAuthentication(string url, Method method)
        {
            // Builds an HTTP Basic header from the UTF-8 bytes of user:password in Base64; for
            // example, user u and password p give Basic dTpw.
            string credentials = Username + ":" + Password;
            string base64string = "Basic " + Convert.ToBase64String(System.Text.Encoding.UTF8.GetBytes(credentials));

            RestRequest request = new RestRequest(url, method, DataFormat.Json);
            request.AddHeader("Authorization", base64string);

            return request;
        }

        /// <summary>
        /// Connects to the Klarna API endpoint "GET /settlements/v1/reports/payouts-summary-with-transactions" and returns the found settlements.
        /// </summary>
        /// <param name="startDate">Format "yyyy-MM-dd".</param>
        /// <param name="endDate">Format "yyyy-MM-dd".</param>
        /// <returns>The loaded settlment.</returns>
       internal IRestResponse GetSettlementPayoutsSummaryWithTransactions(string startDate, string endDate, int timeout)
        {
            Method method;
            method = Method.GET;

            string url = "";
            // The playground address replaces the production one when APITest is set, and the
            // endpoint path is appended after either one.
            if (APITest)
            {
                url = TestBaseUrl;
            }
            else
            {
                url = BaseUrl;
            }
            url += "settlements/v1/reports/payouts-summary-with-transactions";

            RestClient client = new RestClient(BaseUrl);
            if (Proxy != null)
            {
                client.Proxy = Proxy;
            } 

            // Request
            var request = CreateRequestWithAuthentication(url, method);
            request.AddParameter("start_date", startDate, ParameterType.QueryString);
            request.AddParameter("end_date", endDate, ParameterType.QueryString);
            // Zero leaves RestSharp's default timeout in place; RestSharp reads the value in
            // milliseconds, and GetSettlementFromKlarna has already rejected negatives.
            if (timeout > 0)
            {
                request.Timeout = timeout;
            }

            // Response
            var response = client.Execute(request);

            // The order of checks matters: a transport failure first, since it has no status code
            // to inspect, then 401 as an access-data error, then any other non-200 as a failure
            // whose message is the response body.
            if (response.ResponseStatus != ResponseStatus.Completed)
            {
                throw new APIFailedException(string.Format(Resources.errorNoAPIConnection, response.ErrorMessage));
            }

            if (response.StatusCode == HttpStatusCode.Unauthorized)
            {
                throw new APIAccessDataException(Resources.errorInvalidAccessData);
            }

            if (response.StatusCode != HttpStatusCode.OK)
            {
                throw new APIFailedException(response.Content);
            }

            return response;
        }

        private void SaveSettlementAsCSVFile(string settlementData, int fileIndex)
        {
            // Example: fileIndex 3 gives KlarnaSettlementPayoutsSummaryWithTransactions_3.csv
            // inside OutputFolder, and reusing an index overwrites the earlier file.
            string fileName = string.Format(@"KlarnaSettlementPayoutsSummaryWithTransactions_{0}.csv", fileIndex);
            var fullFileName = Path.Combine(OutputFolder, fileName);

            CreateCSVFile(settlementData, fullFileName);
            // Recorded only after the write succeeded, because CreateCSVFile throws otherwise.
            CSVFullFileNames.Add(fullFileName);
        }

        internal void CreateCSVFile(string csvData, string pathForCSV)
        {
            try
            {
                // Append false truncates an existing file; Encoding.Default depends on the runtime
                // and system, so the file's bytes can differ between machines.
                using (StreamWriter sw = new StreamWriter(pathForCSV, false, Encoding.Default))
                {
                    // WriteLine adds a line break after the data, so the file ends with one
                    // newline more than the response.
                    sw.WriteLine(csvData);
                }
            }
            catch (Exception ex)
            {
                // Any failure, such as a missing folder or a denied path, is rewrapped, and only
                // the original message is kept.
                throw new StreamWriterException(String.Format(Resources.errorCreateCSVFileFailed, ex.Message));
            }
        }

        /// <summary>
        /// Parses the raw response, regroups it per payout date, then renders one CSV text per date
        /// with its target path under OutputFolder; the returned pairs are only built here, not
        /// written.
        /// </summary>
        internal List<Tuple<string, string>> ConvertsToNexusFTPSettlement(string responseString)
        {
            SettlementPayoutsSummaryWithTransactions settlement = ResponseCSVToSettlement(responseString);
            List<FTPSettlement> ftpSettlement = MappingAPIToFTP(settlement);
            return FTPSettlement.FTPSettlementsToSettlementCSV(ftpSettlement, OutputFolder);
        }

        internal SettlementHeaderType DeterminesHeaderType(string header)
        {
            // Checked in the order summary, payout, transaction; any line that matches none of the
            // three exact headers counts as a data row (NoHeader).
            SettlementHeaderType retVal = SettlementHeaderType.NoHeader;
            if (IsSettlementSummaryHeader(header)) retVal = SettlementHeaderType.Summary;
            else if (IsSettlementPayoutHeader(header)) retVal = SettlementHeaderType.Payout;
            else if (IsSettlementTransactionHeader(header)) retVal = SettlementHeaderType.Transaction;
            return retVal;
        }

        internal bool IsSettlementSummaryHeader(string header)
        {
            bool retVal = false;
            // Fourteen columns, matching the field count ReadSummary requires.
            string expectedHeader = "summary_total_sale_amount;summary_total_fee_amount;summary_total_return_amount;summary_total_reversal_amount;summary_total_commission_amount;summary_total_holdback_amount;summary_total_repay_amount;summary_total_release_amount;summary_total_fee_correction_amount;summary_total_settlement_amount;summary_total_tax_amount;summary_settlement_currency;summary_payout_date_start;summary_payout_date_end";
            // Trim removes a trailing carriage return left by splitting CRLF text on newlines, and
            // ToLower makes the match case-insensitive; otherwise text and column order must match
            // exactly, quotes are not stripped, and a null header returns false.
            if (header?.Trim()?.ToLower() == expectedHeader)
            {
                retVal = true;
            }
            return retVal;
        }

        internal bool IsSettlementPayoutHeader(string header)
        {
            bool retVal = false;
            // Sixteen columns, matching the field count ReadPayout requires.
            string expectedHeader = "total_sale_amount;total_fee_amount;total_return_amount;total_reversal_amount;total_commission_amount;total_holdback_amount;total_repay_amount;total_release_amount;total_fee_correction_amount;total_settlement_amount;total_tax_amount;payment_reference;settlement_currency;payout_date;merchant_id;merchant_settlement_type";
            if (header?.Trim()?.ToLower() == expectedHeader)
            {
                retVal = true;
            }
            return retVal;
        }

        internal bool IsSettlementTransactionHeader(string header)
        {
            bool retVal = false;
            // Twelve columns, matching the field count ReadTransaction requires.
            string expectedHeader = "type;capture_date;sale_date;order_id;short_order_id;capture_id;merchant_reference1;merchant_reference2;amount;posting_currency;refund_id;purchase_country";
            if (header?.Trim()?.ToLower() == expectedHeader)
            {
                retVal = true;
            }
            return retVal;
        }

        /// <summary>
        /// Expects a summary header and one summary row, then blocks each made of a payout header,
        /// one payout row, a transaction header and zero or more transaction rows. Example: the six
        /// rows summary header, summary, payout header, payout, transaction header, transaction
        /// give one payout holding one transaction.
        /// </summary>
        internal SettlementPayoutsSummaryWithTransactions ResponseCSVToSettlement(string response)
        {
            // Only exactly empty lines are dropped; other lines keep any carriage return, which
            // the header checks trim away.
            string[] responseRows = response.Split('\n').Where(s => s != string.Empty).ToArray();
            int row = 0;

            if (DeterminesHeaderType(responseRows[row]) != SettlementHeaderType.Summary)
            {
                throw new SettlementFormatException(Resources.errorInvalidSettlementPayoutsSummaryWithTransactions);
            }
            // A summary header with no values row ends here with the no-data error.
            if (responseRows.Length < 2)
            {
                throw new APIFailedException(Resources.errorNoSettlementData);
            }

            row++;
            var settlementSummary = ReadSummary(responseRows[row]);

            row++;
            List<SettlementPayoutWithTransactions> payoutsWithTransactions = new List<SettlementPayoutWithTransactions>();
            // Each pass consumes one whole payout block; a summary row followed by nothing yields
            // an empty payout list.
            while (row < responseRows.Length)
            {
                if (DeterminesHeaderType(responseRows[row]) != SettlementHeaderType.Payout)
                {
                    throw new SettlementFormatException(Resources.errorInvalidSettlementPayoutsSummaryWithTransactions);
                }

                row++;
                var payout = ReadPayout(responseRows[row]);

                row++;
                if (DeterminesHeaderType(responseRows[row]) != SettlementHeaderType.Transaction)
                {
                    throw new SettlementFormatException(Resources.errorInvalidSettlementPayoutsSummaryWithTransactions);
                }

                row++;
                var transactions = new List<SettlementTransaction>();
                // Transaction rows are taken until a line is recognised as any header; that line
                // must then be a payout header, or the next pass rejects it.
                while (row < responseRows.Length && DeterminesHeaderType(responseRows[row]) == SettlementHeaderType.NoHeader)
                {
                    var transaction = ReadTransaction(responseRows[row]);
                    transactions.Add(transaction);
                    row++;
                }

                payout.Transactions = transactions;
                payoutsWithTransactions.Add(payout);
            }

            settlementSummary.PayoutsWithTransactions = payoutsWithTransactions;
            return settlementSummary;
        }

        /// <summary>
        /// Reads the settlment summary.
        /// </summary>
        /// <param name="responseSummaryRow">The Settlement Summary row as a string.</param>
        /// <returns>The converted settlement summary object.</returns>
        private SettlementPayoutsSummaryWithTransactions ReadSummary(string responseSummaryRow)
        {
            // Quotes are stripped before splitting, and the field count must equal the 14 header
            // columns.
            string[] parts = responseSummaryRow.Replace("\"", "").Split(';');
            if (parts.Length != 14)
            {
                throw new SettlementFormatException(Resources.errorInvalidSettlementPayoutsSummaryWithTransactions);
            }

            // Dates are parsed with the machine's current culture and converted to UTC only when
            // the text carries a time zone, so results depend on the running system.
            try
            {
                // Amounts may use a comma as decimal separator: 12,50 becomes 12.50 and parses
                // invariantly to 12.50, while 1.234,56 becomes 1.234.56, fails, and ends as
                // SettlementFormatException.
                var settlementSummary = new SettlementPayoutsSummaryWithTransactions
                (
                    Convert.ToDecimal(parts[0].Replace(",", "."), CultureInfo.InvariantCulture),
                    Convert.ToDecimal(parts[1].Replace(",", "."), CultureInfo.InvariantCulture),
                    Convert.ToDecimal(parts[2].Replace(",", "."), CultureInfo.InvariantCulture),
                    Convert.ToDecimal(parts[3].Replace(",", "."), CultureInfo.InvariantCulture),
                    Convert.ToDecimal(parts[4].Replace(",", "."), CultureInfo.InvariantCulture),
                    Convert.ToDecimal(parts[5].Replace(",", "."), CultureInfo.InvariantCulture),
                    Convert.ToDecimal(parts[6].Replace(",", "."), CultureInfo.InvariantCulture),
                    Convert.ToDecimal(parts[7].Replace(",", "."), CultureInfo.InvariantCulture),
                    Convert.ToDecimal(parts[8].Replace(",", "."), CultureInfo.InvariantCulture),
                    Convert.ToDecimal(parts[9].Replace(",", "."), CultureInfo.InvariantCulture),
                    Convert.ToDecimal(parts[10].Replace(",", "."), CultureInfo.InvariantCulture),
                    parts[11],
                    DateTime.Parse(parts[12], CultureInfo.CurrentCulture, DateTimeStyles.AdjustToUniversal),
                    DateTime.Parse(parts[13], CultureInfo.CurrentCulture, DateTimeStyles.AdjustToUniversal)
                );

                return settlementSummary;
            }
            catch
            {
                // Any parse error is replaced by the same format error, so the failing field is
                // not reported.
                throw new SettlementFormatException(Resources.errorInvalidSettlementPayoutsSummaryWithTransactions);
            }
        }

        /// <summary>
        /// Reads the settlment payout.
        /// </summary>
        /// <param name="responsePayoutRow">The Settlement payout row as a string.</param>
        /// <returns>The converted payout object.</returns>
        private SettlementPayoutWithTransactions ReadPayout(string responsePayoutRow)
        {
            string[] parts = responsePayoutRow.Replace("\"", "").Split(';');
            // Sixteen fields are required; indexes 11 to 15 are payment reference, currency,
            // payout date, merchant id and settlement type.
            if (parts.Length != 16)
            {
                throw new SettlementFormatException(Resources.errorInvalidSettlementPayoutsSummaryWithTransactions);
            }

            try
            {
                // Same comma-to-dot decimal handling and culture-dependent date parsing as
                // ReadSummary.
                var settlementPayout = new SettlementPayoutWithTransactions
                (
                    Convert.ToDecimal(parts[0].Replace(",", "."), CultureInfo.InvariantCulture),
                    Convert.ToDecimal(parts[1].Replace(",", "."), CultureInfo.InvariantCulture),
                    Convert.ToDecimal(parts[2].Replace(",", "."), CultureInfo.InvariantCulture),
                    Convert.ToDecimal(parts[3].Replace(",", "."), CultureInfo.InvariantCulture),
                    Convert.ToDecimal(parts[4].Replace(",", "."), CultureInfo.InvariantCulture),
                    Convert.ToDecimal(parts[5].Replace(",", "."), CultureInfo.InvariantCulture),
                    Convert.ToDecimal(parts[6].Replace(",", "."), CultureInfo.InvariantCulture),
                    Convert.ToDecimal(parts[7].Replace(",", "."), CultureInfo.InvariantCulture),
                    Convert.ToDecimal(parts[8].Replace(",", "."), CultureInfo.InvariantCulture),
                    Convert.ToDecimal(parts[9].Replace(",", "."), CultureInfo.InvariantCulture),
                    Convert.ToDecimal(parts[10].Replace(",", "."), CultureInfo.InvariantCulture),
                    parts[11],
                    parts[12],
                    DateTime.Parse(parts[13], CultureInfo.CurrentCulture, DateTimeStyles.AdjustToUniversal),
                    parts[14],
                    parts[15]
                );

                return settlementPayout;
            }
            catch
            {
                throw new SettlementFormatException(Resources.errorInvalidSettlementPayoutsSummaryWithTransactions);
            }
        }

        /// <summary>
        /// Reads the settlment transaction.
        /// </summary>
        /// <param name="responseTransactionRow">The Settlement transaction row as a string.</param>
        /// <returns>The converted Transaction object.</returns>
        private SettlementTransaction ReadTransaction(string responseTransactionRow)
        {
            string[] parts = responseTransactionRow.Replace("\"", "").Split(';');
            // Twelve fields are required; only the amount at index 8 becomes a number and the
            // capture and sale dates at 1 and 2 become dates, while the rest stay text.
            if (parts.Length != 12)
            {
                throw new SettlementFormatException(Resources.errorInvalidSettlementPayoutsSummaryWithTransactions);
            }

            try
            {
                var settlementTransaction = new SettlementTransaction
                (
                    parts[0],
                    DateTime.Parse(parts[1], CultureInfo.CurrentCulture, DateTimeStyles.AdjustToUniversal),
                    DateTime.Parse(parts[2], CultureInfo.CurrentCulture, DateTimeStyles.AdjustToUniversal),
                    parts[3],
                    parts[4],
                    parts[5],
                    parts[6],
                    parts[7],
                    Convert.ToDecimal(parts[8].Replace(",", "."), CultureInfo.InvariantCulture),
                    parts[9],
                    parts[10],
                    parts[11]
                );

                return settlementTransaction;
            }
            catch
            {
                throw new SettlementFormatException(Resources.errorInvalidSettlementPayoutsSummaryWithTransactions);
            }
        }

        /// <summary>
        /// Maps the API Settlement Strucutre to the FTP strucutre
        /// </summary>
        /// <param name="settlementSummary">The loaded Settlement Strucutre from the API</param>
        /// <returns>A List of the Settlement Format of the FTP strucutre</returns>
        internal List<FTPSettlement> MappingAPIToFTP(SettlementPayoutsSummaryWithTransactions settlementSummary)
        {
            List<FTPSettlement> list = new List<FTPSettlement>();

            // Payouts are grouped by their exact PayoutDate value, time included, and each group
            // becomes one FTPSettlement merging the transactions of all its payouts; each payout's
            // Transactions must be set, as ResponseCSVToSettlement does.
            var groupPayout = settlementSummary.PayoutsWithTransactions.GroupBy(payout => 
            payout.PayoutDate).ToDictionary(g => g.Key, g => g.ToList<SettlementPayoutWithTransactions>());

            foreach (DateTime date in groupPayout.Keys)
            {
                List<FTPSettlementTransaction> transactions =new List<FTPSettlementTransaction>();
                foreach (SettlementPayoutWithTransactions item in groupPayout[date])
                {
                    // The payout's merchant id becomes the Shop ID of each of its transactions.
                    string shopID = item.MerchantID;
                    foreach (SettlementTransaction transaction in item.Transactions)
                    {
                        string orderID="";
                        // Refund rows use RefundID and others use OrderID: a refund with OrderID
                        // O1 and RefundID R1 gets KlarnaInvoiceNo O1 and KlarnaInvoiceNo2 R1.
                        if (String.IsNullOrEmpty(transaction.RefundID))
                        {
                            orderID = transaction.OrderID;
                        }
                        else
                        {
                            orderID = transaction.RefundID;
                        }
                        // Positional mapping: capture date, type, posting currency, amount, tax
                        // amount 0, OrderID as invoice number, MerchantReference1 as order id, tax
                        // 0, shop id, refund-or-order id, group payout date, MerchantReference2,
                        // ShortOrderID.
                        FTPSettlementTransaction ftpSettlement = new FTPSettlementTransaction(
                            transaction.CaptureDate,
                            transaction.Type,
                            transaction.PostingCurrency,
                            transaction.Amount,
                            0,
                            transaction.OrderID, transaction.MerchantReference1,
                            0, shopID ,orderID,
                            date,
                            transaction.MerchantReference2,
                            transaction.ShortOrderID);
                        transactions.Add(ftpSettlement);
                    }
                }
                list.Add(new FTPSettlement(date) { Transactions= transactions}); 
            }
            return list;
        }
        #endregion internal methods
    }
}
