/*
 * Holds one bank connection of a business partner as settable properties, collected in
 * BusinessPartner.Banks. Every field is a string except the optional ValidFrom and ValidTo dates,
 * which stay null when unset.
 */
using System;

namespace Ixnovia.Company.Datev.Rewe.Model.V2
{
    /// <summary>
    /// A bank connection of a business partner (Bankverbindung 1 to 10)
    /// </summary>
    public class Bank
    {
        public string BankCode { get; set; }
        public string BankName { get; set; }
        public string BankAccountNumber { get; set; }
        public string CountryCode { get; set; }
        public string Iban { get; set; }
        public string Bic { get; set; }
        public string DifferingAccountHolder { get; set; }
        public string SignMaingBankingConnection { get; set; }
        public DateTime? ValidFrom { get; set; }
        public DateTime? ValidTo { get; set; }
    }
}
