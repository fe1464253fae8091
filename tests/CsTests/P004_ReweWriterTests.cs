/*
 * Writes DATEV EXTF files through the Rewe writers into a fresh temp folder, reads them back as
 * cp1252 lines split on semicolons, and checks header fields, column counts and the formatting of
 * each value. Each test instance gets its own folder, created in the constructor and deleted
 * recursively in Dispose. Header fills the fields every category shares and BookingHeader adds the
 * booking-period fields. Field finds a value by the column names on the file's second line. The
 * last test checks that bad headers and file names throw before any file exists.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Text;
using Ixnovia.Company.Datev.Rewe.Model.V2;
using Ixnovia.Company.Datev.Rewe.Writer;
using Xunit;

namespace CsTests
{
	/// <summary>004 DATEV Rewe writers: EXTF files (cp1252, German decimal comma) written into a temp folder.</summary>
	public class P004_ReweWriterTests : IDisposable
	{
		/// <summary>
		/// The Guid in N format gives a hyphen-free name that no other instance shares, and xUnit
		/// builds a new instance per test, so each test starts with an empty folder.
		/// </summary>
		private readonly string _folder = Path.Combine(Path.GetTempPath(), "P004_" + Guid.NewGuid().ToString("N"));

		public P004_ReweWriterTests()
		{
			// Must exist before a writer runs, since the tests pass the writers only the folder
			// and a file name.
			Directory.CreateDirectory(_folder);
		}

		public void Dispose()
		{
			// The recursive delete also removes the files the writers left behind.
			Directory.Delete(_folder, true);
		}

		/// <summary>
		/// The tests check the advisor number, client number, fiscal year begin as yyyyMMdd and
		/// account length at header fields 10 to 13.
		/// </summary>
		private static FileHeader Header(DataCategoryID category, int formatVersion)
		{
			return new FileHeader { DataCategoryID = category, FormatVersion = formatVersion, AdvisorNumber = 455148, ClientNumber = 1, LedgerAccountsLength = 4, FiscalYearBegin = new DateTime(2023, 1, 1) };
		}

		/// <summary>
		/// Adds what a booking batch needs on top of Header: the CSV version, a period inside one
		/// year with DateFrom not after DateTo, the transaction type and the committed flag. The
		/// defaults are version 7.00 with format version 12.
		/// </summary>
		private static FileHeader BookingHeader(CSVFileFormatVersion version = CSVFileFormatVersion.v7_00, int formatVersion = 12)
		{
			var header = Header(DataCategoryID.AccountingSequence, formatVersion);
			header.CSVFormatVersionNumber = version;
			header.DateFrom = new DateTime(2023, 5, 1);
			header.DateTo = new DateTime(2023, 5, 31);
			header.AccountingTransactionType = AccountingTransactionType.RegularAccounting;
			header.Comitted = 0;
			return header;
		}

		/// <summary>The file's lines (cp1252), each split into its fields.</summary>
		private string[][] Read(string fileName)
		{
			// Splitting on every semicolon ignores quoting, so a quoted value keeps its quotes and
			// expected values are written with them; a semicolon inside a value would split it.
			return File.ReadAllLines(Path.Combine(_folder, fileName), Encoding.GetEncoding(1252)).Select(l => l.Split(';')).ToArray();
		}

		private static string Field(string[][] lines, int row, string column)
		{
			// Index 0 is the EXTF header and index 1 the column names, so data row n (counting
			// from 1) sits at index n + 1. A column name that is not found gives index -1, and the
			// lookup then throws IndexOutOfRangeException.
			return lines[row + 1][Array.IndexOf(lines[1], column)];
		}

		/// <summary>
		/// Version 7.00 writes 124 columns, calls the mandate column SEPA-Mandatsreferenz and gives
		/// Kost-Menge four decimals; 5.10 writes 116 columns, Mandatsreferenz and two decimals.
		/// </summary>
		[Theory]
		[InlineData(CSVFileFormatVersion.v7_00, 12, "700", 124, "SEPA-Mandatsreferenz", "2,0000")]
		[InlineData(CSVFileFormatVersion.v5_10, 7, "510", 116, "Mandatsreferenz", "2,00")]
		public void AccountingFileWriter_WritesHeaderAndBookingsOfTheVersion(CSVFileFormatVersion version, int formatVersion, string versionText, int columns, string mandateColumn, string quantity)
		{
			// One record sets most fields, with a double quote in DocumentField2 and a non-ASCII
			// character in Text to test escaping and encoding; the second record has only an
			// amount and a date.
			var record = new AccountingRecord
			{
				Amount = 1234.5m, DebitCreditIdentifier = "S", CurrencyCode = "EUR", ExchangeRate = 1.1m, AccountNo = 10000, ContraAccountNo = 8400,
				Date = new DateTime(2023, 5, 3), DocumentField1 = "RE-1001", DocumentField2 = "Lager \"Nord\"", Text = "Rechnung Müller", CostQuantity = 2m, SepaMandateReference = "M-7",
				DeliveryDate = new DateTime(2023, 4, 15), DocumentInfos = { new AccountingRecordInfo { Type = "Rechnungsnummer", Content = "4711" } }
			};

			// WriteFile returns how many records it wrote.
			int written = new AccountingFileWriter().WriteFile(_folder, "EXTF_Buchungen.csv", BookingHeader(version, formatVersion), new List<AccountingRecord> { record, new AccountingRecord { Amount = 1m, Date = new DateTime(2023, 5, 31) } });

			var lines = Read("EXTF_Buchungen.csv");
			Assert.Equal(2, written);
			// The quoted EXTF marker, the version as digits without the dot, category 21, the
			// category's quoted name and the format version.
			Assert.Equal(new[] { "\"EXTF\"", versionText, "21", "\"Buchungsstapel\"", formatVersion.ToString() }, lines[0].Take(5));
			Assert.Equal(new[] { "455148", "1", "20230101", "4", "20230501", "20230531" }, lines[0].Skip(10).Take(6));
			Assert.Equal(columns, lines[1].Length);
			// The amount gets a decimal comma and two places (1234.5 becomes 1234,50), the
			// exchange rate six places (1.1 becomes 1,100000), and text fields are quoted.
			Assert.Equal(new[] { "1234,50", "\"S\"", "\"EUR\"", "1,100000" }, lines[2].Take(4));
			// Belegdatum holds only day and month, two digits each.
			Assert.Equal("0305", Field(lines, 1, "Belegdatum"));
			Assert.Equal("\"Rechnung Müller\"", Field(lines, 1, "Buchungstext"));
			// The embedded double quote is doubled inside the quoted value.
			Assert.Equal("\"Lager \"\"Nord\"\"\"", Field(lines, 1, "Belegfeld 2"));
			// The first document-info type and content sit at fields 20 and 21; field 22, the next
			// type, is an empty quoted string because the record has only one info.
			Assert.Equal(new[] { "\"Rechnungsnummer\"", "\"4711\"", "\"\"" }, lines[2].Skip(20).Take(3));
			Assert.Equal(quantity, Field(lines, 1, "Kost-Menge"));
			Assert.Equal("\"M-7\"", Field(lines, 1, mandateColumn));
			// Leistungsdatum keeps the full date as ddMMyyyy, unlike Belegdatum.
			Assert.Equal("15042023", Field(lines, 1, "Leistungsdatum"));
			Assert.Equal("3105", Field(lines, 2, "Belegdatum"));
			// 0xFC is the single cp1252 byte for ü; UTF-8 would write that character as two other
			// bytes.
			Assert.Contains((byte)0xFC, File.ReadAllBytes(Path.Combine(_folder, "EXTF_Buchungen.csv")));
		}

		[Fact]
		public void BusinessPartnersFileWriter_WritesEachValueIntoItsColumn()
		{
			// Two bank slots, one dunning text and two mandate references show that list entries
			// fill numbered columns in order while unused slots stay empty.
			var partner = new BusinessPartner
			{
				AccountNo = 10000, NameEnterprise = "Müller GmbH", City = "Nürnberg", ValidFrom = new DateTime(2023, 1, 1), ValidTo = new DateTime(2023, 12, 31),
				DunningPeriodDays1 = 10, DunningPeriodDays2 = 20, DunningPeriodDays3 = 30, DunningPeriodDaysLast = 40,
				IndividualShippingInformation = "Bote", IndividualShippingInformationInvoice = "Post", DunningTexts = { 3 }, SepaMandateReferences = { "M-1", "M-2" }, IsInsolvent = true,
				Banks =
				{
					new Bank { Iban = "DE02760501010000000001", ValidFrom = new DateTime(2023, 1, 1), ValidTo = new DateTime(2024, 12, 31) },
					new Bank { Iban = "DE02120300000000202051" }
				}
			};

			int written = new BusinessPartnersFileWriter().WriteFile(_folder, "EXTF_Partner.csv", Header(DataCategoryID.Businesspartners, 5), new List<BusinessPartner> { partner });

			var lines = Read("EXTF_Partner.csv");
			Assert.Equal(1, written);
			// Business partners are category 16. The header sets no CSV version here, and the file
			// still carries 700.
			Assert.Equal(new[] { "\"EXTF\"", "700", "16", "\"Debitoren/Kreditoren\"", "5" }, lines[0].Take(5));
			// Field 14 holds the period start in a booking file and is empty here because this
			// header sets no period.
			Assert.Equal("", lines[0][14]);
			Assert.Equal(new[] { "10000", "\"Müller GmbH\"" }, lines[2].Take(2));
			Assert.Equal("01012023", Field(lines, 1, "Adresse Gültig von"));
			Assert.Equal("31122023", Field(lines, 1, "Adresse Gültig bis"));
			Assert.Equal("10", Field(lines, 1, "Mahnfrist 1"));
			Assert.Equal("20", Field(lines, 1, "Mahnfrist 2"));
			Assert.Equal("30", Field(lines, 1, "Mahnfrist 3"));
			Assert.Equal("40", Field(lines, 1, "Letzte Frist"));
			Assert.Equal("\"Bote\"", Field(lines, 1, "Versandzusatz"));
			Assert.Equal("\"Post\"", Field(lines, 1, "Versandzusatz (Rechnungsadresse)"));
			Assert.Equal("01012023", Field(lines, 1, "Bankverb. 1 Gültig von"));
			Assert.Equal("31122024", Field(lines, 1, "Bankverb. 1 Gültig bis"));
			// The second bank fills slot 2, and slot 3, with no bank, is an empty quoted string.
			Assert.Equal("\"DE02120300000000202051\"", Field(lines, 1, "IBAN-Nr. 2"));
			Assert.Equal("\"\"", Field(lines, 1, "IBAN-Nr. 3"));
			Assert.Equal("3", Field(lines, 1, "Mahntext1"));
			// The second reference goes to the second mandate column, found by its exact header
			// text.
			Assert.Equal("\"M-2\"", Field(lines, 1, "SEPA - Mandatsreferenz2"));
			// A true flag is written as 1.
			Assert.Equal("1", Field(lines, 1, "Insolvent"));
		}

		[Fact]
		public void AccountDescriptionsFileWriter_WritesTheCaptions()
		{
			// The second caption has no Language, so an empty quoted string is expected for it.
			var captions = new List<AccountDescription>
			{
				new AccountDescription { AccountNo = 8400, Caption = "Erlöse 19 % USt", Language = "de-DE" },
				new AccountDescription { AccountNo = 3400, Caption = "Wareneingang" }
			};

			int written = new AccountDescriptionsFileWriter().WriteFile(_folder, "EXTF_Konten.csv", Header(DataCategoryID.AccountsDescriptions, 2), captions);

			// Reads whole lines, not through Read, so separators and quoting are compared exactly.
			var lines = File.ReadAllLines(Path.Combine(_folder, "EXTF_Konten.csv"), Encoding.GetEncoding(1252));
			Assert.Equal(2, written);
			// Account descriptions are category 20 with format version 2.
			Assert.StartsWith("\"EXTF\";700;20;\"Kontenbeschriftungen\";2;", lines[0]);
			// The account number is unquoted, while caption and language are quoted.
			Assert.Equal(new[] { "Konto;Kontenbeschriftung;Sprach-ID", "8400;\"Erlöse 19 % USt\";\"de-DE\"", "3400;\"Wareneingang\";\"\"" }, lines.Skip(1));
		}

		[Fact]
		public void InvalidHeader_FailsWithItsMessage()
		{
			// Each call below must fail in validation, before anything is written.
			var records = new List<AccountingRecord> { new AccountingRecord { Amount = 1m, Date = new DateTime(2023, 5, 3) } };
			var writer = new AccountingFileWriter();
			var reversed = BookingHeader();
			reversed.DateFrom = new DateTime(2023, 6, 1);
			var twoYears = BookingHeader();
			twoYears.DateFrom = new DateTime(2022, 12, 1);
			// 99 is a format version the writer refuses with ApplicationException instead of
			// ArgumentException.
			var version = BookingHeader(CSVFileFormatVersion.v7_00, 99);

			// DateFrom lies after DateTo.
			Assert.Equal("Datum vom liegt nach Datum bis.", Assert.Throws<ArgumentException>(() => writer.WriteFile(_folder, "EXTF_a.csv", reversed, records)).Message);
			// DateFrom moved into the previous year, so the period is ordered but spans two years.
			Assert.Equal("Datum vom und Datum bis liegen nicht im selben Jahr.", Assert.Throws<ArgumentException>(() => writer.WriteFile(_folder, "EXTF_a.csv", twoYears, records)).Message);
			// A file name without the EXTF prefix is refused even though the header is valid.
			Assert.Equal("Der Name einer DATEV-CSV-Datei muss mit EXTF beginnen.", Assert.Throws<ArgumentException>(() => writer.WriteFile(_folder, "Buchungen.csv", BookingHeader(), records)).Message);
			Assert.Contains("Formatversion 99", Assert.Throws<ApplicationException>(() => writer.WriteFile(_folder, "EXTF_a.csv", version, records)).Message);
			// None of the four failures left a file behind.
			Assert.Empty(Directory.GetFiles(_folder));
		}
	}
}
