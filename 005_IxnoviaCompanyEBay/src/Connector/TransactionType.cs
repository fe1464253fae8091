/*
 * Lists nine transaction kinds as enum members; Transaction.TransactionType keeps its type as a
 * string, not as this enum.
 */
namespace Ixnovia.Company.EBay.Connector
{
    public enum TransactionType
    {
        SALE,
        REFUND,
        CREDIT,
        DISPUTE,
        SHIPPING_LABEL,
        TRANSFER,
        NON_SALE_CHARGE,
        ADJUSTMENT,
        WITHDRAWAL
    }
}
