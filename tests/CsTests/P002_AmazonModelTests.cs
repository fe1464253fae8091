/*
 * Checks that AmazonAmountItemAllocationInfo.GetKeyString keeps amounts apart when they differ
 * only in transaction type, so an order and a refund of the same item price never share a key.
 */
using Ixnovia.Company.Amazon.Model;
using Xunit;

namespace CsTests
{
    public class P002_AmazonModelTests
    {
        [Fact]
        public void GetKeyString_SeparatesOrderFromRefundOfSameAmount()
        {
            var order = new AmazonAmountItemAllocationInfo { IsOrderBased = true, TransactionType = Constants.AmazonTransactionTypeOrder, AmountType = "ItemPrice", AmountDescription = Constants.AmazonAmountDescrPrincipal };
            var refund = new AmazonAmountItemAllocationInfo { IsOrderBased = true, TransactionType = Constants.AmazonTransactionTypeRefund, AmountType = "ItemPrice", AmountDescription = Constants.AmazonAmountDescrPrincipal };

            // The expected key joins the four set values with dots, in the order they are
            // assigned.
            Assert.Equal("True.Order.ItemPrice.Principal", order.GetKeyString());
            Assert.NotEqual(order.GetKeyString(), refund.GetKeyString());
        }
    }
}
