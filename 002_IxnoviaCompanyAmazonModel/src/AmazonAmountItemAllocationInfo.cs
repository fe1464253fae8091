/*
 * Extends the basic allocation record with per-item accounting data: descriptions, the allocated
 * item amount type, fulfilment, marketplace and supported web object ID lists, a compressable flag
 * and a validity window. Arrays start empty and the window starts open-ended, so a new instance
 * has no null lists or dates.
 */
using Ixnovia.Application.Nexus.Enums;
using System;

namespace Ixnovia.Company.Amazon.Model
{
    public class AmazonAmountItemAllocationInfo : AmazonAmountAllocationInfoBasic
    {
        public string AccountingDescription { get; set; } = "";
        public AmazonItemAmountType AllocatedItemAmountType { get; set; }
        public string Description { get; set; } = "";
        public string[] FulFilmentIDs { get; set; } = Array.Empty<string>();
        public AmazonMarketPlacesID[] MarketPlaceIDs { get; set; } = Array.Empty<AmazonMarketPlacesID>();

        /// <summary>
        /// The lower default equals DateTime.MinValue. The upper one is a fixed far-future day.
        /// </summary>
        private static DateTime ZeroDate = new DateTime(year: 1, month: 1, day: 1);
        private static DateTime InfinityDate = new DateTime(year: 2100, month: 12, day: 31);
        public bool IsCompressable { get; set; }
        public SupportedWebObjectID[] SupportedWebObjectIDs { get; set; } = Array.Empty<SupportedWebObjectID>();
        public DateTime ValidFrom { get; set; } = ZeroDate;
        public DateTime ValidTo { get; set; } = InfinityDate;
    }
}
