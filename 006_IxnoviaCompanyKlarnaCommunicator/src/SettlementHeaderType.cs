/*
 * Classifies report lines, where NoHeader marks a data row rather than a header.
 */
namespace Ixnovia.Company.Klarna.Communicator
{
    enum SettlementHeaderType
    {
        NoHeader,
        Summary,
        Payout,
        Transaction
    }
}
