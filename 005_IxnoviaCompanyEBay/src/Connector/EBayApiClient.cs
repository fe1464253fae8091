/*
 * Connects to eBay's account and finances REST APIs with a refresh token and turns the payouts in
 * a date range into one semicolon-separated CSV file per payout. DownloadPayoutsAsCSV drives the
 * flow. LoginAsync trades the refresh token for an access token and builds the shared HttpClient.
 * ParsePayoutValues then pages through the payouts, and ParseTransactionValues pages through each
 * payout's transactions and sums their marketplace fees. AccumulateNexusValues turns the matching
 * transactions into signed decimal rows, which ExportValuesAsCSV and CreateCSV write under
 * FilePath. Every request method reads _apiClient, which is null until LoginAsync has run, so
 * login has to come first.
 */
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Http;
using System.Threading.Tasks;
using Ixnovia.Company.EBay.Model;
using eBay.ApiClient.Auth.OAuth2;
using eBay.ApiClient.Auth.OAuth2.Model;
using IdentityModel.Client;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;


namespace Ixnovia.Company.EBay.Connector
{
    /// <summary>
    /// API Client for the communication with the eBay API
    /// </summary>
    public class EBayApiClient
    {
        // Base addresses of the eBay APIs (settings; the defaults are eBay's own, the token address is the OAuthEnvironment's)
        public static string EBayApiUrl { get; set; } = "https://api.ebay.com";
        /// <summary>
        /// The host addresses are static and read only in the constructor, so changing one affects
        /// only clients created afterwards.
        /// </summary>
        public static string SandboxApiUrl { get; set; } = "https://api.sandbox.ebay.com";
        /// <summary>
        /// The apiz hosts serve the finances endpoints, and the api hosts serve the account
        /// endpoints.
        /// </summary>
        public static string EBayApizUrl { get; set; } = "https://apiz.ebay.com";
        public static string SandboxApizUrl { get; set; } = "https://apiz.sandbox.ebay.com";
        private const int MaxBlockSize = 1000;
        /// <summary>
        /// Fixed per instance by the useSandbox flag; each request appends its endpoint path to one
        /// of these by plain string concatenation.
        /// </summary>
        private readonly string _baseUrl;
        private readonly string _basezUrl;
        /// <summary>
        /// Tells OAuth2Api.GetAccessToken whether to issue the token from the sandbox or from
        /// production.
        /// </summary>
        private readonly OAuthEnvironment _ebayEnvironment;
        /// <summary>
        /// Null until LoginAsync runs; each login replaces it with a new client that carries the
        /// fresh bearer token.
        /// </summary>
        private HttpClient _apiClient;
        private HttpClientHandler _apiClientHandler;
        /// <summary>
        /// Long-lived token that LoginAsync exchanges for an access token on every call.
        /// </summary>
        private string RefreshToken { get; set; }
        /// <summary>
        /// Page size sent as the limit query parameter for payouts and transactions; paging then
        /// advances by the limit echoed in each response.
        /// </summary>
        public int Limit { get; set; } = 1000;
        /// <summary>
        /// Applied to a new handler inside LoginAsync, so a change takes effect only at the next
        /// login.
        /// </summary>
        public WebProxy Proxy { get; set; }
        /// <summary>
        /// Target directory for the CSV files; ExportValuesAsCSV creates it when it is missing.
        /// </summary>
        public string FilePath { get; set; }
        /// <summary>
        /// Used in the CSV file name and in the first line of the file; it has to be set before
        /// exporting, because Regex.Replace throws on a null input.
        /// </summary>
        public string SellerName { get; set; }
        private string _accessToken = "";
        /// <summary>
        /// Scopes requested with every token exchange; the refresh token must have been granted
        /// them to cover the account read and finances calls made here.
        /// </summary>
        private readonly List<string> _scopes = new List<string>
        {
            "https://api.ebay.com/oauth/api_scope",
            "https://api.ebay.com/oauth/api_scope/sell.account.readonly",
            "https://api.ebay.com/oauth/api_scope/sell.finances"
        };

        /// Eventhandler for the Payout download
        public event ProcessProgressEventHandler ProcessProgress;

        /// <summary>
        /// Constructor
        /// </summary>
        /// <param name="refreshToken"></param>
        /// <param name="filePath"></param>
        /// <param name="proxy"></param>
        /// <param name="useSandbox"></param>
        public EBayApiClient(string refreshToken, string filePath, WebProxy proxy = null, bool useSandbox = false)
        {
            // Stores settings only; no network call happens until LoginAsync.
            this.RefreshToken = refreshToken;
            this.FilePath = filePath;
            this.Proxy = proxy;
            // The one flag picks the API host, the apiz host and the token environment together,
            // so a client never mixes sandbox with production.
            if (useSandbox)
            {
                _baseUrl = SandboxApiUrl;
                _basezUrl = SandboxApizUrl;
                _ebayEnvironment = OAuthEnvironment.SANDBOX;
            }
            else
            {
                _baseUrl = EBayApiUrl;
                _basezUrl = EBayApizUrl;
                _ebayEnvironment = OAuthEnvironment.PRODUCTION;
            }
            // Loads the application credentials from ebay-config.yaml in the application base
            // directory; the token exchange in LoginAsync relies on them.
            CredentialUtil.Load(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ebay-config.yaml"));
        }

        /// <summary>
        /// Login to eBay API
        /// </summary>
        /// <returns></returns>
        private async Task<bool> LoginAsync()
        {
            var result = true;
            // Synchronous call that exchanges the refresh token for an access token limited to
            // _scopes, so this method blocks even though it is async.
            var response = new OAuth2Api().GetAccessToken(_ebayEnvironment, RefreshToken, _scopes);
            // A non-empty error message means the exchange failed. The exception is thrown here,
            // so the method either returns true or throws and never returns false.
            if (!string.IsNullOrEmpty(response.ErrorMessage))
            {
                result = false;
                throw new APIBadRequestException(response.ErrorMessage);
            }

            // The token is not refreshed during a session; each DownloadPayoutsAsCSV call logs in
            // again and gets a new one.
            _accessToken = response.AccessToken.Token;

            // Each login builds a new handler carrying the current Proxy; passing true to
            // HttpClient makes the client dispose that handler along with itself.
            _apiClientHandler = new HttpClientHandler
            {
                Proxy = Proxy
            };
            _apiClient = new HttpClient(_apiClientHandler, true);
            // Every later GET sends a JSON Accept header and the bearer token set on the next
            // line.
            _apiClient.DefaultRequestHeaders.Add("Accept", "application/json");
            _apiClient.SetBearerToken(_accessToken);

            // Only keeps the method awaitable; no asynchronous work takes place.
            await Task.CompletedTask;

            return result;
        }

        /// <summary>
        /// Test connection to eBay API
        /// </summary>
        /// <returns></returns>
        public async Task<bool> TestConnection()
        {
            // Returns true on success; a token failure propagates as APIBadRequestException rather
            // than as false.
            return await LoginAsync();
        }

        /// <summary>
        /// Get Payments program of eBay API
        /// </summary>
        /// <returns></returns>
        public async Task<string> GetPaymentsProgram()
        {
            // Marketplace and program are fixed in the path; the call needs a prior LoginAsync,
            // otherwise _apiClient is null.
            var endpoint = "/sell/account/v1/payments_program/EBAY_DE/EBAY_PAYMENTS";
            var response = await _apiClient.GetAsync(_baseUrl + endpoint);
            if (!response.IsSuccessStatusCode)
            {
                // Unlike the other requests, a failure here is raised as APIBadRequestException,
                // with status code and reason phrase as the message.
                throw new APIBadRequestException(response.StatusCode + " " + response.ReasonPhrase);
            }

            // Returns the raw JSON body unparsed.
            var result = await response.Content.ReadAsStringAsync();

            return result;
        }

        /// <summary>
        /// Get Payment program Onboarding of eBay API
        /// </summary>
        /// <returns></returns>
        private async Task<string> GetPaymentsProgramOnboarding()
        {
            var endpoint = "/sell/account/v1/payments_program/EBAY_DE/EBAY_PAYMENTS/onboarding";
            var response = await _apiClient.GetAsync(_baseUrl + endpoint);
            if (!response.IsSuccessStatusCode)
            {
                // Any non-success status, not only 404, is reported as APINotFoundException.
                throw new APINotFoundException(response.StatusCode + " " + response.ReasonPhrase);
            }

            var result = await response.Content.ReadAsStringAsync();

            return result;
        }

        /// <summary>
        /// Get Privilege of eBay API
        /// </summary>
        /// <returns></returns>
        private async Task<string> GetPrivilege()
        {
            var endpoint = "/sell/account/v1/privilege";
            var response = await _apiClient.GetAsync(_baseUrl + endpoint);
            if (!response.IsSuccessStatusCode)
            {
                throw new APINotFoundException(response.StatusCode + " " + response.ReasonPhrase);
            }

            var result = await response.Content.ReadAsStringAsync();

            return result;
        }

        /// <summary>
        /// Get Transactions of eBay API
        /// </summary>
        /// <returns></returns>
        private async Task<string> GetTransactions(string payoutId, int offset = 0)
        {
            // The doubled braces are literal, so payout id 123 yields filter=payoutId:{123}; limit
            // comes from Limit and offset from the caller's paging.
            var endpoint = $"/sell/finances/v1/transaction?limit={Limit}&offset={offset}&filter=payoutId:{{{payoutId}}}";
            // Finances endpoints are served from the apiz host.
            var response = await _apiClient.GetAsync(_basezUrl + endpoint);
            if (!response.IsSuccessStatusCode)
            {
                throw new APINotFoundException(response.StatusCode + " " + response.ReasonPhrase);
            }

            var result = await response.Content.ReadAsStringAsync();

            return result;
        }

        /// <summary>
        /// Get Payouts of eBay API
        /// </summary>
        /// <returns></returns>
        private async Task<string> GetPayouts(DateTime reportsSince, DateTime reportsUntil, int offset = 0)
        {
            // SpecifyKind removes the Kind so the O format prints no offset, and a literal Z
            // follows. The bounds are therefore sent as UTC whatever their kind, without
            // conversion; midnight becomes T00:00:00.0000000Z. Both bounds form one bracketed
            // range.
            var endpoint =
                $"/sell/finances/v1/payout?limit={Limit}&offset={offset}&filter=payoutDate:[{DateTime.SpecifyKind(reportsSince, DateTimeKind.Unspecified):O}Z..{DateTime.SpecifyKind(reportsUntil, DateTimeKind.Unspecified):O}Z]"; //RFC3339 encoded
            var response = await _apiClient.GetAsync(_basezUrl + endpoint);
            if (!response.IsSuccessStatusCode)
            {
                throw new APINotFoundException(response.StatusCode + " " + response.ReasonPhrase);
            }

            var result = await response.Content.ReadAsStringAsync();

            return result;
        }

        /// <summary>
        /// Get Payout of eBay API
        /// </summary>
        /// <returns></returns>
        private async Task<string> GetPayout(string payoutId)
        {
            // Fetches a single payout by id from the apiz host and returns the raw JSON.
            var endpoint = $"/sell/finances/v1/payout/{payoutId}";
            var response = await _apiClient.GetAsync(_basezUrl + endpoint);
            if (!response.IsSuccessStatusCode)
            {
                throw new APINotFoundException(response.StatusCode + " " + response.ReasonPhrase);
            }

            var result = await response.Content.ReadAsStringAsync();

            return result;
        }

        /// <summary>
        /// Get Payout Summary of eBay API
        /// </summary>
        /// <returns></returns>
        private async Task<string> GetPayoutSummary()
        {
            // Fetches the payout summary without filters and returns the raw JSON.
            var endpoint = $"/sell/finances/v1/payout_summary";
            var response = await _apiClient.GetAsync(_basezUrl + endpoint);
            if (!response.IsSuccessStatusCode)
            {
                throw new APINotFoundException(response.StatusCode + " " + response.ReasonPhrase);
            }

            var result = await response.Content.ReadAsStringAsync();

            return result;
        }

        /// <summary>
        /// Parse the payout values of the eBay API response
        /// </summary>
        /// <param name="reportsSince"></param>
        /// <param name="reportsUntil"></param>
        /// <param name="offset"></param>
        /// <returns></returns>
        private async Task<List<Payout>> ParsePayoutValues(DateTime reportsSince, DateTime reportsUntil, int offset = 0)
        {
            var payouts = new List<Payout>();
            // Starts empty so the loop condition has an object to test even before any page is
            // parsed.
            var payoutsObject = new JObject();
            // Fetches page after page, moving offset forward, until a response carries no next
            // link.
            do
            {
                // An empty body skips parsing and leaves offset unchanged.
                var result = await GetPayouts(reportsSince, reportsUntil, offset);
                if (result != "")
                {
                    payoutsObject = JObject.Parse(result);
                    // Each payout is mapped field by field. Missing fields become empty strings,
                    // except Amount.ConvertedFromCurrency, which becomes --.
                    foreach (var payout in payoutsObject["payouts"])
                    {
                        try
                        {
                            // TotalAmount below is filled from the same amount object as Amount;
                            // AccumulateNexusValues reads TotalAmount.Value as the payout total.
                            payouts.Add(new Payout()
                            {
                                Amount = new Amount()
                                {
                                    ConvertedFromCurrency = payout["amount"]?["convertedFromCurrency"]?.ToString() ?? "--",
                                    ConvertedFromValue = payout["amount"]?["convertedFromValue"]?.ToString() ?? "",
                                    Currency = payout["amount"]?["currency"]?.ToString() ?? "",
                                    ExchangeRate = payout["amount"]?["exchangeRate"]?.ToString() ?? "",
                                    Value = payout["amount"]?["value"]?.ToString() ?? ""
                                },
                                BankReference = payout["bankReference"]?.ToString() ?? "",
                                LastAttemptedPayoutDate = payout["lastAttemptedPayoutDate"]?.ToString() ?? "",
                                PayoutDate = payout["payoutDate"]?.ToString() ?? "",
                                PayoutId = payout["payoutId"]?.ToString() ?? "",
                                PayoutInstrument = new PayoutInstrument()
                                {
                                    AccountLastFourDigits = payout["payoutInstrument"]?["accountLastFourDigits"]
                                                                ?.ToString() ?? "",
                                    InstrumentType = payout["payoutInstrument"]?["instrumentType"]?.ToString() ?? "",
                                    Nickname = payout["payoutInstrument"]?["nickname"]?.ToString() ?? ""
                                },
                                PayoutMemo = payout["payoutMemo"]?.ToString() ?? "",
                                PayoutStatus = payout["payoutStatus"]?.ToString() ?? "",
                                PayoutStatusDescription = payout["payoutStatusDescription"]?.ToString() ?? "",
                                TotalAmount = new Amount()
                                {
                                    ConvertedFromCurrency = payout["amount"]?["convertedFromCurrency"]?.ToString() ?? "",
                                    ConvertedFromValue = payout["amount"]?["convertedFromValue"]?.ToString() ?? "",
                                    Currency = payout["amount"]?["currency"]?.ToString() ?? "",
                                    ExchangeRate = payout["amount"]?["exchangeRate"]?.ToString() ?? "",
                                    Value = payout["amount"]?["value"]?.ToString() ?? ""
                                },
                                TotalFee = new Amount()
                                {
                                    ConvertedFromCurrency = payout["totalFee"]?["convertedFromCurrency"]?.ToString() ?? "",
                                    ConvertedFromValue = payout["totalFee"]?["convertedFromValue"]?.ToString() ?? "",
                                    Currency = payout["totalFee"]?["currency"]?.ToString() ?? "",
                                    ExchangeRate = payout["totalFee"]?["exchangeRate"]?.ToString() ?? "",
                                    Value = payout["totalFee"]?["value"]?.ToString() ?? "",
                                },
                                TransactionCount = payout["transactionCount"]?.ToString() ?? ""
                            });
                        }
                        catch (NullReferenceException e)
                        {
                            // A NullReferenceException while mapping drops only that payout; the
                            // rest of the page is still read.
                            Console.WriteLine("Value not present. Skipping...");
                        }
                    }

                    // Advances by the limit the response echoes: with limit 1000, the second
                    // request uses offset 1000 and the third 2000.
                    offset += (int) payoutsObject["limit"];
                }
            } while (payoutsObject.ContainsKey("next"));

            return payouts;
        }

        /// <summary>
        /// Parse the transaction values of the eBay API response
        /// </summary>
        /// <param name="reportsSince"></param>
        /// <param name="reportsUntil"></param>
        /// <param name="offset"></param>
        /// <returns></returns>
        private async Task<List<Transaction>> ParseTransactionValues(DateTime reportsSince, DateTime reportsUntil, int offset = 0)
        {
            var transactions = new List<Transaction>();
            // The payouts for the same range are fetched again here, and each payout's
            // transactions are then paged separately; the date range filters only the payouts.
            foreach (var payout in await ParsePayoutValues(reportsSince, reportsUntil))
            {
                var payoutId = payout.PayoutId;
                // Paging restarts for each payout at the caller's offset, which is 0 by default.
                var transactionOffset = offset;
                JObject transactionObject;
                do
                {
                    transactionObject = JObject.Parse(await GetTransactions(payoutId, transactionOffset));
                    foreach (var transactionToken in transactionObject["transactions"])
                    {
                        try
                        {
                            // Missing fields default to empty strings, or to -- for Buyer,
                            // FeeType, OrderId, PaymentsEntity and the tax currency;
                            // ConvertedFromCurrency falls back to the plain currency.
                            var transaction = new Transaction()
                            {
                                Amount = new Amount()
                                {
                                    ConvertedFromCurrency = transactionToken["amount"]?["convertedFromCurrency"]?.ToString() ?? transactionToken["amount"]?["currency"]?.ToString(),
                                    ConvertedFromValue = transactionToken["amount"]?["convertedFromValue"]?.ToString() ?? "",
                                    Currency = transactionToken["amount"]?["currency"]?.ToString() ?? "",
                                    ExchangeRate = transactionToken["amount"]?["exchangeRate"]?.ToString() ?? "",
                                    Value = transactionToken["amount"]?["value"]?.ToString() ?? "",
                                },
                                BookingEntry = transactionToken["bookingEntry"]?.ToString() ?? "",
                                Buyer = transactionToken["buyer"]?["username"]?.ToString() ?? "--",
                                EbayCollectedTaxAmount = new Amount()
                                {
                                    ConvertedFromCurrency = transactionToken["ebayCollectedTaxAmount"]?["convertedFromCurrency"]?.ToString() ?? "",
                                    ConvertedFromValue = transactionToken["ebayCollectedTaxAmount"]?["convertedFromValue"]?.ToString() ?? "",
                                    Currency = transactionToken["ebayCollectedTaxAmount"]?["currency"]?.ToString() ?? "--",
                                    ExchangeRate = transactionToken["ebayCollectedTaxAmount"]?["exchangeRate"]?.ToString() ?? "",
                                    Value = transactionToken["ebayCollectedTaxAmount"]?["value"]?.ToString() ?? "",
                                },
                                FeeJurisdiction = new FeeJurisdiction()
                                {
                                    RegionName = transactionToken["feeJurisdiction"]?["regionName"]?.ToString() ?? "",
                                    RegionType = transactionToken["feeJurisdiction"]?["regionType"]?.ToString() ?? "",
                                },
                                FeeType = transactionToken["feeType"]?.ToString() ?? "--",
                                OrderId = transactionToken["orderId"]?.ToString() ?? "--",
                                PaymentsEntity = transactionToken["paymentsEntity"]?.ToString() ?? "--",
                                PayoutId = transactionToken["payoutId"]?.ToString() ?? "",
                                SalesRecordReference = transactionToken["salesRecordReference"]?.ToString() ?? "",
                                TotalFeeAmount = new Amount()
                                {
                                    ConvertedFromCurrency = transactionToken["totalFeeAmount"]?["convertedFromCurrency"]?.ToString() ?? "",
                                    ConvertedFromValue = transactionToken["totalFeeAmount"]?["convertedFromValue"]?.ToString() ?? "",
                                    Currency = transactionToken["totalFeeAmount"]?["currency"]?.ToString() ?? "",
                                    ExchangeRate = transactionToken["totalFeeAmount"]?["exchangeRate"]?.ToString() ?? "",
                                    Value = transactionToken["totalFeeAmount"]?["value"]?.ToString() ?? "",
                                },
                                TotalFeeBasisAmount = new Amount()
                                {
                                    ConvertedFromCurrency = transactionToken["totalFeeBasisAmount"]?["convertedFromCurrency"]?.ToString() ?? "",
                                    ConvertedFromValue = transactionToken["totalFeeBasisAmount"]?["convertedFromValue"]?.ToString() ?? "",
                                    Currency = transactionToken["totalFeeBasisAmount"]?["currency"]?.ToString() ?? "",
                                    ExchangeRate = transactionToken["totalFeeBasisAmount"]?["exchangeRate"]?.ToString() ?? "",
                                    Value = transactionToken["totalFeeBasisAmount"]?["value"].ToString() ?? "",
                                },
                                TransactionDate = transactionToken["transactionDate"]?.ToString() ?? "",
                                TransactionId = transactionToken["transactionId"]?.ToString() ?? "",
                                TransactionMemo = transactionToken["transactionMemo"]?.ToString() ?? "",
                                TransactionStatus = transactionToken["transactionStatus"]?.ToString() ?? "",
                                TransactionType = transactionToken["transactionType"]?.ToString() ?? "",
                            };
                            // Converted to a JObject so that ContainsKey can test which of the
                            // optional arrays are present.
                            var transactionOfToken = transactionToken.ToObject<JObject>();
                            if (transactionOfToken.ContainsKey("orderLineItems"))
                            {
                                // Per-transaction fee sums by category, added up across all order
                                // line items of this one transaction.
                                var totalHighFeeSum = 0m;
                                var totalBelowFeeSum = 0m;
                                var totalInternationalFeeSum = 0m;
                                var totalOtherFeeSum = 0m;
                                var totalFreeFileSum = 0m;

                                // Deserializes the line items into the model; the fee amounts stay
                                // strings until they are summed below.
                                transaction.OrderLineItems = transactionOfToken["orderLineItems"].ToObject<List<OrderLineItem>>();
                                foreach (var orderLineItem in transaction.OrderLineItems.ToList())
                                {
                                    // Line items without marketplace fees add nothing.
                                    if (orderLineItem.MarketplaceFees != null)
                                    {
                                        foreach (var marketplaceFee in orderLineItem.MarketplaceFees)
                                        {
                                            // Each fee is parsed with the invariant culture, so
                                            // 1.50 reads as one and a half on any machine. For
                                            // example, FINAL_VALUE_FEE 2.00,
                                            // FINAL_VALUE_FEE_FIXED_PER_ORDER 0.35 and
                                            // INTERNATIONAL_FEE 0.50 give OtherFeesSum 2.00,
                                            // FixedFeeSum 0.35 and InternationalFeeSum 0.50.
                                            if (marketplaceFee.FeeType == "BELOW_STANDARD_FEE")
                                            {
                                                totalBelowFeeSum += decimal.Parse(marketplaceFee.Amount.Value,
                                                    CultureInfo.InvariantCulture);
                                            }
                                            else if(marketplaceFee.FeeType == "INTERNATIONAL_FEE")
                                            {
                                                totalInternationalFeeSum += decimal.Parse(marketplaceFee.Amount.Value,
                                                    CultureInfo.InvariantCulture);
                                            }
                                            else if (marketplaceFee.FeeType == "HIGH_ITEM_NOT_AS_DESCRIBED_FEE")
                                            {
                                                totalHighFeeSum += decimal.Parse(marketplaceFee.Amount.Value,
                                                    CultureInfo.InvariantCulture);
                                            }
                                            else if (marketplaceFee.FeeType == "FINAL_VALUE_FEE_FIXED_PER_ORDER")
                                            {
                                                totalFreeFileSum += decimal.Parse(marketplaceFee.Amount.Value,
                                                    CultureInfo.InvariantCulture);
                                            }
                                            else // FINAL_VALUE_FEE and LISTING_FEE
                                            {
                                                // Every fee type not named above falls into this
                                                // bucket, so an unlisted type is still counted, only
                                                // not separately.
                                                totalOtherFeeSum += decimal.Parse(marketplaceFee.Amount.Value,
                                                    CultureInfo.InvariantCulture);
                                            }
                                        }
                                    }
                                }
                                // The sums are stored only when orderLineItems exists; otherwise
                                // the fee-sum properties keep whatever the Transaction model gives
                                // them.
                                transaction.BelowStandardServiceFeeSum = totalBelowFeeSum;
                                transaction.InternationalFeeSum = totalInternationalFeeSum;
                                transaction.HighItemNotAsDescribedFeeSum = totalHighFeeSum;
                                transaction.FixedFeeSum = totalFreeFileSum;
                                transaction.OtherFeesSum = totalOtherFeeSum;
                            }
                            // References are optional; AccumulateNexusValues later keeps the id of
                            // the last one.
                            if (transactionOfToken.ContainsKey("references"))
                            {
                                transaction.References = transactionOfToken["references"].ToObject<List<Reference>>();
                            }

                            // Reads bookingEntry again from the raw token; its value decides the
                            // sign flip in AccumulateNexusValues.
                            if (transactionOfToken.ContainsKey("bookingEntry"))
                            {
                                transaction.BookingEntry = transactionOfToken["bookingEntry"].ToString() ?? "";
                            }

                            transactions.Add(transaction);
                        }
                        catch (NullReferenceException e)
                        {
                            // A NullReferenceException anywhere in the mapping drops just this
                            // transaction and writes a console note.
                            Console.WriteLine("Value not present. Skipping...");
                        }
                    }

                    // Advances by the echoed limit, as for payouts, and stops once the response
                    // lacks a next link.
                    transactionOffset += (int) transactionObject["limit"];
                } while (transactionObject.ContainsKey("next") && transactionObject["next"] != null);
            }

            return transactions;
        }

        /// <summary>
        /// Accumulate the Transation values to be used with the NEXUS Software
        /// </summary>
        /// <param name="payout"></param>
        /// <param name="transactionsTask"></param>
        /// <returns></returns>
        private List<NexusValues> AccumulateNexusValues(Payout payout, Task<List<Transaction>> transactionsTask)
        {
            // Builds one row per transaction whose PayoutId equals this payout's; the other
            // transactions in the shared list are skipped.
            var nexusValues = new List<NexusValues>();

            // Reading Result blocks until the transaction task finishes; the same list is scanned
            // once for every payout.
            foreach (var transaction in transactionsTask.Result)
            {
                var payoutAmount = decimal.Zero;
                var transactionAmount = 0.00m;
                // Empty strings become 0, and non-empty ones are parsed with the invariant
                // culture, as for the other amounts below.
                var totalFeeAmount = transaction.TotalFeeAmount.Value != "" ? decimal.Parse(transaction.TotalFeeAmount.Value, CultureInfo.InvariantCulture) : 0.00m;
                var convertedFromValue = 0.00m;
                var ebayCollectedTaxAmount = 0.00m;
                var totalFeeBasisAmount = 0.00m;
                var exchangeRate = 0.00m;
                var referenceId = "--";

                if (transaction.PayoutId == payout.PayoutId)
                {
                    // The payout total has to be numeric here; an empty value makes decimal.Parse
                    // throw FormatException.
                    payoutAmount = decimal.Parse(payout.TotalAmount.Value, CultureInfo.InvariantCulture);
                    if (transaction.Amount.Value != "")
                    {
                        transactionAmount = decimal.Parse(transaction.Amount.Value, CultureInfo.InvariantCulture);
                    }

                    if (transaction.Amount.ConvertedFromValue != "")
                    {
                        convertedFromValue = decimal.Parse(transaction.Amount.ConvertedFromValue, CultureInfo.InvariantCulture);
                    }

                    if (transaction.Amount.ExchangeRate != "")
                    {
                        exchangeRate = decimal.Parse(transaction.Amount.ExchangeRate, CultureInfo.InvariantCulture);
                    }

                    if (transaction.TotalFeeBasisAmount.Value != "")
                    {
                        totalFeeBasisAmount = decimal.Parse(transaction.TotalFeeBasisAmount.Value, CultureInfo.InvariantCulture);
                    }

                    if (transaction.EbayCollectedTaxAmount.Value != "")
                    {
                        ebayCollectedTaxAmount = decimal.Parse(transaction.EbayCollectedTaxAmount.Value, CultureInfo.InvariantCulture);
                    }

                    // With several references, the last one's id wins; with none, ReferenceId
                    // stays --.
                    if (transaction.References != null)
                    {
                        foreach (var reference in transaction.References)
                        {
                            referenceId = reference.ReferenceId;
                        }
                    }

                    // DEBIT entries are negated. The fee sums are negated on the Transaction
                    // object itself, which lives in the shared task result, so this step must run
                    // only once per transaction.
                    if (transaction.BookingEntry == "DEBIT")
                    {
                        totalFeeAmount *= -1;
                        totalFeeBasisAmount *= -1;
                        transactionAmount *= -1;
                        convertedFromValue *= -1;
                        ebayCollectedTaxAmount *= -1;

                        transaction.HighItemNotAsDescribedFeeSum *= -1;
                        transaction.BelowStandardServiceFeeSum *= -1;
                        transaction.InternationalFeeSum *= -1;
                        transaction.FixedFeeSum *= -1;
                        transaction.OtherFeesSum *= -1;
                    }
                    
                    // Fee values are negated once more here, so fees come out negative for credits
                    // and positive for debits. A CREDIT with fee 1.50 gives TotalFeeAmount -1.50,
                    // and a DEBIT with fee 1.50 gives 1.50. A DEBIT amount of 10 gives
                    // TransactionAmount -10. The dates are parsed by Convert.ToDateTime using the
                    // current culture.
                    nexusValues.Add(new NexusValues()
                    {
                        PayoutAmount = payoutAmount,
                        TransactionAmount = transactionAmount,
                        PayoutStatus = payout.PayoutStatus,
                        ConvertedFromValue = convertedFromValue,
                        TransactionDate = Convert.ToDateTime(transaction.TransactionDate),
                        Type = transaction.TransactionType,
                        TransactionFeeType = transaction.FeeType,
                        OrderId = transaction.OrderId,
                        Buyer = transaction.Buyer,
                        TotalFeeAmount = totalFeeAmount * -1,
                        TransactionId = transaction.TransactionId,
                        PayoutCurrency = transaction.Amount.Currency,
                        PayoutDate = Convert.ToDateTime(payout.PayoutDate),
                        PayoutId = payout.PayoutId,
                        ReferenceId = referenceId,
                        TransactionCurrency = transaction.Amount.Currency,
                        ExchangeRate = exchangeRate,
                        ConvertedFromCurrency = transaction.Amount.ConvertedFromCurrency,
                        EbayCollectedTaxAmount = ebayCollectedTaxAmount,
                        EbayCollectedTaxCurrency = transaction.EbayCollectedTaxAmount.Currency,
                        TotalFeeBasisAmount = totalFeeBasisAmount,

                        HighItemNotAsDescribedFeeSum = transaction.HighItemNotAsDescribedFeeSum * -1,
                        BelowStandardServiceFeeSum = transaction.BelowStandardServiceFeeSum * -1,
                        InternationalFeeSum = transaction.InternationalFeeSum * -1,
                        FixedFeeSum = transaction.FixedFeeSum * -1,
                        OtherFeesSum = transaction.OtherFeesSum * -1, 
                    });
                }
            }

            return nexusValues;
        }

        /// <summary>
        /// Download Payouts between dates
        /// </summary>
        /// <param name="reportsSince"></param>
        /// <param name="reportsUntil"></param>
        /// <param name="timeoutInMilliseconds"></param>
        /// <returns></returns>
        public async Task<List<string>> DownloadPayoutsAsCSV(DateTime reportsSince, DateTime reportsUntil, int timeoutInMilliseconds = 0)
        {
            // Collects the paths of the files written, one for each payout that has at least one
            // matching transaction.
            var result = new List<string>();
            var cancel = false;
            // Progress value 1 marks work in progress and 2 marks completion; the cancel flag is
            // passed to handlers by reference.
            OnProcessProgress(1, "eBay Payouts werden abgerufen ....", ref cancel);
            // Login has to finish before parsing, because the request methods use the client it
            // creates.
            await LoginAsync();
            // Both tasks start here and run concurrently; the transaction task fetches the payout
            // list again on its own.
            var payoutsTask = ParsePayoutValues(reportsSince, reportsUntil);
            var transactionsTask = ParseTransactionValues(reportsSince, reportsUntil);

            var progress = 0;
            // Result blocks the calling thread until every payout page has arrived.
            foreach (var payout in payoutsTask.Result)
            {
                // For the second of three payouts, the message ends with (2 von 3).
                var s = $"ebay Payouts werden abgerufen .... ({(progress + 1).ToString()} von {payoutsTask.Result.Count.ToString()})";
                OnProcessProgress(1, s, ref cancel);
                // Each call scans the whole transaction list and keeps only the rows for this
                // payout.
                var nexusValues = AccumulateNexusValues(payout, transactionsTask);
                // A payout with no matching transactions produces no file.
                if (nexusValues.Count > 0) result.Add(ExportValuesAsCSV(reportsSince, reportsUntil, nexusValues));
                progress++;
            }

            OnProcessProgress(2, $"Alle vorhandenen eBay Payouts wurden erfolgreich abgerufen.", ref cancel);
            return result;
        }

        /// <summary>
        /// Export values of NexusValues to CSV with relative path to FilePathProperty
        /// </summary>
        /// <param name="reportsSince"></param>
        /// <param name="reportsUntil"></param>
        /// <param name="nexusValues"></param>
        /// <returns></returns>
        private string ExportValuesAsCSV(DateTime reportsSince, DateTime reportsUntil, List<NexusValues> nexusValues)
        {
            // Creates the target directory if it is missing; CreateDirectory also creates any
            // missing parent directories.
            if (!Directory.Exists(this.FilePath))
            {
                Directory.CreateDirectory(this.FilePath);
            }

            string sellerName = this.SellerName;
            // Strips every character other than letters, digits, underscore and hyphen, so a
            // seller name such as a b.c becomes abc.
            sellerName = System.Text.RegularExpressions.Regex.Replace(sellerName, @"[^A-Za-z0-9_\-]", string.Empty);
            // The name is eBay_, then the seller, the start and end dates as yyyy-MM-dd and the
            // first row's payout id. Running the same range again overwrites the same file.
            var fileName = "eBay_" + sellerName + "_" + reportsSince.ToString("yyyy-MM-dd") + "_" + reportsUntil.ToString("yyyy-MM-dd") + "_" + nexusValues[0].PayoutId + ".csv";

            var filePath = Path.Combine(this.FilePath, fileName);
            // The first row supplies amount, date and id, because every row in the list belongs to
            // one payout; the list is never empty here, since the caller checks Count.
            CreateCSV(nexusValues, filePath, nexusValues[0].PayoutAmount, nexusValues[0].PayoutDate.ToString("dd.MM.yyyy"), nexusValues[0].PayoutId);
            return filePath;
        }

        /// <summary>
        /// Create Header for the CSV export
        /// </summary>
        /// <param name="list"></param>
        /// <param name="sw"></param>
        /// <typeparam name="T"></typeparam>
        private void CreateHeader<T>(List<T> list, StreamWriter sw)
        {
            // Column order follows the order GetProperties returns; CreateRows makes the same call
            // and the same skip, so the header and the values line up.
            var properties = typeof(T).GetProperties();
            // PayoutAmount is left out of the table because the amount already appears in the
            // preamble.
            var doNotPrint = new []{"PayoutAmount"};
            
            // Every property but the last is written with a trailing semicolon. The skip list is
            // checked only inside this loop, so the last property is always written.
            for (int i = 0; i < properties.Length-1; i++)
            {

                if (!doNotPrint.Contains(properties[i].Name))
                {
                    sw.Write(properties[i].Name + ";");
                }
            }
            // T needs at least one property, otherwise the index is -1 and the lookup throws.
            string var = properties[(properties.Length-1)].Name;
            
            sw.Write(var + sw.NewLine);
        }

        /// <summary>
        /// Create Rows for the CSV export
        /// </summary>
        /// <param name="list"></param>
        /// <param name="sw"></param>
        /// <typeparam name="T"></typeparam>
        private void CreateRows<T>(List<T> list, StreamWriter sw)
        {
            var doNotPrint = new[] { "PayoutAmount" };
            foreach (var l in list)
            {
                // Re-reads the same property list for each item, keeping the header's column
                // order.
                var properties = typeof(T).GetProperties();
                for (int i = 0; i < properties.Length-1; i++)
                {
                    if (!doNotPrint.Contains(properties[i].Name))
                    {
                        var property = properties[i];
                        // Null values become empty cells. ToString formats decimals and dates with
                        // the current culture, so 1.5 prints as 1,5 under a German culture.
                        sw.Write((property.GetValue(l)?.ToString() ?? "") + ";");
                    }
                    
                }
                var var = properties[(properties.Length-1)];
                // The last column ends the line in place of a semicolon.
                sw.Write((var.GetValue(l)?.ToString() ?? "") +  sw.NewLine);
            }
        }

        /// <summary>
        /// Create CSV file
        /// </summary>
        /// <param name="list"></param>
        /// <param name="filePath"></param>
        /// <param name="payoutAmount"></param>
        /// <param name="payoutId"></param>
        /// <param name="payoutDate"></param>
        /// <typeparam name="T"></typeparam>
        private void CreateCSV<T>(List<T> list, string filePath, decimal payoutAmount, string payoutDate, string payoutId)
        {
           // Replaces any existing file, since append is false, and writes UTF-8 with a byte order
           // mark; disposing the writer flushes and closes the file.
           using (StreamWriter sw = new StreamWriter(filePath, false, System.Text.Encoding.UTF8))
           { 
               // The order matters: first the seller and amount preamble, then the column header,
               // then one line per row.
               CreateEbayHeader(sw, payoutAmount, payoutDate, payoutId); 
               CreateHeader(list, sw);
               CreateRows(list, sw);
           }
        }

        /// <summary>
        /// Creates a header for the eBay payouts
        /// </summary>
        /// <param name="sw"></param>
        /// <param name="payoutAmount"></param>
        /// <param name="payoutDate"></param>
        /// <param name="payoutId"></param>
        private void CreateEbayHeader(StreamWriter sw, decimal payoutAmount, string payoutDate, string payoutId)
        {
            // The preamble lines use the same semicolon separator. The amount is formatted with
            // the current culture and labelled EUR, and a blank line separates the preamble from
            // the table.
            sw.WriteLine("Verkäufer;"+this.SellerName);
            sw.WriteLine("Betrag;" + payoutAmount + " EUR");
            sw.WriteLine("");
        }

        #region Events
        /// <summary>
        /// Feuert das Event ProcessProgress
        /// </summary>
        internal void OnProcessProgress(int value, string message, ref bool cancel)
        {
            // Does nothing when no handler is attached; handlers receive the client as sender and
            // may set cancel.
            ProcessProgress?.Invoke(this, value, message, ref cancel);
        }

        /// <summary>
        /// Eventhandler für Fortschritt eines Prozesses
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="args"></param>
        public delegate void ProcessProgressEventHandler(object sender, int value, string message, ref bool cancel);
        #endregion Events
    }
}
