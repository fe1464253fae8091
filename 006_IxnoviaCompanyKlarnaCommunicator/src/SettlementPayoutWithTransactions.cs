/*
 * Holds one payout row of the settlement report: eleven decimal totals, payment reference,
 * currency, payout date, merchant id and settlement type in header column order, plus the
 * transactions ResponseCSVToSettlement attaches afterwards.
 */
using System;
using System.Collections.Generic;

namespace Ixnovia.Company.Klarna.Communicator
{
    public class SettlementPayoutWithTransactions
    {
        /// <summary>
        /// Parameter order equals the payout header's column order, because ReadPayout passes its
        /// sixteen split fields by position; reordering the parameters shifts values between
        /// fields.
        /// </summary>
        public SettlementPayoutWithTransactions(decimal totalSaleAmount, decimal totalFeeAmount, decimal totalReturnAmount,
            decimal totalReversalAmount, decimal totalCommissionAmount, decimal totalHoldbackAmount, decimal totalRepayAmount,
            decimal totalReleaseAmount, decimal totalFeeCorrectionAmount, decimal totalSettlementAmount, decimal totalTaxAmount,
            string paymentReference, string settlementCurrency, DateTime payoutDate, string merchantID, string merchantSettlementType )
        {
            TotalSaleAmount = totalSaleAmount;
            TotalFeeAmount = totalFeeAmount;
            TotalReturnAmount = totalReturnAmount;
            TotalReversalAmount = totalReversalAmount;
            TotalCommissionAmount = totalCommissionAmount;
            TotalHoldbackAmount = totalHoldbackAmount;
            TotalRepayAmount = totalRepayAmount;
            TotalReleaseAmount = totalReleaseAmount;
            TotalFeeCorrectionAmount = totalFeeCorrectionAmount;
            TotalSettlementAmount = totalSettlementAmount;
            TotalTaxAmount = totalTaxAmount;
            PaymentReference = paymentReference;
            SettlementCurrency = settlementCurrency;
            PayoutDate = payoutDate;
            MerchantID = merchantID;
            MerchantSettlementType = merchantSettlementType;
        }
        
        public decimal TotalSaleAmount { get; }

        public decimal TotalFeeAmount { get; }

        public decimal TotalReturnAmount { get; }

        public decimal TotalReversalAmount { get; }

        public decimal TotalCommissionAmount { get; }

        public decimal TotalHoldbackAmount { get; }

        public decimal TotalRepayAmount { get; }

        public decimal TotalReleaseAmount { get; }

        public decimal TotalFeeCorrectionAmount { get; }

        public decimal TotalSettlementAmount { get; }

        public decimal TotalTaxAmount { get; }

        public string PaymentReference { get; }

        public string SettlementCurrency { get; }

        /// <summary>
        /// Parsed with the current culture; MappingAPIToFTP groups payouts on this exact value, so
        /// differing times split one day into separate settlements.
        /// </summary>
        public DateTime PayoutDate { get; }

        /// <summary>
        /// Copied into the Shop ID column of every transaction of this payout.
        /// </summary>
        public string MerchantID { get; }
        public string MerchantSettlementType { get; }

        /// <summary>
        /// Null after construction; ResponseCSVToSettlement assigns a list, possibly empty, before
        /// MappingAPIToFTP enumerates it.
        /// </summary>
        public List<SettlementTransaction> Transactions { get; set; }

    }
}
