namespace Ixnovia.Company.Amazon.Model
{
    public class AmazonAmountAllocationInfoBasic
    {
        public string AmountDescription { get; set; } = "";
        public string AmountType { get; set; } = "";
        public AmazonAmountItemExclusionInfo[] ExclusionInfos { get; set; }
        public string FulFillmentID { get; set; } = "";
        public bool IsOrderBased { get; set; }
        public string TransactionType { get; set; } = ""; // Order or Refund

        #region public functions
        public string GetKeyString()
        {
            // make unique key out of values that identify reconciliation amount type/description/Order vs Refund
            return $"{IsOrderBased}.{TransactionType}.{AmountType}.{AmountDescription}";
        }
        #endregion public functions

    }
}
