// Stand-in for the model types of eBay's OAuth client library (namespace eBay.ApiClient.Auth.OAuth2.Model),
// which no registry serves here. Only what 005 uses: the two environments, the answer of a token request
// and its access token.
namespace eBay.ApiClient.Auth.OAuth2.Model
{
    /// <summary>An eBay environment: its section in ebay-config.yaml and the address of its token endpoint.</summary>
    public sealed class OAuthEnvironment
    {
        public static readonly OAuthEnvironment PRODUCTION = new OAuthEnvironment("api.ebay.com", "https://api.ebay.com/identity/v1/oauth2/token");
        public static readonly OAuthEnvironment SANDBOX = new OAuthEnvironment("api.sandbox.ebay.com", "https://api.sandbox.ebay.com/identity/v1/oauth2/token");

        private OAuthEnvironment(string configIdentifier, string tokenEndpoint)
        {
            ConfigIdentifier = configIdentifier;
            TokenEndpoint = tokenEndpoint;
        }

        /// <summary>The name of the environment's section in ebay-config.yaml.</summary>
        public string ConfigIdentifier { get; }

        /// <summary>Where token requests are posted (setting; the default is eBay's own address).</summary>
        public string TokenEndpoint { get; set; }
    }

    public class OAuthResponse
    {
        public OAuthToken AccessToken { get; set; }

        /// <summary>Set when the token was refused or could not be had: the endpoint's answer or the error.</summary>
        public string ErrorMessage { get; set; }
    }

    public class OAuthToken
    {
        public string Token { get; set; }
    }
}
