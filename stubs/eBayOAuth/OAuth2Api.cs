// Stand-in for eBay's OAuth client library (namespace eBay.ApiClient.Auth.OAuth2, API of version 1.0.x),
// which no registry serves here. It is not that library: only the members 005 calls.
// CredentialUtil.Load reads the application keys per environment from ebay-config.yaml; OAuth2Api.GetAccessToken
// posts the refresh-token grant (Basic auth from appid and certid) to the environment's token endpoint.
using System;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.IO;
using System.Linq;
using System.Net;
using System.Text;
using eBay.ApiClient.Auth.OAuth2.Model;
using Newtonsoft.Json.Linq;
using YamlDotNet.Serialization;

namespace eBay.ApiClient.Auth.OAuth2
{
    public static class CredentialUtil
    {
        private static Dictionary<string, Dictionary<string, string>> _credentials = new Dictionary<string, Dictionary<string, string>>();

        /// <summary>Reads the keys (appid, certid, devid, redirecturi) of each environment section of the YAML file.</summary>
        public static void Load(string yamlFile)
        {
            var document = new DeserializerBuilder().Build().Deserialize<Dictionary<string, object>>(File.ReadAllText(yamlFile));
            _credentials = document.Where(section => section.Value is Dictionary<object, object>).ToDictionary(
                section => section.Key,
                section => ((Dictionary<object, object>)section.Value).ToDictionary(key => key.Key.ToString(), value => value.Value?.ToString() ?? ""));
        }

        internal static string Get(OAuthEnvironment environment, string key)
        {
            return _credentials.TryGetValue(environment.ConfigIdentifier, out var section) && section.TryGetValue(key, out var value) ? value : null;
        }
    }

    public class OAuth2Api
    {
        /// <summary>Gets a user access token for the scopes through the refresh-token grant.</summary>
        public OAuthResponse GetAccessToken(OAuthEnvironment environment, string refreshToken, IList<string> scopes)
        {
            string appId = CredentialUtil.Get(environment, "appid"), certId = CredentialUtil.Get(environment, "certid");
            if (appId == null || certId == null)
                return new OAuthResponse { ErrorMessage = "No credentials loaded for " + environment.ConfigIdentifier };
            using (var web = new WebClient())
            {
                web.Headers[HttpRequestHeader.Authorization] = "Basic " + Convert.ToBase64String(Encoding.UTF8.GetBytes(appId + ":" + certId));
                var form = new NameValueCollection { { "grant_type", "refresh_token" }, { "refresh_token", refreshToken }, { "scope", string.Join(" ", scopes) } };
                try
                {
                    var answer = JObject.Parse(Encoding.UTF8.GetString(web.UploadValues(environment.TokenEndpoint, form)));
                    return new OAuthResponse { AccessToken = new OAuthToken { Token = (string)answer["access_token"] } };
                }
                catch (WebException ex) when (ex.Response != null)
                {
                    using (var reader = new StreamReader(ex.Response.GetResponseStream()))
                        return new OAuthResponse { ErrorMessage = reader.ReadToEnd() };
                }
                catch (WebException ex)
                {
                    return new OAuthResponse { ErrorMessage = ex.Message };
                }
            }
        }
    }
}
