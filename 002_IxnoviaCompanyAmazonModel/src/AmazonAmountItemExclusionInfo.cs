/*
 * Holds an amount type and description pair, the same two fields as the basic allocation record.
 * The basic record's ExclusionInfos array holds these.
 */
namespace Ixnovia.Company.Amazon.Model
{
    public class AmazonAmountItemExclusionInfo
    {
        public string AmountDescription { get; set; } = "";
        public string AmountType { get; set; } = "";

        #region constructors and destructors
        public AmazonAmountItemExclusionInfo()
        {
            // for marshaller
        }

        public AmazonAmountItemExclusionInfo(
            string amountDescription,
            string amountType)
        {
            AmountDescription = amountDescription;
            AmountType = amountType;
        }
        #endregion constructors and destructors
    }
}
