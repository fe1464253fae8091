/*
 * Root of a parsed settlement report: the summary row's eleven decimal totals, currency and payout
 * date range, together with the list of payouts read after it. ResponseCSVToSettlement builds it
 * through ReadSummary and fills PayoutsWithTransactions last, and MappingAPIToFTP reads only that
 * list.
 */
using System;
using System.Collections.Generic;

namespace Ixnovia.Company.Klarna.Communicator
{
    public class SettlementPayoutsSummaryWithTransactions
    {
        /// <summary>
        /// Parameter order matches the fourteen summary header columns, because ReadSummary passes
        /// its split fields by position.
        /// </summary>
        public SettlementPayoutsSummaryWithTransactions(decimal summaryTotalSaleAmount, decimal summaryTotalFeeAmount, decimal summaryTotalReturnAmount,
            decimal summaryTotalReversalAmount, decimal summaryTotalCommissionAmount, decimal summaryTotalHoldbackAmount, decimal summaryTotalRepayAmount,
            decimal summaryTotalReleaseAmount, decimal summaryTotalFeeCorrectionAmount, decimal summaryTotalSettlementAmount, decimal summaryTotalTaxAmount,
            string summarySettlementCurrency, DateTime summaryPayoutDateStart, DateTime summaryPayoutDateEnd)
        {
            SummaryTotalSaleAmount = summaryTotalSaleAmount;
            SummaryTotalFeeAmount = summaryTotalFeeAmount;
            SummaryTotalReturnAmount = summaryTotalReturnAmount;
            SummaryTotalReversalAmount = summaryTotalReversalAmount;
            SummaryTotalCommissionAmount = summaryTotalCommissionAmount;
            SummaryTotalHoldbackAmount = summaryTotalHoldbackAmount;
            SummaryTotalRepayAmount = summaryTotalRepayAmount;
            SummaryTotalReleaseAmount = summaryTotalReleaseAmount;
            SummaryTotalFeeCorrectionAmount = summaryTotalFeeCorrectionAmount;
            SummaryTotalSettlementAmount = summaryTotalSettlementAmount;
            SummaryTotalTaxAmount = summaryTotalTaxAmount;
            SummarySettlementCurrency = summarySettlementCurrency;
            SummaryPayoutDateStart = summaryPayoutDateStart;
            SummaryPayoutDateEnd = summaryPayoutDateEnd;
        }

        /// <summary>
        /// The response may give totals with a comma or a dot as decimal separator; ReadSummary
        /// converts commas before parsing invariantly.
        /// </summary>
        public decimal SummaryTotalSaleAmount { get; }

        public decimal SummaryTotalFeeAmount { get; }

        public decimal SummaryTotalReturnAmount { get; }

        public decimal SummaryTotalReversalAmount { get; }

        public decimal SummaryTotalCommissionAmount { get; }

        public decimal SummaryTotalHoldbackAmount { get; }

        public decimal SummaryTotalRepayAmount { get; }

        public decimal SummaryTotalReleaseAmount { get; }

        public decimal SummaryTotalFeeCorrectionAmount { get; }

        public decimal SummaryTotalSettlementAmount { get; }

        public decimal SummaryTotalTaxAmount { get; }

        public string SummarySettlementCurrency { get; }

        /// <summary>
        /// Start and end of the payout range the report covers, parsed with the current culture and
        /// converted to UTC only when the text carries a time zone.
        /// </summary>
        public DateTime SummaryPayoutDateStart { get; }

        public DateTime SummaryPayoutDateEnd { get; }

        /// <summary>
        /// Null until ResponseCSVToSettlement assigns it, and empty when the report has only
        /// summary rows.
        /// </summary>
        public List<SettlementPayoutWithTransactions> PayoutsWithTransactions { get; set; }
    }
}
