/*
 * Tests Mathfunctions: the byte helpers, reading positions from binary-digit strings, and
 * AllocateAncillaryServiceAmount. That method splits an amount and its EUR counterpart over the
 * items' tax rates in proportion to their gross amounts. The allocation tests cover the rest going
 * to the last rate, shares that round to zero, the no-item and single-rate cases, VAT-free and
 * opposite-sign items, and refused amounts.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Ixnovia.Math;
using Xunit;

namespace CsTests
{
    public class P012_MathTests
    {
        [Fact]
        public void WordsAndBytes()
        {
            Assert.Equal(0x1234, Mathfunctions.Bytes2Word(0x12, 0x34));
            Assert.Equal(0x12, Mathfunctions.HighByte(0x1234));
            Assert.Equal(0x34, Mathfunctions.LowByte(0x1234));
            // 65536 is one past the largest 16-bit value and -1 is below zero, so both are
            // refused.
            Assert.Throws<ArgumentException>(() => Mathfunctions.HighByte(65536));
            Assert.Throws<ArgumentException>(() => Mathfunctions.LowByte(-1));
        }

        [Fact]
        public void ActiveDigits()
        {
            // Positions count from the right, starting at 0, so "100110" has ones at 1, 2 and 5. A
            // digit other than 0 or 1 is refused.
            Assert.Equal(new List<int> { 1, 2, 5 }, Mathfunctions.GetActiveDigitsIndizes("100110"));
            Assert.Empty(Mathfunctions.GetActiveDigitsIndizes("000"));
            Assert.Throws<ArgumentException>(() => Mathfunctions.GetActiveDigitsIndizes("1021"));
        }

        /// <summary>
        /// Passes the same value as the first two constructor arguments, so each item comes down to
        /// one amount and a VAT rate.
        /// </summary>
        private static InvoiceItemAmount Item(decimal gross, decimal vat) => new InvoiceItemAmount(gross, gross, vat);

        [Fact]
        public void Ancillary_SplitByTaxRateShares()
        {
            var items = new List<InvoiceItemAmount> { Item(119m, 19m), Item(119m, 19m), Item(107m, 7m), Item(-10m, 7m) };
            // The positive items total 238 + 107 = 345. 10 × 238 / 345 = 6.898, which rounds to
            // 6.90, and 7 % takes the rest, 3.10. The EUR amount 20 splits the same way: 20 × 238
            // / 345 = 13.797, giving 13.80, and the rest is 6.20.
            var result = Mathfunctions.AllocateAncillaryServiceAmount(items, 10m, 20m);
            // positive items only: 238 at 19 %, 107 at 7 %; the last rate takes the rest
            Assert.Equal(new[] { 19m, 7m }, result.Select(r => r.VATPercentage));
            Assert.Equal(new[] { 6.90m, 3.10m }, result.Select(r => r.GrossAmount));
            Assert.Equal(new[] { 13.80m, 6.20m }, result.Select(r => r.GrossAmountEUR));
        }

        [Fact]
        public void Ancillary_ShareRoundingToZeroKeepsItsEurShare()
        {
            var items = new List<InvoiceItemAmount> { Item(100m, 19m), Item(100m, 7m) };
            // 0.01 can't be halved into cents, yet the sums must still be exactly 0.01 and 1.00.
            // No cent may be lost or added when a share rounds to zero.
            var result = Mathfunctions.AllocateAncillaryServiceAmount(items, 0.01m, 1.00m);
            Assert.Equal(0.01m, result.Sum(r => r.GrossAmount));
            Assert.Equal(1.00m, result.Sum(r => r.GrossAmountEUR));
        }

        [Fact]
        public void Ancillary_OneEntryCases()
        {
            // no items: one entry without tax rate
            var none = Mathfunctions.AllocateAncillaryServiceAmount(null, 5m, 5m).Single();
            Assert.Equal(0m, none.VATPercentage);
            // one tax rate: the whole amount at that rate
            var single = Mathfunctions.AllocateAncillaryServiceAmount(new List<InvoiceItemAmount> { Item(50m, 7m), Item(60m, 7m) }, 5m, 4m).Single();
            // The EUR amount 4 differs from the amount 5, and both are returned as given rather
            // than recomputed.
            Assert.Equal((5m, 4m, 7m), (single.GrossAmount, single.GrossAmountEUR, single.VATPercentage));
        }

        [Fact]
        public void Ancillary_VatFreeItemsShareOnlyWhenNothingElseIs()
        {
            // The 0 % item is left out because items at 19 % and 7 % exist. Only those two rates
            // appear, and their shares still add up to 10.
            var items = new List<InvoiceItemAmount> { Item(100m, 0m), Item(100m, 19m), Item(100m, 7m) };
            var result = Mathfunctions.AllocateAncillaryServiceAmount(items, 10m, 10m);
            Assert.Equal(new[] { 19m, 7m }, result.Select(r => r.VATPercentage));
            Assert.Equal(10m, result.Sum(r => r.GrossAmount));
        }

        [Fact]
        public void Ancillary_OppositeSignItemsAreUsedWhenNoneHasTheSameSign()
        {
            var items = new List<InvoiceItemAmount> { Item(-30m, 19m), Item(-10m, 7m) };
            // Both items are negative while the amount is positive. With no same-sign item, these
            // are used by size: 30 and 10 out of 40 give 3 and 1 of the amount 4.
            var result = Mathfunctions.AllocateAncillaryServiceAmount(items, 4m, 4m);
            Assert.Equal(new[] { 3m, 1m }, result.Select(r => r.GrossAmount));
        }

        [Fact]
        public void Ancillary_InvalidAmountsThrow()
        {
            var items = new List<InvoiceItemAmount> { Item(100m, 19m) };
            // An amount of zero raises ApplicationException. An EUR amount of -1 beside an amount
            // of 1 raises ArgumentException instead.
            Assert.Throws<ApplicationException>(() => Mathfunctions.AllocateAncillaryServiceAmount(items, 0m, 1m));
            Assert.Throws<ArgumentException>(() => Mathfunctions.AllocateAncillaryServiceAmount(items, 1m, -1m));
        }
    }
}
