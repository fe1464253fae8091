/*
 * Tests Stringfunctions helpers one group per test: anonymizing charsets, name comparison, reading
 * short date inputs against a given month and year, completing dates, two encrypt/decrypt pairs,
 * finding mail addresses, character clean-up, replacing and splitting, number ranges, and hex
 * parsing. Each test pairs expected results with the inputs that must throw.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using Ixnovia.Strings;
using Xunit;

namespace CsTests
{
    public class P017_StringsTests
    {
        [Fact]
        public void GetAnonymCharset_MapsRangeOntoItselfWithoutFixedCharacters()
        {
            var charset = Stringfunctions.GetAnonymCharset('a', 'z');

            // The original characters come out in range order. The anonymous ones are the same
            // range reshuffled, with no character mapped to itself.
            Assert.Equal(Enumerable.Range('a', 26).Select(c => (char)c), charset.Select(c => c.originalValue));
            Assert.Equal(Enumerable.Range('a', 26).Select(c => (char)c), charset.Select(c => c.anonymValue).OrderBy(c => c));
            Assert.All(charset, c => Assert.NotEqual(c.originalValue, c.anonymValue));
            // The method refuses a start above the end, a range of one character and an end of
            // 256.
            Assert.Throws<ArgumentException>(() => Stringfunctions.GetAnonymCharset(66, 65));
            Assert.Throws<ArgumentException>(() => Stringfunctions.GetAnonymCharset(65, 65));
            Assert.Throws<ArgumentException>(() => Stringfunctions.GetAnonymCharset(65, 256));
        }

        [Fact]
        public void IsNameEqual_IgnoresSalutationAndOrderOfNames()
        {
            // With true, the salutation "Herr" is dropped, the blanks are removed and the text is
            // lowercased.
            Assert.Equal("hansmüller", Stringfunctions.PrepareName("Herr Hans Müller", true));
            // The names match in either order. A different first name with the same surname does
            // not match.
            Assert.True(Stringfunctions.IsNameEqual("Herr Hans Müller", "Müller Hans", false, 3));
            Assert.False(Stringfunctions.IsNameEqual("Herr Hans Müller", "Frau Petra Müller", false, 3));
        }

        [Fact]
        public void NormalizeDate_ReadsShortInputsOfItsExamples()
        {
            // Missing parts come from month 5 and year 2023. "3" is day 3 of that month, "318" is
            // day 31 of month 8, "311" is day 3 of month 11, "229" is day 22 of month 9, and
            // "3105" is day 31 of month 5.
            Assert.Equal(new DateTime(2023, 5, 3), Stringfunctions.NormalizeDate("3", 5, 2023));
            Assert.Equal(new DateTime(2023, 8, 31), Stringfunctions.NormalizeDate("318", 5, 2023));
            Assert.Equal(new DateTime(2023, 11, 3), Stringfunctions.NormalizeDate("311", 5, 2023));
            Assert.Equal(new DateTime(2023, 9, 22), Stringfunctions.NormalizeDate("229", 5, 2023));
            // The two-digit year "93" becomes 2093, not 1993, while a four-digit year such as 1896
            // is kept as written.
            Assert.Equal(new DateTime(2093, 8, 31), Stringfunctions.NormalizeDate("31893", 5, 2023));
            Assert.Equal(new DateTime(1896, 8, 31), Stringfunctions.NormalizeDate("3181896", 5, 2023));
            Assert.Equal(new DateTime(2023, 5, 31), Stringfunctions.NormalizeDate("3105", 5, 2023));
            Assert.Equal(new DateTime(1995, 4, 30), Stringfunctions.NormalizeDate("30041995", 5, 2023));
        }

        [Fact]
        public void NormalizeDate_RefusesAmbiguousOrInvalidInput()
        {
            // "305" could be day 3 or day 30 of month 5, so it fails as ambiguous, and the nine
            // digits of "310120235" fail too. A letter, month 13 and empty input are argument
            // errors rather than failed normalizations.
            Assert.Throws<NormalizeDateFailedException>(() => Stringfunctions.NormalizeDate("305", 5, 2023));
            Assert.Throws<NormalizeDateFailedException>(() => Stringfunctions.NormalizeDate("310120235", 5, 2023));
            Assert.Throws<ArgumentException>(() => Stringfunctions.NormalizeDate("3a", 5, 2023));
            Assert.Throws<ArgumentException>(() => Stringfunctions.NormalizeDate("3", 13, 2023));
            Assert.Throws<ArgumentException>(() => Stringfunctions.NormalizeDate("", 5, 2023));
        }

        [Fact]
        public void FitDate_CompletesDayOfReferenceMonthAndDigitDates()
        {
            // Blanks around a bare day are trimmed, and month and year come from the reference
            // date. "010395" reads as day, month and two-digit year, and "15032023" as day, month
            // and four-digit year. "03/15/2023" puts the month first. "31" returns
            // DateTime.MinValue because the reference month has no day 31.
            Assert.Equal(new DateTime(2023, 2, 15), Stringfunctions.FitDate(" 15 ", new DateTime(2023, 2, 1)));
            Assert.Equal(new DateTime(1995, 3, 1), Stringfunctions.FitDate("010395", DateTime.MinValue));
            Assert.Equal(new DateTime(2023, 3, 15), Stringfunctions.FitDate("15032023", DateTime.MinValue));
            Assert.Equal(new DateTime(2023, 3, 15), Stringfunctions.FitDate("03/15/2023", DateTime.MinValue));
            Assert.Equal(DateTime.MinValue, Stringfunctions.FitDate("31", new DateTime(2023, 2, 1)));
        }

        [Fact]
        public void EncryptString_RoundTripsWithKeyAndRefusesWrongKeyLength()
        {
            byte[] key = Encoding.ASCII.GetBytes("0123456789abcdef");

            string encrypted = Stringfunctions.EncryptString(key, "Geheimnis äöü");

            // Two encryptions of the same text differ, yet each decrypts with the key. The 16
            // ASCII characters give a 16-byte key, while 15 bytes raise InvalidOperationException.
            Assert.NotEqual(encrypted, Stringfunctions.EncryptString(key, "Geheimnis äöü"));
            Assert.Equal("Geheimnis äöü", Stringfunctions.DecryptString(key, encrypted));
            Assert.Throws<InvalidOperationException>(() => Stringfunctions.EncryptString(new byte[15], "x"));
        }

        [Fact]
        public void EncryptStringSimple_ShiftsWithinAlphabet()
        {
            // With alphabet "abcde" and shift 2, each letter moves two places and wraps around:
            // a→c, d→a, e→b. "-" is outside the alphabet and stays as it is.
            Assert.Equal("cdeab-", Stringfunctions.EncryptStringSimple("abcde-", "abcde", 2));
            Assert.Equal("abcde-", Stringfunctions.DecryptStringSimple("cdeab-", "abcde", 2));
            // The overloads without alphabet and shift must undo each other for letters, digits,
            // blanks and punctuation.
            Assert.Equal("Hallo Welt, 2024", Stringfunctions.DecryptStringSimple(Stringfunctions.EncryptStringSimple("Hallo Welt, 2024")));
            // An alphabet with a repeated letter is refused.
            Assert.Throws<ArgumentException>(() => Stringfunctions.EncryptStringSimple("a", "aba", 1));
        }

        [Fact]
        public void GetMailAdresses_FindsAddressesInText()
        {
            // "@nix" and "a@b" are not returned. The comma and period after the two addresses are
            // not part of the matches.
            Assert.Equal(new[] { "max@example.de", "info@firma-x.com" }, Stringfunctions.GetMailAdresses("Bitte an max@example.de, oder info@firma-x.com. Nicht an @nix oder a@b"));
        }

        [Fact]
        public void CleanUp_RemovesAndFixesCharacters()
        {
            Assert.Equal("Preis 10 EUR", Stringfunctions.RemoveSpecialCharacters("Preis (10) EUR!"));
            Assert.Equal("Artikel", Stringfunctions.RemoveInvalidLeadingChars("-- #.Artikel "));
            Assert.Equal("Äpfel für Öl", Stringfunctions.FitDamagedUTF8Text("A\u00A4pfel fA\u00BCr A\u00B6l"));
            Assert.Equal("EL123", Stringfunctions.ChangeGreece(" gr123"));
            Assert.Equal("DE123", Stringfunctions.ChangeGreece("DE123"));
            Assert.Equal(4711, Stringfunctions.FitInt32("Nr. 47-11"));
            Assert.Equal("mueller", Stringfunctions.GetNativeWindowsUserName("FIRMA\\mueller"));
        }

        [Fact]
        public void ReplaceAndSplit_KeepEmptyFieldsWhenAsked()
        {
            // Only the first "," is replaced. ReplaceCaseUnsensitive takes the search word, the
            // replacement and then the text, and it matches any case.
            Assert.Equal("a-b,c", Stringfunctions.ReplaceFirst("a,b,c", ",", "-"));
            Assert.Equal("rot Hund blau Hund", Stringfunctions.ReplaceCaseUnsensitive("katze", "Hund", "rot Katze blau KATZE"));
            // The first call keeps empty fields, including the one after the trailing ";". In the
            // second, the last two flags drop the empty fields and the blank before "b".
            Assert.Equal(new[] { "a", "", "b", "" }, Stringfunctions.Split("a;;b;", new[] { ";" }, false, false, false));
            Assert.Equal(new[] { "a", "b" }, Stringfunctions.Split("a;; b;", new[] { ";" }, false, true, true));
            // With the first flag true, the delimiters are returned as items. "<=" is taken over
            // "<" even though "<" comes first in the list.
            Assert.Equal(new[] { "1", "+", "2", "<=", "3" }, Stringfunctions.Split("1+2<=3", new[] { "+", "<", "<=" }, true, true, true));
            // With true, "firma" matches "Firma" in any case, and the blank after it goes too.
            // With false, case counts and the text stays. A null list, null text or a word
            // containing a blank is refused.
            Assert.Equal("Müller GmbH", Stringfunctions.RemoveWordsFromString(new[] { "Firma", "z.Hd." }, "firma Müller GmbH", true));
            Assert.Equal("firma Müller GmbH", Stringfunctions.RemoveWordsFromString(new[] { "Firma" }, "firma Müller GmbH", false));
            Assert.Contains("null", Assert.Throws<ArgumentException>(() => Stringfunctions.RemoveWordsFromString(null, "x", true)).Message);
            Assert.Contains("null", Assert.Throws<ArgumentException>(() => Stringfunctions.RemoveWordsFromString(new[] { "a" }, null, true)).Message);
            Assert.Contains("Leerzeichen", Assert.Throws<ArgumentException>(() => Stringfunctions.RemoveWordsFromString(new[] { "z. Hd." }, "x", true)).Message);
        }

        [Fact]
        public void DetermineNumberRanges_ReadsRangesAndRefusesWrongOnes()
        {
            // Ranges may use "-" or ":", a single number gives a pair with equal ends, and blanks
            // after commas are allowed. A missing end, a start above the end, two separators and
            // ";" between ranges are refused.
            Assert.Equal(new[] { Tuple.Create(1, 3), Tuple.Create(5, 5), Tuple.Create(7, 9) }, Stringfunctions.DetermineNumberRanges("1-3, 5,7:9"));
            Assert.Contains("ganze Zahl", Assert.Throws<ArgumentException>(() => Stringfunctions.DetermineNumberRanges("1-,5")).Message);
            Assert.Contains("größer", Assert.Throws<ArgumentException>(() => Stringfunctions.DetermineNumberRanges("5-3")).Message);
            Assert.Contains("ungültig", Assert.Throws<ArgumentException>(() => Stringfunctions.DetermineNumberRanges("1-2-3")).Message);
            Assert.Contains("ungültig", Assert.Throws<ArgumentException>(() => Stringfunctions.DetermineNumberRanges("1;3")).Message);
        }

        [Fact]
        public void HexStringToByteArray_ReadsPairsAndRefusesOddOrNonHex()
        {
            // Each pair of hex digits gives one byte, in either case. An odd length or a non-hex
            // "g" is refused.
            Assert.Equal(new byte[] { 0x4A, 0x6F, 0x00 }, Stringfunctions.HexStringToByteArray("4a6F00"));
            Assert.Throws<ArgumentException>(() => Stringfunctions.HexStringToByteArray("4a6"));
            Assert.Throws<ArgumentException>(() => Stringfunctions.HexStringToByteArray("4g"));
        }
    }
}
