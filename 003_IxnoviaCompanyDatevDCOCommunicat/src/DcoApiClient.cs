/*
 * Wraps a remote accounting REST API. The constructor picks the production or sandbox pair of API
 * and sign-in addresses. A login call runs an OpenID sign-in and builds the HttpClient that every
 * later request goes through. Each request method then sends one GET, PUT or POST and turns the
 * JSON reply into a model object. Every request method first checks that a login has happened,
 * validates its arguments with Guard, and lets Guard turn a non-success status into a
 * DcoApiException. Each operation exists twice, once awaited and once blocking on .Result, with
 * the same URL, checks and result type.
 */
using System;
using System.Collections.Generic;
using System.Net;
using System.Net.Http;
using System.Net.Http.Headers;
using System.Net.Sockets;
using System.Text;
using System.Threading.Tasks;

using Datev.Cloud.Authentication;

using Newtonsoft.Json;

namespace Ixnovia.Company.Datev.DCO.Communicator
{
    /// <summary>
    /// Login or LoginAsync must run before any other public method. Calling either again replaces
    /// _apiClient with a new one built from a fresh sign-in.
    /// </summary>
    public class DcoApiClient
    {
        #region Public Properties

        /// <summary>
        /// Read only at login time: it is passed to the sign-in Client and, when not null, to an
        /// HttpClientHandler given to the token handler. It must be set before Login or LoginAsync
        /// to take effect, since changing it later does not touch an existing _apiClient.
        /// </summary>
        public IWebProxy Proxy { get; set; }

        #endregion

        #region Public Settings

        /// <summary>
        /// Static defaults shared by all instances. The constructor copies one pair into instance
        /// fields, so changing these afterwards affects only clients built later.
        /// </summary>
        public static string DatevApiUrl { get; set; } = @"https://api.datev.de";
        public static string SandboxApiUrl { get; set; } = @"https://sandbox-api.datev.de";

        /// <summary>
        /// Authority passed to the sign-in ClientOptions; the constructor pairs it with the API
        /// address of the same environment.
        /// </summary>
        public static string DatevOpenIdAuthorityUrl { get; set; } = @"https://login.datev.de/openid";
        public static string SandboxOpenIdAuthorityUrl { get; set; } = @"https://login.datev.de/openidsandbox";

        #endregion

        #region Private Members

        /// <summary>
        /// Prefixed to each relative request path, for example base plus "/accounting/v1/clients".
        /// The defaults have no trailing slash, so paths starting with "/" join without a doubled
        /// separator.
        /// </summary>
        private readonly string _baseUrl;
        private readonly string _openIdAuthorityUrl;
        /// <summary>
        /// Chosen afresh by GetFreePort on every login and passed to ClientOptions.
        /// </summary>
        private ushort _redirectPort;

        /// <summary>
        /// Null until Login or LoginAsync succeeds. Every request method guards on it and throws
        /// DcoClientException "Client not logged in" otherwise.
        /// </summary>
        private HttpClient _apiClient;

        /// <summary>
        /// Kept only to build ClientOptions at each login.
        /// </summary>
        private readonly string _clientId;
        private readonly string _clientSecret;

        #endregion

        #region Constructors

        /// <summary>
        /// Copies the credentials and picks the environment. No network call happens here and
        /// nothing is validated, so empty credentials only surface at login.
        /// </summary>
        public DcoApiClient(string clientId, string clientSecret, bool useSandbox = false)
        {
            _clientId = clientId;
            _clientSecret = clientSecret;

            if (useSandbox)
            {
                _baseUrl = SandboxApiUrl;
                _openIdAuthorityUrl = SandboxOpenIdAuthorityUrl;
            }
            else
            {
                _baseUrl = DatevApiUrl;
                _openIdAuthorityUrl = DatevOpenIdAuthorityUrl;
            }
        }

        #endregion

        #region Public Methods - Async

        /// <summary>
        /// Picks a free local port and signs in with the fixed scope list. On success it wraps the
        /// returned refresh and access tokens in a RefreshTokenHandler, which becomes the handler
        /// of a new _apiClient.
        /// </summary>
        public async Task LoginAsync()
        {
            _redirectPort = GetFreePort();
            var authOptions = new ClientOptions(
                _openIdAuthorityUrl, _clientId, _clientSecret, "openid profile email accounting:clients:read accounting:documents accounting:dtvf-files", _redirectPort
            );
            var configOptions = new ClientConfigOptions();

            var authClient = new Client(authOptions, configOptions, Proxy);

            var loginResult = await authClient.LoginAsync();

            // On a failed sign-in Guard throws DcoClientException with the result's Error text.
            // _apiClient then keeps its previous value, which is still null after a first failed
            // login.
            Guard.AgainstFalse(loginResult.Success, $"Login to Datev failed: {loginResult.Error}");


            // The two branches differ only in whether an HttpClientHandler carrying Proxy is
            // passed to RefreshTokenHandler; without a proxy the handler gets the sign-in client
            // and tokens alone.
            RefreshTokenHandler tokenHandler;
            if (Proxy == null)
            {
                tokenHandler = new RefreshTokenHandler(
                    authClient, loginResult.RefreshToken, loginResult.AccessToken
                );
            }
            else
            {
                var httpClientHandler = new HttpClientHandler { Proxy = Proxy, UseProxy = true };

                tokenHandler = new RefreshTokenHandler(
                    authClient, loginResult.RefreshToken, loginResult.AccessToken, httpClientHandler
                );
            }
            // Requests go through tokenHandler. No BaseAddress is set, so every method builds an
            // absolute URL from _baseUrl.
            _apiClient = new HttpClient(tokenHandler);

            // Every request asks for JSON; the upload methods set their own content types on the
            // form parts, not on this header.
            _apiClient.DefaultRequestHeaders.Add("Accept", "application/json");
        }

        /// <summary>
        /// Pattern shared by all request methods: guard the login, send, let Guard.AgainstApiError
        /// throw on a non-success status, then read the body and deserialize it with the model's
        /// snake_case mapping.
        /// </summary>
        public async Task<DcoUserInfo> GetUserInfoAsync()
        {
            Guard.AgainstNull(_apiClient, "Client not logged in");

            var requestUri = @"/userinfo";

            var response = await _apiClient.GetAsync(_baseUrl + requestUri);

            // The message argument is built before the status check runs, so CreateErrorMessage
            // reads the response body on every call, successful ones included.
            Guard.AgainstApiError(response, $"Error in {CreateErrorMessage($"GET {requestUri}", response)}");

            var result = await response.Content.ReadAsStringAsync();

            // Newtonsoft returns null for an empty body, so a successful call can still yield
            // null.
            return JsonConvert.DeserializeObject<DcoUserInfo>(result);
        }

        /// <summary>
        /// Returns the JSON array as a list of DcoClient; with snake_case, a field such as
        /// client_number fills ClientNumber.
        /// </summary>
        public async Task<List<DcoClient>> GetClientsAsync()
        {
            Guard.AgainstNull(_apiClient, "Client not logged in");

            var requestUri = @"/accounting/v1/clients";

            var response = await _apiClient.GetAsync(_baseUrl + requestUri);

            Guard.AgainstApiError(response, $"Error in {CreateErrorMessage($"GET {requestUri}", response)}");

            var result = await response.Content.ReadAsStringAsync();
            return JsonConvert.DeserializeObject<List<DcoClient>>(result);
        }

        /// <summary>
        /// clientId is only checked for null or empty and is then inserted into the path as given,
        /// for example "abc" gives /accounting/v1/clients/abc/document-types.
        /// </summary>
        public async Task<List<DcoDocumentType>> GetClientDocumentTypesAsync(string clientId)
        {
            Guard.AgainstNull(_apiClient, "Client not logged in");
            Guard.AgainstEmpty(clientId, "Client-ID missing");

            var requestUri = $"/accounting/v1/clients/{clientId}/document-types";

            var response = await _apiClient.GetAsync(_baseUrl + requestUri);

            Guard.AgainstApiError(response, $"Error in {CreateErrorMessage($"GET {requestUri}", response)}");

            var result = await response.Content.ReadAsStringAsync();

            return JsonConvert.DeserializeObject<List<DcoDocumentType>>(result);
        }

        /// <summary>
        /// Uploads one local file plus its metadata as a two-part multipart form with PUT to the
        /// document's GUID path. All checks run before the file is opened, so a bad GUID or a
        /// missing file throws DcoClientException without any network traffic.
        /// </summary>
        public async Task<DcoDocument> PutClientDocumentAsync(
            string clientId, string documentGuid, DcoDocumentMetadata metadata, string documentPath
        )
        {
            Guard.AgainstNull(_apiClient, "Client not logged in");
            Guard.AgainstEmpty(clientId, "Client-ID missing");
            Guard.AgainstEmpty(documentGuid, "Document-GUID missing");
            // Guid.TryParse accepts the usual layouts, such as 32 hex digits with or without
            // hyphens or braces. The string is then used in the URL exactly as passed, not in a
            // normalized form.
            Guard.AgainstInvalidGuid(documentGuid, "Document-GUID invalid");
            Guard.AgainstEmpty(documentPath, "Filename missing");
            // Existence is checked here but the file is opened later; if it disappears in between,
            // File.Open throws its own IO exception rather than DcoClientException.
            Guard.AgainstFalse(System.IO.File.Exists(documentPath), $"File does not exist: {documentPath}");

            var requestUri = $"/accounting/v1/clients/{clientId}/documents/{documentGuid}";
            using (var formData = new MultipartFormDataContent())
            {
                // The stream is read when the request is sent. Disposing formData at the end of
                // the using block also disposes the parts added to it.
                var fileContent = new StreamContent(
                    System.IO.File.Open(
                        documentPath, System.IO.FileMode.Open, System.IO.FileAccess.Read
                    )
                );
                // The part is always labelled application/pdf, whatever the file's extension. The
                // field name "file" and the bare file name, with its directory stripped, go into
                // the part's content disposition.
                fileContent.Headers.ContentType = new MediaTypeHeaderValue("application/pdf");
                formData.Add(fileContent, "file", System.IO.Path.GetFileName(documentPath));

                // Metadata goes as a separate JSON part named "metadata", using
                // DcoDocumentMetadata's snake_case names, so DocumentType becomes "document_type".
                // A null metadata serializes to the text "null".
                var metadataContent = new StringContent(
                    JsonConvert.SerializeObject(metadata), Encoding.UTF8, "application/json"
                );
                formData.Add(metadataContent, "metadata");

                // The send and the body read both happen inside the using block, so formData is
                // disposed only after the reply has been read.
                var response = await _apiClient.PutAsync(_baseUrl + requestUri, formData);

                Guard.AgainstApiError(response, $"Error in {CreateErrorMessage($"PUT {requestUri}", response)}");

                var result = await response.Content.ReadAsStringAsync();
                return JsonConvert.DeserializeObject<DcoDocument>(result);
            }
        }

        /// <summary>
        /// Posts a CSV file as a single multipart part to the client's dtvf-files collection and
        /// returns the created job. Its JobId is what GetClientDtvfFileAsync and
        /// GetClientDtvfFileProtocolEntriesAsync expect.
        /// </summary>
        public async Task<DcoDtvfFile> PostClientDtvfFileAsync(string clientId, string dtvfFilePath)
        {
            Guard.AgainstNull(_apiClient, "Client not logged in");
            Guard.AgainstEmpty(clientId, "Client-ID missing");
            Guard.AgainstEmpty(dtvfFilePath, "Filename missing");

            var fileInfo = new System.IO.FileInfo(dtvfFilePath);
            Guard.AgainstFalse(fileInfo.Exists, $"File does not exist: {dtvfFilePath}");
            // 20971520 is 20 × 1024 × 1024 bytes. The test is strict, so a file of exactly that
            // size is rejected, while an empty file passes.
            Guard.AgainstFalse(fileInfo.Length < 20971520, $"File > 20MB: {dtvfFilePath}");

            var requestUri = $"/accounting/v1/clients/{clientId}/dtvf-files";
            using (var formData = new MultipartFormDataContent())
            {
                var fileContent = new StreamContent(
                    System.IO.File.Open(
                        dtvfFilePath, System.IO.FileMode.Open, System.IO.FileAccess.Read
                    )
                );
                // Unlike the document upload there is no metadata part; the file is sent as
                // text/csv under the field name "file".
                fileContent.Headers.ContentType = new MediaTypeHeaderValue("text/csv");
                formData.Add(fileContent, "file", System.IO.Path.GetFileName(dtvfFilePath));

                var response = await _apiClient.PostAsync(_baseUrl + requestUri, formData);

                Guard.AgainstApiError(response, $"Error in {CreateErrorMessage($"POST {requestUri}", response)}");

                var result = await response.Content.ReadAsStringAsync();
                return JsonConvert.DeserializeObject<DcoDtvfFile>(result);
            }
        }

        /// <summary>
        /// Queries one upload job by the jobId from the POST reply; the result carries the job's
        /// numeric Status.
        /// </summary>
        public async Task<DcoDtvfFileStatus> GetClientDtvfFileAsync(string clientId, string jobId)
        {
            Guard.AgainstNull(_apiClient, "Client not logged in");
            Guard.AgainstEmpty(clientId, "Client-ID missing");
            Guard.AgainstEmpty(jobId, "Job-ID missing");

            var requestUri = $"/accounting/v1/clients/{clientId}/dtvf-files/{jobId}";

            var response = await _apiClient.GetAsync(_baseUrl + requestUri);

            Guard.AgainstApiError(response, $"Error in {CreateErrorMessage($"GET {requestUri}", response)}");

            var result = await response.Content.ReadAsStringAsync();

            return JsonConvert.DeserializeObject<DcoDtvfFileStatus>(result);
        }

        /// <summary>
        /// Fetches the protocol entries recorded for one upload job as a list.
        /// </summary>
        public async Task<List<DcoProtocolEntry>> GetClientDtvfFileProtocolEntriesAsync(string clientId, string jobId)
        {
            Guard.AgainstNull(_apiClient, "Client not logged in");
            Guard.AgainstEmpty(clientId, "Client-ID missing");
            Guard.AgainstEmpty(jobId, "Job-ID missing");

            var requestUri = $"/accounting/v1/clients/{clientId}/dtvf-files/{jobId}/protocol-entries";

            var response = await _apiClient.GetAsync(_baseUrl + requestUri);

            Guard.AgainstApiError(response, $"Error in {CreateErrorMessage($"GET {requestUri}", response)}");

            var result = await response.Content.ReadAsStringAsync();

            return JsonConvert.DeserializeObject<List<DcoProtocolEntry>>(result);
        }

        #endregion

        #region Public Methods - Sync

        /// <summary>
        /// Same steps as LoginAsync, except that ClientConfigOptions sets RequireBrowserType to
        /// BrowserType.None, while LoginAsync keeps the default. The sign-in is waited for by
        /// blocking on .Result.
        /// </summary>
        public void Login()
        {
            _redirectPort = GetFreePort();
            var authOptions = new ClientOptions(
                _openIdAuthorityUrl, _clientId, _clientSecret, "openid profile email accounting:clients:read accounting:documents accounting:dtvf-files", _redirectPort
            );
            var configOptions = new ClientConfigOptions
            {
                RequireBrowserType = BrowserType.None
            };

            var authClient = new Client(authOptions, configOptions, Proxy);

            // .Result blocks the calling thread until sign-in finishes, and wraps any exception
            // thrown inside LoginAsync in an AggregateException.
            var loginResult = authClient.LoginAsync().Result;

            Guard.AgainstFalse(loginResult.Success, $"Login to Datev failed: {loginResult.Error}");

            RefreshTokenHandler tokenHandler;
            if (Proxy == null)
            {
                tokenHandler = new RefreshTokenHandler(
                    authClient, loginResult.RefreshToken, loginResult.AccessToken
                );
            }
            else
            {
                var httpClientHandler = new HttpClientHandler { Proxy = Proxy, UseProxy = true };

                tokenHandler = new RefreshTokenHandler(
                    authClient, loginResult.RefreshToken, loginResult.AccessToken, httpClientHandler
                );
            }
            _apiClient = new HttpClient(tokenHandler);

            _apiClient.DefaultRequestHeaders.Add("Accept", "application/json");
        }

        /// <summary>
        /// Blocking twin of GetUserInfoAsync. DcoClientException and DcoApiException from Guard
        /// reach the caller unwrapped, while a transport failure in GetAsync arrives wrapped in
        /// AggregateException by .Result.
        /// </summary>
        public DcoUserInfo GetUserInfo()
        {
            Guard.AgainstNull(_apiClient, "Client not logged in");

            var requestUri = @"/userinfo";

            var response = _apiClient.GetAsync(_baseUrl + requestUri).Result;

            Guard.AgainstApiError(response, $"Error in {CreateErrorMessage($"GET {requestUri}", response)}");

            var result = response.Content.ReadAsStringAsync().Result;

            return JsonConvert.DeserializeObject<DcoUserInfo>(result);
        }

        /// <summary>
        /// Blocking twin of GetClientsAsync, with the same URL and result.
        /// </summary>
        public List<DcoClient> GetClients()
        {
            Guard.AgainstNull(_apiClient, "Client not logged in");

            var requestUri = @"/accounting/v1/clients";

            var response = _apiClient.GetAsync(_baseUrl + requestUri).Result;

            Guard.AgainstApiError(response, $"Error in {CreateErrorMessage($"GET {requestUri}", response)}");

            var result = response.Content.ReadAsStringAsync().Result;
            return JsonConvert.DeserializeObject<List<DcoClient>>(result);
        }

        public List<DcoDocumentType> GetClientDocumentTypes(string clientId)
        {
            Guard.AgainstNull(_apiClient, "Client not logged in");
            Guard.AgainstEmpty(clientId, "Client-ID missing");

            var requestUri = $"/accounting/v1/clients/{clientId}/document-types";

            var response = _apiClient.GetAsync(_baseUrl + requestUri).Result;

            Guard.AgainstApiError(response, $"Error in {CreateErrorMessage($"GET {requestUri}", response)}");

            var result = response.Content.ReadAsStringAsync().Result;

            return JsonConvert.DeserializeObject<List<DcoDocumentType>>(result);
        }

        /// <summary>
        /// Blocking twin of PutClientDocumentAsync, with the same checks, parts and content types.
        /// </summary>
        public DcoDocument PutClientDocument(
            string clientId, string documentGuid, DcoDocumentMetadata metadata, string documentPath
        )
        {
            Guard.AgainstNull(_apiClient, "Client not logged in");
            Guard.AgainstEmpty(clientId, "Client-ID missing");
            Guard.AgainstEmpty(documentGuid, "Document-GUID missing");
            Guard.AgainstInvalidGuid(documentGuid, "Document-GUID invalid");
            Guard.AgainstEmpty(documentPath, "Filename missing");
            Guard.AgainstFalse(System.IO.File.Exists(documentPath), $"File does not exist: {documentPath}");

            var requestUri = $"/accounting/v1/clients/{clientId}/documents/{documentGuid}";
            using (var formData = new MultipartFormDataContent())
            {
                var fileContent = new StreamContent(
                    System.IO.File.Open(
                        documentPath, System.IO.FileMode.Open, System.IO.FileAccess.Read
                    )
                );
                fileContent.Headers.ContentType = new MediaTypeHeaderValue("application/pdf");
                formData.Add(fileContent, "file", System.IO.Path.GetFileName(documentPath));

                var metadataContent = new StringContent(
                    JsonConvert.SerializeObject(metadata), Encoding.UTF8, "application/json"
                );
                formData.Add(metadataContent, "metadata");

                var response = _apiClient.PutAsync(_baseUrl + requestUri, formData).Result;

                Guard.AgainstApiError(response, $"Error in {CreateErrorMessage($"PUT {requestUri}", response)}");

                var result = response.Content.ReadAsStringAsync().Result;
                return JsonConvert.DeserializeObject<DcoDocument>(result);
            }
        }

        /// <summary>
        /// Blocking twin of PostClientDtvfFileAsync; the same 20 MB limit is checked before the
        /// file is opened.
        /// </summary>
        public DcoDtvfFile PostClientDtvfFile(string clientId, string dtvfFilePath)
        {
            Guard.AgainstNull(_apiClient, "Client not logged in");
            Guard.AgainstEmpty(clientId, "Client-ID missing");
            Guard.AgainstEmpty(dtvfFilePath, "Filename missing");

            var fileInfo = new System.IO.FileInfo(dtvfFilePath);
            Guard.AgainstFalse(fileInfo.Exists, $"File does not exist: {dtvfFilePath}");
            Guard.AgainstFalse(fileInfo.Length < 20971520, $"File > 20MB: {dtvfFilePath}");

            var requestUri = $"/accounting/v1/clients/{clientId}/dtvf-files";
            using (var formData = new MultipartFormDataContent())
            {
                var fileContent = new StreamContent(
                    System.IO.File.Open(
                        dtvfFilePath, System.IO.FileMode.Open, System.IO.FileAccess.Read
                    )
                );
                fileContent.Headers.ContentType = new MediaTypeHeaderValue("text/csv");
                formData.Add(fileContent, "file", System.IO.Path.GetFileName(dtvfFilePath));

                var response = _apiClient.PostAsync(_baseUrl + requestUri, formData).Result;

                Guard.AgainstApiError(response, $"Error in {CreateErrorMessage($"POST {requestUri}", response)}");

                var result = response.Content.ReadAsStringAsync().Result;
                return JsonConvert.DeserializeObject<DcoDtvfFile>(result);
            }
        }

        /// <summary>
        /// Blocking twin of GetClientDtvfFileAsync.
        /// </summary>
        public DcoDtvfFileStatus GetClientDtvfFile(string clientId, string jobId)
        {
            Guard.AgainstNull(_apiClient, "Client not logged in");
            Guard.AgainstEmpty(clientId, "Client-ID missing");
            Guard.AgainstEmpty(jobId, "Job-ID missing");

            var requestUri = $"/accounting/v1/clients/{clientId}/dtvf-files/{jobId}";

            var response = _apiClient.GetAsync(_baseUrl + requestUri).Result;

            Guard.AgainstApiError(response, $"Error in {CreateErrorMessage($"GET {requestUri}", response)}");

            var result = response.Content.ReadAsStringAsync().Result;

            return JsonConvert.DeserializeObject<DcoDtvfFileStatus>(result);
        }

        /// <summary>
        /// Blocking twin of GetClientDtvfFileProtocolEntriesAsync.
        /// </summary>
        public List<DcoProtocolEntry> GetClientDtvfFileProtocolEntries(string clientId, string jobId)
        {
            Guard.AgainstNull(_apiClient, "Client not logged in");
            Guard.AgainstEmpty(clientId, "Client-ID missing");
            Guard.AgainstEmpty(jobId, "Job-ID missing");

            var requestUri = $"/accounting/v1/clients/{clientId}/dtvf-files/{jobId}/protocol-entries";

            var response = _apiClient.GetAsync(_baseUrl + requestUri).Result;

            Guard.AgainstApiError(response, $"Error in {CreateErrorMessage($"GET {requestUri}", response)}");

            var result = response.Content.ReadAsStringAsync().Result;

            return JsonConvert.DeserializeObject<List<DcoProtocolEntry>>(result);
        }

        #endregion

        #region Private Methods

        /// <summary>
        /// Joins the request label, the status enum name, the reason phrase and the raw body, for
        /// example "GET /userinfo: Unauthorized Unauthorized " followed by the body. With null
        /// Content the ?. yields null, which interpolates as an empty string.
        /// </summary>
        private string CreateErrorMessage(string requestName, HttpResponseMessage response)
        {
            return $"{requestName}: {response.StatusCode} {response.ReasonPhrase} {response.Content?.ReadAsStringAsync().Result}";
        }

        /// <summary>
        /// Binding a listener to port 0 on loopback makes the OS assign an unused port, which is
        /// read back and released at once. The cast to ushort cannot lose digits, because TCP ports
        /// stop at 65535.
        /// </summary>
        private ushort GetFreePort()
        {
            var tcpListener = new TcpListener(IPAddress.Loopback, 0);
            tcpListener.Start();

            var port = ((IPEndPoint)tcpListener.LocalEndpoint).Port;
            tcpListener.Stop();

            return (ushort)port;
        }

        #endregion
    }
}
