/*
 * Builds two booking records, one business partner with a bank and two account captions in memory,
 * then writes each list through its own writer into the folder given and prints the count each
 * WriteFile returns. All three headers share advisor, client, ledger account length, fiscal year
 * and currency through the local Header function. Only the booking header also gets a May period,
 * a description, a transaction type and a committed flag. Returns 2 when no folder is given,
 * otherwise 0.
 */
using System;
using System.Collections.Generic;
using Ixnovia.Company.Datev.Rewe.Model.V2;
using Ixnovia.Company.Datev.Rewe.Writer;

namespace Examples
{
	/// <summary>004 DATEV Rewe: writes a Buchungsstapel, Debitoren/Kreditoren and Kontenbeschriftungen (DATEV-Format,
	/// cp1252) from a few records into the folder given.
	/// Aufruf: Examples.CS.exe 004 &lt;Zielordner&gt;</summary>
	public static class Example004
	{
		public static int Run(string[] args)
		{
			if (args.Length < 1)
			{
				Console.Error.WriteLine("Aufruf: Examples.CS.exe 004 <Zielordner>");
				return 2;
			}
			// Partner account 10000 is the first record's AccountNo, and the captions cover the
			// contra accounts 8400 and 3400, so the three files refer to the same accounts.
			var records = new List<AccountingRecord>
			{
				new AccountingRecord { Amount = 119.00m, DebitCreditIdentifier = "S", CurrencyCode = "EUR", AccountNo = 10000, ContraAccountNo = 8400, Date = new DateTime(2023, 5, 3), DocumentField1 = "RE-1001", Text = "Rechnung Müller" },
				new AccountingRecord { Amount = 59.50m, DebitCreditIdentifier = "H", CurrencyCode = "EUR", AccountNo = 70000, ContraAccountNo = 3400, Date = new DateTime(2023, 5, 9), DocumentField1 = "ER-77", Text = "Bürobedarf" }
			};
			var partners = new List<BusinessPartner>
			{
				new BusinessPartner { AccountNo = 10000, NameEnterprise = "Müller GmbH", AddressItemType = "2", Street = "Hauptstraße 1", PostalCode = "90402", City = "Nürnberg", CountryCode = "DE",
					Banks = { new Bank { BankName = "Sparkasse Nürnberg", Iban = "DE02760501010000000001", Bic = "SSKNDE77XXX", ValidFrom = new DateTime(2023, 1, 1) } } }
			};
			var captions = new List<AccountDescription>
			{
				new AccountDescription { AccountNo = 8400, Caption = "Erlöse 19 % USt", Language = "de-DE" },
				new AccountDescription { AccountNo = 3400, Caption = "Wareneingang 19 % Vorsteuer", Language = "de-DE" }
			};
			string folder = args[0];
			// Each call returns a new FileHeader, so the period and description set on the booking
			// header below stay out of the partner and caption headers; only category and format
			// version (12, 5, 2) differ between the three.
			FileHeader Header(DataCategoryID category, int formatVersion) => new FileHeader
			{
				DataCategoryID = category, FormatVersion = formatVersion, AdvisorNumber = 455148, ClientNumber = 1, LedgerAccountsLength = 4,
				FiscalYearBegin = new DateTime(2023, 1, 1), Origin = "RE", ExportedBy = "Beispiel", CurrencyCode = "EUR"
			};
			var bookings = Header(DataCategoryID.AccountingSequence, 12);
			bookings.DateFrom = new DateTime(2023, 5, 1);
			bookings.DateTo = new DateTime(2023, 5, 31);
			bookings.Description = "Buchungen Mai 2023";
			bookings.AccountingTransactionType = AccountingTransactionType.RegularAccounting;
			bookings.Comitted = 0;
			Console.WriteLine("Buchungsstapel: " + new AccountingFileWriter().WriteFile(folder, "EXTF_Buchungsstapel.csv", bookings, records) + " Zeilen");
			Console.WriteLine("Debitoren/Kreditoren: " + new BusinessPartnersFileWriter().WriteFile(folder, "EXTF_Debitoren_Kreditoren.csv", Header(DataCategoryID.Businesspartners, 5), partners) + " Zeilen");
			Console.WriteLine("Kontenbeschriftungen: " + new AccountDescriptionsFileWriter().WriteFile(folder, "EXTF_Kontenbeschriftungen.csv", Header(DataCategoryID.AccountsDescriptions, 2), captions) + " Zeilen");
			return 0;
		}
	}
}
