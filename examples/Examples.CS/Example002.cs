/*
 * Fills an AmazonAmountItemAllocationInfo from four arguments and prints its key string; returns 2
 * when arguments are missing, else 0.
 */
using System;
using Ixnovia.Company.Amazon.Model;

namespace Examples
{
    /// <summary>002: key of an Amazon allocation rule. Arguments: IsOrderBased TransactionType AmountType AmountDescription.</summary>
    public static class Example002
    {
        public static int Run(string[] args)
        {
            if (args.Length < 4)
            {
                Console.Error.WriteLine("Aufruf: 002 <true|false> <Order|Refund> <AmountType> <AmountDescription>");
                return 2;
            }
            // bool.Parse accepts only "true" or "false" in any letter case, so any other first
            // argument throws instead of returning 2.
            var info = new AmazonAmountItemAllocationInfo { IsOrderBased = bool.Parse(args[0]), TransactionType = args[1], AmountType = args[2], AmountDescription = args[3] };
            Console.WriteLine(info.GetKeyString());
            return 0;
        }
    }
}
