/*
 * Provides static helpers for joining and splitting 16-bit words, for listing the set bit
 * positions in a binary string, and for splitting an ancillary service charge across VAT rates.
 * The allocation method groups the gross amounts of the given InvoiceItemAmount values by VAT
 * percentage and turns each group's sum into a share of the total. It returns one
 * InvoiceItemAmount per rate, carrying that share of both the charge and its EUR counterpart.
 * Rounding differences go to the last rate, so the parts add up to the charge. The helpers keep no
 * state between calls.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text.RegularExpressions;

namespace Ixnovia.Math
{
    /// <summary>
    /// All members are static and keep no state, so they can be called in any order.
    /// </summary>
    public class Mathfunctions
    {
        #region Hex-, Binary and Word-Conversions

        /// <summary>
        /// Converts two bytes to a word (int)
        /// </summary>
        /// <param name="hiByte"></param>
        /// <param name="loByte"></param>
        /// <returns></returns>
        public static int Bytes2Word(byte hiByte, byte loByte)
        {

            // Multiplying by 256 shifts the high byte left before it is combined with the low
            // byte; e.g. 0x12 and 0x34 give 4660 (0x1234), and any result lies in 0..65535.
            return Convert.ToInt32(hiByte * 256 | loByte);

        }

        /// <summary>
        /// Gets the Highbyte of a Word with bit-operations
        /// </summary>
        /// <param name="word">16-bit-Word</param>
        /// <returns>high order byte</returns>
        public static byte HighByte(int word)
        {
            // Values outside 0..65535 are rejected, so Convert.ToByte below never receives more
            // than 255.
            if (word > 65535 || word < 0) { throw new ArgumentException("The parameter word is not a 16-bit value!"); }

            // The mask keeps bits 8-15 and dividing by 256 shifts them down; e.g. 4660 (0x1234)
            // gives 0x12 = 18.
            return Convert.ToByte((word & 0xFF00) / 256);

        }

        /// <summary>
        /// Gets the LowByte of a Word with bit-operations
        /// </summary>
        /// <param name="word">16-bit-Word</param>
        /// <returns>low order byte</returns>
        public static byte LowByte(int word)
        {
            if (word > 65535 || word < 0) { throw new ArgumentException("The parameter word is not a 16-bit value!"); }

            // The mask keeps bits 0-7; e.g. 4660 (0x1234) gives 0x34 = 52.
            return Convert.ToByte(word & 0x00FF);

        }

        /// <summary>
        /// Number-oriented array indexing for a binary value.
        /// </summary>
        /// <param name="binaryValue"></param>
        /// <returns>A list of 'active' indexes for the passed binary value</returns>
        /// <example>
        /// binaryValue=100110
        /// -> return values: 1, 2, 5
        /// </example>
        public static List<int> GetActiveDigitsIndizes(string binaryValue)
        {
            List<int> ret = new List<int>();
            // ib is the digit position counted from the rightmost character, and it becomes 0 on
            // the first pass of the loop.
            int ib = -1;
            // The pattern needs at least one character, so an empty string is rejected along with
            // any character other than 0 or 1.
            if (!Regex.IsMatch(binaryValue, "^[0-1]+$"))
            {
                throw new ArgumentException(string.Format("No binary value was passed! (binaryValue = '{0}')", binaryValue));
            }
            // Walking from the last character makes the least significant digit index 0; for
            // "100110" the ones sit at positions 1, 2 and 5, and the list comes out in ascending
            // order.
            for (int i = binaryValue.Length - 1; i >= 0; i--)
            {
                ib++;
                if (binaryValue.Substring(i, 1) == "1")
                {
                    ret.Add(ib);
                }
            }
            return ret;
        }

        #endregion

        #region AncillaryServices
        /// <summary>
        /// Splits ancillaryServiceAmount and its EUR value across the VAT percentages found in
        /// invoiceItemsAmounts, weighted by each rate's gross sum, and returns one item per rate. A
        /// zero amount throws. A null or empty list, a single distinct rate, or no usable sums each
        /// yield one item holding the full amounts. execAllocation is cleared as soon as one of
        /// these shortcuts has filled ret, so the later steps are skipped.
        /// </summary>
        public static List<InvoiceItemAmount> AllocateAncillaryServiceAmount
           (List<InvoiceItemAmount> invoiceItemsAmounts, decimal ancillaryServiceAmount, decimal ancillaryServiceAmountEUR)
        {
            var ret = new List<InvoiceItemAmount>();
            var execAllocation = true;
            var groupedItems = default(decimal);

            var taxRatesSums = new Dictionary<decimal, decimal>();
            var isVatfreeItemPresent = false;
            if (ancillaryServiceAmount == default(decimal))
            {
                throw new ApplicationException("Ixnovia.Math.Mathfunctions.AllocateAncillaryServiceAmount: Invoice change amount was not specified.");
            }
            // ensure the sign of both amount follows
            if (System.Math.Sign(ancillaryServiceAmount) != System.Math.Sign(ancillaryServiceAmountEUR) &&
               ancillaryServiceAmountEUR != default(decimal))
            {
                // A zero EUR amount passes the sign check, so it may go with a charge of either
                // sign.
                throw new ArgumentException("The sign of ancillaryServiceAmount can't be different to the sign of ancillaryServiceAmountEUR.");
            }
            // if the list is empty we need to create a new entry for the change and thats it
            if (invoiceItemsAmounts == null || invoiceItemsAmounts.Count == 0)
            {
                // VAT percentage 0 is used because there is no item to take a rate from.
                ret.Add(new InvoiceItemAmount(ancillaryServiceAmount, ancillaryServiceAmountEUR, default(decimal)));
                execAllocation = false;
            }

            List<decimal> taxRates = null;
            if (execAllocation)
            {
                // Distinct keeps each rate once, so the later Dictionary.Add calls cannot hit a
                // duplicate key.
                taxRates = invoiceItemsAmounts.Cast<InvoiceItemAmount>()
                    .Select(e => e.VATPercentage).Distinct().ToList();
                // group the tax rates and calculate the sums of each taxRate
                // ...do the same for the opposite signs if no sum with the same sign was found
                if (taxRates.Count > 1)
                {
                    foreach (var taxRate in taxRates)
                    {
                        // Only items whose gross amount has the same sign as the charge are
                        // counted, so a credit is weighted by other credits. Zero-gross items are
                        // left out because their sign is 0.
                        var groupedTaxRateItems = invoiceItemsAmounts.Cast<InvoiceItemAmount>()
                            .Where(e => e.VATPercentage == taxRate && System.Math.Sign(e.GrossAmount) == System.Math.Sign(ancillaryServiceAmount))
                            .Select(e => e.GrossAmount);
                        groupedItems = groupedTaxRateItems.Sum();
                        // A rate whose matching items sum to zero gets no entry and therefore no
                        // share.
                        if (groupedItems != default(decimal))
                        {
                            taxRatesSums.Add(taxRate, groupedItems);
                            if (taxRate == default(decimal))
                            {
                                // VATfree item is present
                                isVatfreeItemPresent = true;
                            }
                        }
                    }

                    if (taxRatesSums.Count == 0)
                    {
                        // This pass runs only when no same-sign item exists. The opposite-sign
                        // items then provide the weights, and zero-gross items pass the filter but
                        // add nothing to the sums.
                        foreach (var taxRate in taxRates)
                        {
                            var groupedTaxRateItems = invoiceItemsAmounts.Cast<InvoiceItemAmount>()
                                .Where(e => e.VATPercentage == taxRate && System.Math.Sign(e.GrossAmount) != System.Math.Sign(ancillaryServiceAmount))
                                .Select(e => e.GrossAmount);
                            groupedItems = groupedTaxRateItems.Sum();
                            if (groupedItems != default(decimal))
                            {
                                taxRatesSums.Add(taxRate, groupedItems);
                                if (taxRate == default(decimal))
                                {
                                    // VATfree item is present
                                    isVatfreeItemPresent = true;
                                }
                            }
                        }
                    }
                }
            }


            if (execAllocation)
            {
                // remove the VAT free only if any other tax rate is present otherwise 
                // pass the full amount to avoid the error thrown below
                if (isVatfreeItemPresent && taxRates.Count != 1)
                {
                    // This branch runs only when more than one rate exists, so dropping rate 0
                    // hands the whole charge to the taxed rates. If rate 0 was the only key, the
                    // dictionary becomes empty and the fallback below applies.
                    taxRatesSums.Remove(default(decimal));
                }
            }
            // With a single rate no grouping was done, so taxRatesSums is empty and the full
            // charge goes to that rate.
            if (execAllocation && taxRates.Count == 1)
            {
                // process only one entry
                ret.Add(new InvoiceItemAmount(
                    ancillaryServiceAmount, ancillaryServiceAmountEUR, taxRates[0]));
                execAllocation = false;
            }

            if (execAllocation)
            {
                if (taxRatesSums == null || taxRatesSums.Count == 0)
                {
                    // fallback: create one single entry -> better than no entry
                    ret.Add(new InvoiceItemAmount(ancillaryServiceAmount, ancillaryServiceAmountEUR, default(decimal)));
                    execAllocation = false;
                }
            }
            if (execAllocation)
            {
                // All sums in the dictionary share one sign, so each share below lies between 0
                // and 1 and the shares add up to 1.
                groupedItems = taxRatesSums.Cast<KeyValuePair<decimal, decimal>>().Select(e => e.Value).Sum();
                var remainingServiceAmount = default(decimal);
                var remainingServiceAmountEUR = default(decimal);

                var leftover = ancillaryServiceAmount;
                var leftoverEUR = ancillaryServiceAmountEUR;

                for (int i = 0; i < taxRatesSums.Count; i++)
                {
                    // Keys and Values of a Dictionary enumerate in matching order, so index i
                    // pairs a rate with its own sum.
                    var vatPercentage = taxRatesSums.Keys.ElementAt(i);
                    var groupedTaxRateBaseAmount = System.Math.Abs(taxRatesSums.Values.ElementAt(i) / groupedItems);
                    var taxRateBaseAmount = default(decimal);
                    var taxRateBaseAmountEUR = default(decimal);
                    // Every rate but the last gets its share rounded to cents; e.g. a charge of
                    // 10.00 with sums of 100 at 19% and 50 at 7% gives 10 × 100/150 = 6.67 for
                    // 19%.
                    if (i != taxRatesSums.Count - 1)
                    {
                        taxRateBaseAmount = System.Math.Round(ancillaryServiceAmount * groupedTaxRateBaseAmount, 2, MidpointRounding.AwayFromZero);
                        taxRateBaseAmountEUR = System.Math.Round(ancillaryServiceAmountEUR * groupedTaxRateBaseAmount, 2, MidpointRounding.AwayFromZero);
                    }
                    else
                    {
                        // for the golden bullet we take what remains from 
                        // ancillaryServiceAmount minus the sum of the single calculated parts
                        taxRateBaseAmount = leftover - remainingServiceAmount;
                        // The last rate takes the rest, 10.00 − 6.67 = 3.33 in the example, so the
                        // parts add up exactly despite rounding.
                        taxRateBaseAmountEUR = leftoverEUR - remainingServiceAmountEUR;
                    }
                    // A rate whose share is zero in both currencies is left out of the result.
                    if (taxRateBaseAmount != default(decimal) || taxRateBaseAmountEUR != default(decimal))
                    {
                        ret.Add(new InvoiceItemAmount(taxRateBaseAmount, taxRateBaseAmountEUR, vatPercentage));
                    }
                    remainingServiceAmount += taxRateBaseAmount;
                    remainingServiceAmountEUR += taxRateBaseAmountEUR;
                }

                // The running totals are compared with the inputs before returning, and a mismatch
                // throws instead of returning a partial split.
                if (remainingServiceAmount != ancillaryServiceAmount || remainingServiceAmountEUR != ancillaryServiceAmountEUR)
                {
                    throw new ApplicationException("clsInvoiceVATWorker.AllocateAncillaryServiceAmount: Ancillary service item could not be completely split!");
                }
            }
            return ret;
        }
        #endregion
    }

    /// <summary>
    /// Immutable value holding a gross amount, its EUR value and a VAT percentage. Its default
    /// value has all three at zero, and the allocation treats a percentage of zero as VAT-free.
    /// </summary>
    public struct InvoiceItemAmount
    {

        /// <summary>
        /// The arguments are stored as given, with no validation.
        /// </summary>
        public InvoiceItemAmount(decimal grossAmount, decimal grossAmountEUR, decimal vatPercentage)
        {
            this.GrossAmount = grossAmount;
            this.GrossAmountEUR = grossAmountEUR;
            this.VATPercentage = vatPercentage;
        }
        public decimal GrossAmount { get; }

        public decimal GrossAmountEUR { get; }

        public decimal VATPercentage { get; }

    }
}
