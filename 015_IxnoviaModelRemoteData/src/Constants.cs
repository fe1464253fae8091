/*
 * Shared string constants for remote data: the container file name and endpoint path, a
 * subscription-key request header name, and JSON accept type.
 */
namespace Ixnovia.Model.RemoteData
{
    public class Constants
    {
        public const string RemoteDataAdministrationContainerFileName = "RDAContainer.V3.json";
        public const string RemoteDataAdministrationContainerEndpoint = "Nexus.V4/RDAContainer.V3";
        public const string IxnoviaCentralServicesSubscriptionKeyHeaderName = "Ocp-Apim-Subscription-Key";
        public const string RemoteDataAcceptType = "application/json";
    }
}
