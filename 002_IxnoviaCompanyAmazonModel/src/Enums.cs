/*
 * Declares three enum types with no named members, so any value needs a cast.
 */
namespace Ixnovia.Application.Nexus.Enums
{
    public enum AmazonItemAmountType
    {
    }

    public enum AmazonMarketPlacesID
    {
    }

    public enum SupportedWebObjectID
    {
    }
}
