/*
 * Builds a fixed, in-memory table of Country records and can write it to a JSON file through
 * JsonWriter<Country>. Each record gets a validity date range, a German display name, five code
 * strings, a three-letter code and a flag. The constructor fills Countries by calling
 * SetCountries, so a new generator can export straight away. CreateJSONFile writes whatever
 * Countries holds at call time, together with two fixed literal stamps. Most rows cover the full
 * date range, but a few codes are split across two adjacent ranges, so consumers must match on a
 * date as well as a code.
 */
using System;
using System.Collections.Generic;

namespace Ixnovia.Model.Countries.Data
{
    /// <summary>
    /// Generates the country collection
    /// </summary>
    public class CountryGenerator
    {
        /// <summary>
        /// Constructor
        /// </summary>
        public CountryGenerator()
        {
            // Filling the list here means Countries is not null right after construction, unless a
            // caller later assigns null through the public setter. Each generator builds its own
            // list and its own Country objects, so edits made through one instance do not show up
            // in another.
            SetCountries();
        }

        /// <summary>
        /// Gets of sets the Country collection
        /// </summary>
        public List<Country> Countries { get; set; }

        /// <summary>
        /// Sets the country collection
        /// </summary>
        public void SetCountries()
        {
            // Rows are collected in this local list and assigned to Countries only at the end.
            // Calling SetCountries again therefore replaces the property with a freshly built list
            // instead of appending a second copy of every row. A caller still holding the previous
            // list keeps it, including any edits made to it. If a Country constructor throws part
            // way, the assignment is never reached and Countries keeps its previous value.
            List<Country> countries = new List<Country>();

            // new DateTime(1, 1, 1) is the same value as DateTime.MinValue, so rows that start
            // here count as valid from the earliest representable date. All but four rows use it
            // as an open start: cHR2, cGB2, cFkl and cGB.
            DateTime dateMin = new DateTime(1, 1, 1);
            // Fixed far-future bound used as the open end for every row that has no end of its
            // own; only cHR1 and cGB1 end earlier. A date-filtered lookup for any date beyond this
            // bound finds no row at all, so this value caps the data rather than meaning an
            // unlimited range.
            DateTime dateMax = new DateTime(2100, 12, 31);

            // Every row uses the same positional constructor: start, end, German name, five code
            // strings, a three-letter code and a bool. All seven string arguments share one type,
            // so swapping two of them compiles without complaint and silently moves a value into
            // the wrong position. Only keeping the argument order identical across rows keeps the
            // table consistent. This first row leaves code positions two through five empty.
            Country cEUN1 = new Country(dateMin, dateMax, "Europäische Union", "EU", "", "", "", "", "EUR", true);
            // IsArea is assigned after construction and only on this row. Every other row keeps
            // whatever value Country gives IsArea when it is not set.
            cEUN1.IsArea = true;
            // The Add calls run in source order and List<T> keeps that order, so this grouping
            // entry is the first element of Countries, ahead of every single-country row.
            countries.Add(cEUN1);

            // From here through Ungarn the rows pass true as the final argument. Together with the
            // later Großbritannien (cGB1), Nordirland and Zypern rows they form the opening block.
            // Inside it, Vatikanstadt is the one entry that passes false.
            Country cBE1 = new Country(dateMin, dateMax, "Belgien", "BE", "BEL", "BEL", "B", "BE", "EUR", true);
            countries.Add(cBE1);

            Country cBG1 = new Country(dateMin, dateMax, "Bulgarien", "BG", "BGR", "BUL", "BG", "BG", "EUR", true);
            countries.Add(cBG1);

            // Dänemark, Polen, Schweden, Tschechien and Ungarn pass true but use a three-letter
            // code other than EUR. Within this block, the flag and that code vary independently of
            // each other.
            Country cDK1 = new Country(dateMin, dateMax, "Dänemark", "DK", "DNK", "DEN", "DK", "DK", "DKK", true);
            countries.Add(cDK1);

            // The fourth code position varies in length across the table, from one letter here
            // ("D") to three letters ("EST" for Estland). Code reading that position cannot assume
            // a fixed width.
            Country cDE1 = new Country(dateMin, dateMax, "Deutschland", "DE", "DEU", "GER", "D", "DE", "EUR", true);
            countries.Add(cDE1);

            Country cEE1 = new Country(dateMin, dateMax, "Estland", "EE", "EST", "EST", "EST", "EE", "EUR", true);
            countries.Add(cEE1);

            Country cEF1 = new Country(dateMin, dateMax, "Finnland", "FI", "FIN", "FIN", "FIN", "FI", "EUR", true);
            countries.Add(cEF1);

            Country cFR1 = new Country(dateMin, dateMax, "Frankreich", "FR", "FRA", "FRA", "F", "FR", "EUR", true);
            countries.Add(cFR1);

            // In the rows passing true, the fifth code position repeats the second one everywhere
            // except here ("EL" against "GR") and in the first row, whose fifth position is empty.
            // A lookup must use the position it actually needs rather than treat the two as
            // interchangeable.
            Country cGR1 = new Country(dateMin, dateMax, "Griechenland", "GR", "GRC", "GRE", "GR", "EL", "EUR", true);
            countries.Add(cGR1);

            Country cIE1 = new Country(dateMin, dateMax, "Irland", "IE", "IRL", "IRL", "IRL", "IE", "EUR", true);
            countries.Add(cIE1);

            Country cIT1 = new Country(dateMin, dateMax, "Italien", "IT", "ITA", "ITA", "I", "IT", "EUR", true);
            countries.Add(cIT1);

            // The two Kroatien rows have the same name and code strings. They differ only in their
            // date bounds and in the three-letter code: HRK here, EUR in cHR2. This row ends the
            // day before cHR2 starts, so for any date in range exactly one of them applies. A
            // lookup by code alone returns both, and taking the first match in list order always
            // yields this one.
            Country cHR1 = new Country(dateMin, new DateTime(2022, 12, 31), "Kroatien", "HR", "HRV", "CRO", "NDH", "HR", "HRK", true);
            countries.Add(cHR1);

            // Starts the day after cHR1 ends, leaving neither a gap nor an overlap between the two
            // ranges. Move either boundary without the other and dates in between match zero or
            // two Kroatien rows.
            Country cHR2 = new Country(new DateTime(2023, 1, 1), dateMax, "Kroatien", "HR", "HRV", "CRO", "NDH", "HR", "EUR", true);
            countries.Add(cHR2);

            Country cLV1 = new Country(dateMin, dateMax, "Lettland", "LV", "LVA", "LAT", "LV", "LV", "EUR", true);
            countries.Add(cLV1);

            Country cLT1 = new Country(dateMin, dateMax, "Litauen", "LT", "LTU", "LTU", "LT", "LT", "EUR", true);
            countries.Add(cLT1);

            Country cLU1 = new Country(dateMin, dateMax, "Luxemburg", "LU", "LUX", "LUX", "L", "LU", "EUR", true);
            countries.Add(cLU1);

            Country cMT1 = new Country(dateMin, dateMax, "Malta", "MT", "MLT", "MLT", "M", "MT", "EUR", true);
            countries.Add(cMT1);

            Country cMC1 = new Country(dateMin, dateMax, "Monaco", "MC", "MCO", "MON", "MC", "MC", "EUR", true);
            countries.Add(cMC1);

            Country cNL1 = new Country(dateMin, dateMax, "Niederlande", "NL", "NLD", "NED", "NL", "NL", "EUR", true);
            countries.Add(cNL1);
  
            Country cAT1 = new Country(dateMin, dateMax, "Österreich", "AT", "AUT", "AUT", "A", "AT", "EUR", true);
            countries.Add(cAT1);

            Country cPL1 = new Country(dateMin, dateMax, "Polen", "PL", "POL", "POL", "PL", "PL", "PLN", true);
            countries.Add(cPL1);

            Country cPT1 = new Country(dateMin, dateMax, "Portugal", "PT", "PRT", "POR", "P", "PT", "EUR", true);
            countries.Add(cPT1);

            Country cRO1 = new Country(dateMin, dateMax, "Rumänien", "RO", "ROU", "ROU", "RO", "RO", "EUR", true);
            countries.Add(cRO1);

            Country cSE1 = new Country(dateMin, dateMax, "Schweden", "SE", "SWE", "SWE", "S", "SE", "SEK", true);
            countries.Add(cSE1);

            Country cSK1 = new Country(dateMin, dateMax, "Slowakei", "SK", "SVK", "SVK", "SK", "SK", "EUR", true);
            countries.Add(cSK1);

            Country cSI1 = new Country(dateMin, dateMax, "Slowenien", "SI", "SVN", "SLO", "SLO", "SI", "EUR", true);
            countries.Add(cSI1);

            Country cES1 = new Country(dateMin, dateMax, "Spanien", "ES", "ESP", "ESP", "E", "ES", "EUR", true);
            countries.Add(cES1);

            Country cCZ1 = new Country(dateMin, dateMax, "Tschechien", "CZ", "CZE", "CZE", "CZ", "CZ", "CZK", true);
            countries.Add(cCZ1);

            Country cHU1 = new Country(dateMin, dateMax, "Ungarn", "HU", "HUN", "HUN", "H", "HU", "HUF", true);
            countries.Add(cHU1);

            // Vatikanstadt sits inside the block of rows passing true but passes false itself. It
            // also leaves the third and fifth code positions empty, so a search on either position
            // with an empty string matches it together with every other row that has a gap there.
            Country cVA1 = new Country(dateMin, dateMax, "Vatikanstadt", "VA", "VAT", "", "V", "", "EUR", false);
            countries.Add(cVA1);

            // This Großbritannien row has a fixed end and passes true. The second Großbritannien
            // row further down (cGB) starts the next day with the same name and code strings but
            // passes false. Nordirland (cGB2) starts on that same day and passes true. After the
            // split, therefore, the "XI" row rather than the "GB" row carries true.
            Country cGB1 = new Country(dateMin, new DateTime(2020, 12, 31), "Großbritannien", "GB", "GBR", "GBR", "GB", "GB", "GBP", true);
            countries.Add(cGB1);

            // Nordirland has no row before its start, so date-filtered lookups for earlier dates
            // find nothing under "XI"; cGB1 is the row covering those dates. This row fills the
            // first and fifth code positions with "XI" and leaves the three in between empty.
            Country cGB2 = new Country(new DateTime(2021, 1, 1), dateMax, "Nordirland", "XI", "", "", "", "XI", "GBP", true);
            countries.Add(cGB2);

            // Zypern is the last row passing true. From the next row on every entry passes false,
            // and most of them leave the fifth code position empty.
            Country cCY1 = new Country(dateMin, dateMax, "Zypern", "CY", "CYP", "CYP", "CY", "CY", "EUR", true);
            countries.Add(cCY1);

            // From here the rows follow the German names only loosely; Kuba, for example, comes
            // after China. Callers that need sorted output have to sort Countries themselves
            // rather than rely on insertion order.
            Country cAF1 = new Country(dateMin, dateMax, "Afghanistan", "AF", "AFG", "AFG", "AFG", "", "AFN", false);
            countries.Add(cAF1);

            Country cAX1 = new Country(dateMin, dateMax, "Aland", "AX", "ALA", "", "AX", "", "EUR", false);
            countries.Add(cAX1);

            // Ägypten has "ET" in its fourth position, which is also Äthiopien's second-position
            // code further down. Values can repeat across positions, so a search must name the
            // position it matches, not just the string.
            Country cAEG1 = new Country(dateMin, dateMax, "Ägypten", "EG", "EGY", "EG", "ET", "", "EGP", false);
            countries.Add(cAEG1);

            Country cAL1 = new Country(dateMin, dateMax, "Albanien", "AL", "ALB", "ALB", "AL", "", "ALL", false);
            countries.Add(cAL1);

            // Algerien is one of the few rows after Zypern whose fifth code position is filled.
            // The others are Britische Jungferninseln, the later Großbritannien row and Grönland.
            Country cAG1 = new Country(dateMin, dateMax, "Algerien", "DZ", "DZA", "ALG", "DZ", "DZ", "DZD", false);
            countries.Add(cAG1);

            // Only the first two code positions are filled here, as in many territory rows below.
            // Code that reads the later positions has to handle empty strings rather than expect a
            // value in every row.
            Country cAM1 = new Country(dateMin, dateMax, "Amerikanisch Ozeanien", "UM", "UMI", "", "", "", "USD", false);
            countries.Add(cAM1);

            Country cAD1 = new Country(dateMin, dateMax, "Andorra", "AD", "AND", "AND", "AND", "", "EUR", false);
            countries.Add(cAD1);

            Country cAO1 = new Country(dateMin, dateMax, "Angola", "AO", "AGO", "ANG", "ANG", "", "AOA", false);
            countries.Add(cAO1);

            Country cAN1 = new Country(dateMin, dateMax, "Antigua und Barbuda", "AG", "ATG", "ANT", "AG", "", "XCD", false);
            countries.Add(cAN1);

            Country cAGT1 = new Country(dateMin, dateMax, "Argentinien", "AR", "ARG", "RA", "RA", "", "ARS", false);
            countries.Add(cAGT1);

            Country cARM1 = new Country(dateMin, dateMax, "Armenien", "AM", "ARM", "ARM", "ARM", "", "AMD", false);
            countries.Add(cARM1);

            Country cAR1 = new Country(dateMin, dateMax, "Aruba", "AW", "ABW", "ARU", "ARU", "", "AWG", false);
            countries.Add(cAR1);

            // Amerikanisch Samoa has "USA" in the fourth position, the same value Vereinigte
            // Staaten von Amerika and Nördliche Mariannen carry there. A lookup on that position
            // can therefore return several rows.
            Country cASM1 = new Country(dateMin, dateMax, "Amerikanisch Samoa", "AS", "ASM", "ASA", "USA", "", "USD", false);
            countries.Add(cASM1);

            Country cAE1 = new Country(dateMin, dateMax, "Aserbaidschan", "AZ", "AZE", "AZE", "AZ", "", "AZN", false);
            countries.Add(cAE1);

            Country cAUS1 = new Country(dateMin, dateMax, "Australien", "AU", "AUS", "AUS", "AUS", "", "AUD", false);
            countries.Add(cAUS1);

            Country cBA1 = new Country(dateMin, dateMax, "Bahamas", "BS", "BHS", "BAH", "BS", "", "BSD", false);
            countries.Add(cBA1);

            Country cBH1 = new Country(dateMin, dateMax, "Bahrein", "BH", "BHR", "BRN", "BRN", "", "BHD", false);
            countries.Add(cBH1);

            Country cBAN1 = new Country(dateMin, dateMax, "Bangladesch", "BD", "BGD", "BAN", "BD", "", "BDT", false);
            countries.Add(cBAN1);

            Country cBRB1 = new Country(dateMin, dateMax, "Barabdos", "BB", "BRB", "BAR", "BDS", "", "BBD", false);
            countries.Add(cBRB1);

            Country cWLO1 = new Country(dateMin, dateMax, "Belarus (Weißrussland)", "BY", "BLR", "BLR", "BY", "", "BYR", false);
            countries.Add(cWLO1);

            Country cBIZ1 = new Country(dateMin, dateMax, "Belize", "BZ", "BLZ", "BIZ", "BZ", "", "BZD", false);
            countries.Add(cBIZ1);

            Country cBJ1 = new Country(dateMin, dateMax, "Benin", "BJ", "BEN", "BEN", "BJ", "", "XOF", false);
            countries.Add(cBJ1);

            Country cBM1 = new Country(dateMin, dateMax, "Bermuda", "BM", "BMU", "BER", "", "", "BMD", false);
            countries.Add(cBM1);

            Country cBHT1 = new Country(dateMin, dateMax, "Bhutan", "BT", "BTN", "BHI", "BHT", "", "BTN", false);
            countries.Add(cBHT1);

            Country cBOL1 = new Country(dateMin, dateMax, "Bolivien", "BO", "BOL", "BOL", "BOL", "", "BOB", false);
            countries.Add(cBOL1);

            Country cBA2 = new Country(dateMin, dateMax, "Bosnien-Herzegowina", "BA", "BIH", "BIH", "BIH", "", "BAM", false);
            countries.Add(cBA2);

            Country cBOT1 = new Country(dateMin, dateMax, "Botswana", "BW", "BWA", "BOT", "BW", "", "BWP", false);
            countries.Add(cBOT1);

            Country cBRA1 = new Country(dateMin, dateMax, "Brasilien", "BR", "BRA", "BRA", "BR", "", "BRL", false);
            countries.Add(cBRA1);

            // Britische Jungferninseln has "VI" in its fifth position, which is also the
            // second-position code of Amerikanische Jungferninseln near the end of the list. The
            // same string points to different rows depending on which position is searched.
            Country cBVI1 = new Country(dateMin, dateMax, "Britische Jungferninseln", "VG", "VGB", "IVB", "VG", "VI", "USD", false);
            countries.Add(cBVI1);

            Country cBRU1 = new Country(dateMin, dateMax, "Brunei Darussalam", "BN", "BRN", "BRU", "BRI", "", "BND", false);
            countries.Add(cBRU1);

            Country cBF1 = new Country(dateMin, dateMax, "Burkina Faso", "BF", "BFA", "BUR", "BF", "", "XOF", false);
            countries.Add(cBF1);

            Country cBDI1 = new Country(dateMin, dateMax, "Burundi", "BI", "BDI", "BDI", "RU", "", "BIF", false);
            countries.Add(cBDI1);

            // Kanarische Inseln and Ceuta fill only the second-position code and leave the other
            // four code positions empty. Apart from the name, only that code and the three-letter
            // code tell them apart from other rows.
            Country cCA = new Country(dateMin, dateMax, "Kanarische Inseln", "IC", "", "", "", "", "EUR", false);
            countries.Add(cCA);

            Country cCAA = new Country(dateMin, dateMax, "Ceuta", "EA", "", "", "", "", "EUR", false);
            countries.Add(cCAA);

            Country cCL1 = new Country(dateMin, dateMax, "Chile", "CL", "CHL", "CIH", "RCH", "", "CLP", false);
            countries.Add(cCL1);

            Country cCN = new Country(dateMin, dateMax, "China", "CN", "CHN", "CHN", "CHN", "", "CNY", false);
            countries.Add(cCN);

            Country cCU1 = new Country(dateMin, dateMax, "Kuba", "CU", "CUB", "CUB", "C", "", "CUP", false);
            countries.Add(cCU1);

            Country cCUW = new Country(dateMin, dateMax, "Curaçao", "CW", "CUW", "", "NA", "", "ANG", false);
            countries.Add(cCUW);

            Country cDJI = new Country(dateMin, dateMax, "Dschibuti", "DJ", "DJI", "DSC", "DJI", "", "DJF", false);
            countries.Add(cDJI);

            Country cKYM = new Country(dateMin, dateMax, "Kaymaninseln", "KY", "CYM", "CAY", "", "", "KYD", false);
            countries.Add(cKYM);

            Country cCOD1 = new Country(dateMin, dateMax, "Kongo, demokr. Republik", "CD", "COD", "COD", "CGO", "", "CDF", false);
            countries.Add(cCOD1);

            Country cCG1 = new Country(dateMin, dateMax, "Republik Kongo", "CG", "COG", "CGO", "RCB", "", "XAF", false);
            countries.Add(cCG1);

            Country cCK = new Country(dateMin, dateMax, "Cookinseln", "CK", "COK", "COK", "NZ", "", "NZD", false);
            countries.Add(cCK);

            Country cCR1 = new Country(dateMin, dateMax, "Costa Rica", "CR", "CRI", "CRC", "CR", "", "CRC", false);
            countries.Add(cCR1);

            Country cCI = new Country(dateMin, dateMax, "Elfenbeinküste", "CI", "CIV", "CIV", "CI", "", "XOF", false);
            countries.Add(cCI);

            Country cDMA = new Country(dateMin, dateMax, "Dominica", "DM", "DMA", "DMA", "WD", "", "XCD", false);
            countries.Add(cDMA);

            Country cDR1 = new Country(dateMin, dateMax, "Dominikanische Republik", "DO", "DOM", "DOM", "DOM", "", "DOP", false);
            countries.Add(cDR1);

            Country cECU1 = new Country(dateMin, dateMax, "Ecuador", "EC", "ECU", "ECU", "EC", "", "USD", false);
            countries.Add(cECU1);

            Country cEL1 = new Country(dateMin, dateMax, "El Salvador", "SV", "SLV", "ESA", "ES", "", "SVC", false);
            countries.Add(cEL1);

            // Falklandinseln is one of two rows after the opening block that do not start at
            // dateMin; the other is cGB. Date-filtered lookups before its start find no "FK" row,
            // while lookups that ignore dates always see it.
            Country cFkl = new Country(new DateTime(2021, 1, 1), dateMax, "Falklandinseln", "FK", "FLK", "", "", "", "FKP", false);
            countries.Add(cFkl);

            Country cFRO1 = new Country(dateMin, dateMax, "Färöer", "FO", "FRO", "FRO", "FO", "", "DKK", false);
            countries.Add(cFRO1);

            Country cFJI1 = new Country(dateMin, dateMax, "Fidschi", "FJ", "FJI", "FIJ", "FJI", "", "FJD", false);
            countries.Add(cFJI1);

            Country cPYF = new Country(dateMin, dateMax, "Französisch-Polynesien", "PF", "PYF", "", "", "", "XPF", false);
            countries.Add(cPYF);

            Country cGUF = new Country(dateMin, dateMax, "Französisch-Guyana", "GF", "GUF", "GF", "", "", "EUR", false);
            countries.Add(cGUF);

            Country cGUM1 = new Country(dateMin, dateMax, "Guam", "GU", "GUM", "GUM", "", "", "USD", false);
            countries.Add(cGUM1);

            Country cGAB1 = new Country(dateMin, dateMax, "Gabun", "GA", "GAB", "GAB", "G", "", "XAF", false);
            countries.Add(cGAB1);

            Country cGMB1 = new Country(dateMin, dateMax, "Gambia", "GM", "GMB", "GAM", "WAG", "", "GMD", false);
            countries.Add(cGMB1);

            Country cGEO1 = new Country(dateMin, dateMax, "Georgien", "GE", "GEO", "GEO", "GEO", "", "GEL", false);
            countries.Add(cGEO1);

            Country cGHA1 = new Country(dateMin, dateMax, "Ghana", "GH", "GHA", "GHA", "GH", "", "GHS", false);
            countries.Add(cGHA1);

            Country cGIB1 = new Country(dateMin, dateMax, "Gibraltar", "GI", "GIB", "", "GBZ", "", "GIP", false);
            countries.Add(cGIB1);

            // Continues cGB1 from the day after cGB1 ends, with the same name and code strings but
            // false as the final argument. With cGB1 it makes "GB" one of only two second-position
            // codes that occur twice, the other being "HR". Code-based lookups must therefore also
            // compare the date against each row's range. The row sits among the G entries, so the
            // two Großbritannien periods are not adjacent in list order.
            Country cGB = new Country(new DateTime(2021, 1, 1), dateMax, "Großbritannien", "GB", "GBR", "GBR", "GB", "GB", "GBP", false);
            countries.Add(cGB);

            // Grönland leaves the third position empty and uses "KN" in both the fourth and fifth.
            // "KN" is also the second-position code of St. Kitts und Nevis, another repeat across
            // positions.
            Country cGRL2 = new Country(dateMin, dateMax, "Grönland", "GL", "GRL", "", "KN", "KN", "DKK", false);
            countries.Add(cGRL2);

            Country cGLP = new Country(dateMin, dateMax, "Guadeloupe", "GP", "GLP", "", "", "", "EUR", false);
            countries.Add(cGLP);

            Country cGT1 = new Country(dateMin, dateMax, "Guatemala", "GT", "GTM", "GUA", "GCA", "", "GTQ", false);
            countries.Add(cGT1);

            Country cGGY = new Country(dateMin, dateMax, "Guernsey", "GG", "GGY", "", "GBG", "", "GBP", false);
            countries.Add(cGGY);

            Country cGN = new Country(dateMin, dateMax, "Guinea", "GN", "GIN", "GUI", "GN", "", "GNF", false);
            countries.Add(cGN);

            Country cGW = new Country(dateMin, dateMax, "Guinea-Bissau", "GW", "GNB", "GBS", "GUB", "", "XOF", false);
            countries.Add(cGW);

            Country cGY = new Country(dateMin, dateMax, "Guyana", "GY", "GUY", "GUY", "GUY", "", "GYD", false);
            countries.Add(cGY);

            Country cHT1 = new Country(dateMin, dateMax, "Haiti", "HT", "HTI", "HAI", "RH", "", "HTG", false);
            countries.Add(cHT1);

            Country cHN1 = new Country(dateMin, dateMax, "Honduras", "HN", "HND", "HON", "HN", "", "HNL", false);
            countries.Add(cHN1);

            Country cHKG1 = new Country(dateMin, dateMax, "Hong Kong", "HK", "HKG", "HKG", "HK", "", "HKD", false);
            countries.Add(cHKG1);

            Country cIM = new Country(dateMin, dateMax, "Insel Man", "IM", "IMN", "", "GBM", "", "GBP", false);
            countries.Add(cIM);

            Country cIN = new Country(dateMin, dateMax, "Indien", "IN", "IND", "IND", "IND", "", "INR", false);
            countries.Add(cIN);

            Country cID1 = new Country(dateMin, dateMax, "Indonesien", "ID", "IDN", "INA", "RI", "", "IDR", false);
            countries.Add(cID1);

            Country cIR = new Country(dateMin, dateMax, "Iran", "IR", "IRN", "IRI", "IR", "", "IRR", false);
            countries.Add(cIR);

            Country cIRQ1 = new Country(dateMin, dateMax, "Irak", "IQ", "IRQ", "IRQ", "IRQ", "", "IQD", false);
            countries.Add(cIRQ1);

            Country cIS = new Country(dateMin, dateMax, "Island", "IS", "ISL", "ISL", "IS", "", "ISK", false);
            countries.Add(cIS);

            Country cIL1 = new Country(dateMin, dateMax, "Israel", "IL", "ISR", "ISR", "IL", "", "ILS", false);
            countries.Add(cIL1);

            Country cJM1 = new Country(dateMin, dateMax, "Jamaika", "JM", "JAM", "JAM", "JA", "", "JMD", false);
            countries.Add(cJM1);

            Country cJP1 = new Country(dateMin, dateMax, "Japan", "JP", "JPN", "JPN", "J", "", "JPY", false);
            countries.Add(cJP1);

            Country cJEY = new Country(dateMin, dateMax, "Jersey", "JE", "JEY", "", "GBJ", "", "GBP", false);
            countries.Add(cJEY);

            Country cJOR = new Country(dateMin, dateMax, "Jordanien", "JO", "JOR", "JOR", "JOR", "", "JOD", false);
            countries.Add(cJOR);

            Country cKG1 = new Country(dateMin, dateMax, "Kirgisistan", "KG", "KGZ", "KGZ", "KS", "", "KGS", false);
            countries.Add(cKG1);

            Country cKH1 = new Country(dateMin, dateMax, "Kambodscha", "KH", "KHM", "CAM", "K", "", "KHR", false);
            countries.Add(cKH1);

            Country cCM1 = new Country(dateMin, dateMax, "Kamerun", "CM", "CMR", "CM", "CAM", "", "XAF", false);
            countries.Add(cCM1);

            Country cCA1 = new Country(dateMin, dateMax, "Kanada", "CA", "CAN", "CAN", "CDN", "", "CAD", false);
            countries.Add(cCA1);

            Country cCV1 = new Country(dateMin, dateMax, "Kap Verde", "CV", "CPV", "CPV", "CV", "", "CVE", false);
            countries.Add(cCV1);

            Country cKZ1 = new Country(dateMin, dateMax, "Kasachstan", "KZ", "KAZ", "KAZ", "KZ", "", "KZT", false);
            countries.Add(cKZ1);

            Country cKE1 = new Country(dateMin, dateMax, "Kenia", "KE", "KEN", "KEN", "EAK", "", "KES", false);
            countries.Add(cKE1);

            Country cCOM1 = new Country(dateMin, dateMax, "Komoren", "KM", "COM", "COM", "COM", "", "KMF", false);
            countries.Add(cCOM1);

            Country cCOL1 = new Country(dateMin, dateMax, "Kolumbien", "CO", "COL", "COL", "CO", "", "COP", false);
            countries.Add(cCOL1);

            Country cKOR = new Country(dateMin, dateMax, "Korea (Südkorea)", "KR", "KOR", "KOR", "ROK", "", "KRW", false);
            countries.Add(cKOR);

            Country cPRK = new Country(dateMin, dateMax, "Demokratische Volksrepublik Korea", "KP", "PRK", "PRK", "KP", "", "KPW", false);
            countries.Add(cPRK);

            // Kosovo passes EUR as its three-letter code but false as the final argument, as do
            // several other rows after the opening block. Neither value can be derived from the
            // other.
            Country cXKX = new Country(dateMin, dateMax, "Kosovo", "XK", "XKX", "KOS", "RKS", "", "EUR", false);
            countries.Add(cXKX);

            Country cKW1 = new Country(dateMin, dateMax, "Kuweit", "KW", "KWT", "KUW", "KWT", "", "KWD", false);
            countries.Add(cKW1);

            Country cLA1 = new Country(dateMin, dateMax, "Laos", "LA", "LAO", "LAO", "LAO", "", "LAK", false);
            countries.Add(cLA1);

            Country cLBN1 = new Country(dateMin, dateMax, "Libanon", "LB", "LBN", "LIB", "SL", "", "LBP", false);
            countries.Add(cLBN1);

            Country cLI1 = new Country(dateMin, dateMax, "Liechtenstein", "LI", "LIE", "LIE", "FL", "", "CHF", false);
            countries.Add(cLI1);

            Country cLBY1 = new Country(dateMin, dateMax, "Libyen", "LY", "LBY", "LY", "LAR", "", "LYD", false);
            countries.Add(cLBY1);

            Country cMO = new Country(dateMin, dateMax, "Macau", "MO", "MAC", "", "", "", "MOP", false);
            countries.Add(cMO);

            Country cMG1 = new Country(dateMin, dateMax, "Madagaskar", "MG", "MDG", "MAD", "RM", "", "MGA", false);
            countries.Add(cMG1);

            Country cMY = new Country(dateMin, dateMax, "Malaysia", "MY", "MYS", "MYS", "MAL", "", "MYR", false);
            countries.Add(cMY);

            Country cMV1 = new Country(dateMin, dateMax, "Malediven", "MV", "MDV", "MDV", "MV", "", "MVR", false);
            countries.Add(cMV1);

            Country cMW1 = new Country(dateMin, dateMax, "Malawi", "MW", "MWI", "MAW", "MW", "", "MWK", false);
            countries.Add(cMW1);

            Country cML1 = new Country(dateMin, dateMax, "Mali", "ML", "MLI", "MLI", "RMM", "", "XOF", false);
            countries.Add(cML1);

            Country cMHL = new Country(dateMin, dateMax, "Marshallinseln", "MH", "MHL", "MHL", "MH", "", "USD", false);
            countries.Add(cMHL);

            Country cMYT = new Country(dateMin, dateMax, "Mayotte", "YT", "MYT", "", "", "", "EUR", false);
            countries.Add(cMYT);

            Country cMA1 = new Country(dateMin, dateMax, "Marokko", "MA", "MAR", "MAR", "MA", "", "MAD", false);
            countries.Add(cMA1);

            Country cMR1 = new Country(dateMin, dateMax, "Mauretanien", "MR", "MRT", "MTN", "RIM", "", "MRU", false);
            countries.Add(cMR1);

            Country cMU1 = new Country(dateMin, dateMax, "Mauritius", "MU", "MUS", "MRI", "MS", "", "MUR", false);
            countries.Add(cMU1);

            Country cMK1 = new Country(dateMin, dateMax, "Mazedonien", "MK", "MKD", "MKD", "MK", "", "MKD", false);
            countries.Add(cMK1);

            Country cMD1 = new Country(dateMin, dateMax, "Moldawien", "MD", "MDA", "MDA", "MD", "", "MDL", false);
            countries.Add(cMD1);

            Country cMN1 = new Country(dateMin, dateMax, "Mongolei", "MN", "MNG", "MGL", "MGL", "", "MNT", false);
            countries.Add(cMN1);

            Country cMNE = new Country(dateMin, dateMax, "Montenegro", "ME", "MNE", "MNE", "MNE", "", "EUR", false);
            countries.Add(cMNE);

            Country cMQT = new Country(dateMin, dateMax, "Martinique", "MQ", "MTQ", "", "", "", "EUR", false);
            countries.Add(cMQT);

            Country cFSM1 = new Country(dateMin, dateMax, "Mikronesien", "FM", "FSM", "FSM", "FSM", "", "USD", false);
            countries.Add(cFSM1);

            Country cMZ1 = new Country(dateMin, dateMax, "Mosambik", "MZ", "MOZ", "MOZ", "MOC", "", "MZN", false);
            countries.Add(cMZ1);

            Country cMX1 = new Country(dateMin, dateMax, "Mexico", "MX", "MEX", "MEX", "MEX", "", "MXN", false);
            countries.Add(cMX1);

            Country cMM1 = new Country(dateMin, dateMax, "Myanmar", "MM", "MMR", "MYA", "MYA", "", "MMK", false);
            countries.Add(cMM1);

            Country cNA1 = new Country(dateMin, dateMax, "Namibia", "NA", "NAM", "NAM", "NAM", "", "NAD", false);
            countries.Add(cNA1);

            Country cNP1 = new Country(dateMin, dateMax, "Nepal", "NP", "NPL", "NEP", "NEP", "", "NPR", false);
            countries.Add(cNP1);

            Country cNCL1 = new Country(dateMin, dateMax, "Neukaledonien", "NC", "NCL", "", "NCL", "", "XPF", false);
            countries.Add(cNCL1);

            Country cNI1 = new Country(dateMin, dateMax, "Nicaragua", "NI", "NIC", "NCA", "NIC", "", "NIO", false);
            countries.Add(cNI1);

            // Niederländische Antillen and Curaçao both carry "NA" in the fourth position and both
            // pass ANG, while Namibia uses "NA" as its second-position code. A search for "NA"
            // gives different rows depending on the position.
            Country cNA = new Country(dateMin, dateMax, "Niederländische Antillen", "AN", "ANT", "AHO", "NA", "", "ANG", false);
            countries.Add(cNA);

            Country cNE1 = new Country(dateMin, dateMax, "Niger", "NE", "NER", "NIG", "RN", "", "XOF", false);
            countries.Add(cNE1);

            Country cNG = new Country(dateMin, dateMax, "Nauru", "NR", "NRU", "NRU", "NAU", "", "AUD", false);
            countries.Add(cNG);

            Country cNFK = new Country(dateMin, dateMax, "Norfolkinsel", "NF", "NFK", "", "", "", "AUD", false);
            countries.Add(cNFK);

            Country cMP = new Country(dateMin, dateMax, "Nördliche Mariannen", "MP", "MNP", "", "USA", "", "USD", false);
            countries.Add(cMP);

            Country cNG1 = new Country(dateMin, dateMax, "Nigeria", "NG", "NGA", "NGR", "WAN", "", "NGN", false);
            countries.Add(cNG1);

            Country cNW1 = new Country(dateMin, dateMax, "Norwegen", "NO", "NOR", "NOR", "N", "", "NOK", false);
            countries.Add(cNW1);

            Country cNZ1 = new Country(dateMin, dateMax, "Neuseeland", "NZ", "NZL", "NZL", "NZ", "", "NZD", false);
            countries.Add(cNZ1);

            Country cOM1 = new Country(dateMin, dateMax, "Oman", "OM", "OMN", "OMA", "OM", "", "OMR", false);
            countries.Add(cOM1);

            Country cPAK = new Country(dateMin, dateMax, "Pakistan", "PK", "PAK", "PAK", "OAK", "", "PKR", false);
            countries.Add(cPAK);

            Country cPKW = new Country(dateMin, dateMax, "Palau", "PW", "PLW", "PLW", "PAL", "", "USD", false);
            countries.Add(cPKW);

            Country cPKL = new Country(dateMin, dateMax, "Palästinensische Autonomiegebiete", "PS", "PSE", "PLE", "", "", "ILS", false);
            countries.Add(cPKL);

            Country cPNM = new Country(dateMin, dateMax, "Panama", "PA", "PAN", "PAN", "PA", "", "PAB", false);
            countries.Add(cPNM);

            Country cPRG = new Country(dateMin, dateMax, "Paraguay", "PY", "PRY", "PY", "PY", "", "PYG", false);
            countries.Add(cPRG);

            Country cPNG = new Country(dateMin, dateMax, "Papua-Neuguinea", "PG", "PNG", "PNG", "PNG", "", "PGK", false);
            countries.Add(cPNG);

            Country cPEV = new Country(dateMin, dateMax, "Peru", "PE", "PER", "PER", "PE", "", "PEN", false);
            countries.Add(cPEV);

            Country cPHI = new Country(dateMin, dateMax, "Philipinen", "PH", "PHL", "PHI", "RP", "", "PHP", false);
            countries.Add(cPHI);

            Country cPRS = new Country(dateMin, dateMax, "Puerto Rico", "PR", "PRI", "PUR", "PRI", "", "USD", false);
            countries.Add(cPRS);

            Country cREU = new Country(dateMin, dateMax, "Réunion", "RE", "REU", "REU", "", "", "EUR", false);
            countries.Add(cREU);

            Country cQAT = new Country(dateMin, dateMax, "Katar", "QA", "QAT", "QAT", "Q", "", "QAR", false);
            countries.Add(cQAT);

            Country cRWA = new Country(dateMin, dateMax, "Ruanda", "RW", "RWA", "RWA", "RWA", "", "RWF", false);
            countries.Add(cRWA);

            Country cRUS = new Country(dateMin, dateMax, "Russische Förderation", "RU", "RUS", "RUS", "RUS", "", "RUB", false);
            countries.Add(cRUS);

            Country cZMB = new Country(dateMin, dateMax, "Sambia", "ZM", "ZMB", "ZAM", "Z", "", "ZMW", false);
            countries.Add(cZMB);

            Country cLCA = new Country(dateMin, dateMax, "St. Lucia", "LC", "LCA", "LCA", "", "", "XCD", false);
            countries.Add(cLCA);

            Country cSAU = new Country(dateMin, dateMax, "Saudi Arabien", "SA", "SAU", "KSA", "KSA", "", "SAR", false);
            countries.Add(cSAU);

            Country cSMR = new Country(dateMin, dateMax, "San Marino", "SM", "SMR", "SMR", "RSM", "", "EUR", false);
            countries.Add(cSMR);

            Country cSER = new Country(dateMin, dateMax, "Serbien", "RS", "SRB", "SRB", "SRB", "", "RSD", false);
            countries.Add(cSER);

            Country cSTP = new Country(dateMin, dateMax, "Seychellen", "SC", "SYC", "SEY", "SY", "", "SCR", false);
            countries.Add(cSTP);

            Country cZA1 = new Country(dateMin, dateMax, "Südafrika", "ZA", "ZAF", "ZA", "ZA", "", "ZAR", false);
            countries.Add(cZA1);

            Country cCH1 = new Country(dateMin, dateMax, "Schweiz", "CH", "CHE", "SUI", "CH", "", "CHF", false);
            countries.Add(cCH1);

            Country cSG1 = new Country(dateMin, dateMax, "Singapur", "SG", "SGP", "SIN", "SGP", "", "SGD", false);
            countries.Add(cSG1);

            Country cSEN = new Country(dateMin, dateMax, "Senegal", "SN", "SEN", "SEN", "SN", "", "XOF", false);
            countries.Add(cSEN);

            Country cZWE = new Country(dateMin, dateMax, "Simbabwe", "ZW", "ZWE", "ZW", "ZW", "", "ZWR", false);
            countries.Add(cZWE);

            Country cSR1 = new Country(dateMin, dateMax, "Suriname", "SR", "SUR", "SUR", "SME", "", "SRD", false);
            countries.Add(cSR1);

            Country cLK = new Country(dateMin, dateMax, "Sri Lanka", "LK", "LKA", "SRI", "CL", "", "LKR", false);
            countries.Add(cLK);

            Country cSPM = new Country(dateMin, dateMax, "St. Piere und Miquelon", "PM", "SPM", "", "", "", "EUR", false);
            countries.Add(cSPM);

            Country cBLM = new Country(dateMin, dateMax, "Saint-Barthélemy", "BL", "BLM", "", "", "", "EUR", false);
            countries.Add(cBLM);

            Country cMAF = new Country(dateMin, dateMax, "Saint-Martin", "MF", "MAF", "", "", "", "EUR", false);
            countries.Add(cMAF);

            Country cSZ1 = new Country(dateMin, dateMax, "Swasiland", "SZ", "SWZ", "SWZ", "SD", "", "SZL", false);
            countries.Add(cSZ1);

            Country cSYR = new Country(dateMin, dateMax, "Syrien", "SY", "SYR", "SYR", "SYR", "", "SYP", false);
            countries.Add(cSYR);

            Country cUZ1 = new Country(dateMin, dateMax, "Usbekistan", "UZ", "UZB", "UZB", "UZ", "", "UZS", false);
            countries.Add(cUZ1);

            Country cTJK = new Country(dateMin, dateMax, "Tadschikistan", "TJ", "TJK", "TJK", "TJ", "", "TJS", false);
            countries.Add(cTJK);

            Country cTWN = new Country(dateMin, dateMax, "Taiwan", "TW", "TWN", "TPE", "RC", "", "TWD", false);
            countries.Add(cTWN);

            Country cTZA = new Country(dateMin, dateMax, "Tansania", "TZ", "TZA", "TAN", "EAT", "", "TZS", false);
            countries.Add(cTZA);

            Country cTH1 = new Country(dateMin, dateMax, "Thailand", "TH", "THA", "THA", "T", "", "THB", false);
            countries.Add(cTH1);

            Country cTGA = new Country(dateMin, dateMax, "Togo", "TG", "TGO", "TOG", "RT", "", "XOF", false);
            countries.Add(cTGA);

            Country cTT1 = new Country(dateMin, dateMax, "Trinidad und Tobago", "TT", "TTO", "TRI", "TT", "", "TTD", false);
            countries.Add(cTT1);

            Country cTCD = new Country(dateMin, dateMax, "Tschad", "TD", "TCD", "CHA", "TD", "", "XAF", false);
            countries.Add(cTCD);

            Country cTUR1 = new Country(dateMin, dateMax, "Türkei", "TR", "TUR", "TUT", "TR", "", "TRY", false);
            countries.Add(cTUR1);

            Country cTC1 = new Country(dateMin, dateMax, "Turks- und Caicosinseln ", "TC", "TCA", "", "TC", "", "USD", false);
            countries.Add(cTC1);

            Country cTUN = new Country(dateMin, dateMax, "Tunesien", "TN", "TUN", "TUN", "TN", "", "TND", false);
            countries.Add(cTUN);

            Country cTM1 = new Country(dateMin, dateMax, "Turkmenistaan", "TM", "TKM", "TKM", "TM", "", "TMT", false);
            countries.Add(cTM1);

            Country cUG1 = new Country(dateMin, dateMax, "Uganda", "UG", "UGA", "UGA", "EAU", "", "UGX", false);
            countries.Add(cUG1);

            Country cUA1 = new Country(dateMin, dateMax, "Ukraine", "UA", "UKR", "UKR", "UA", "", "UAH", false);
            countries.Add(cUA1);

            Country cURY = new Country(dateMin, dateMax, "Uruguay", "UY", "URY", "URU", "ROU", "", "UYU", false);
            countries.Add(cURY);

            // Here the third position ("US") matches the second-position code. In most rows the
            // third position holds a three-letter value, but this row and a few others (Ägypten,
            // Südafrika, Paraguay) use two letters there.
            Country cUSA1 = new Country(dateMin, dateMax, "Vereinigte Staaten von Amerika", "US", "USA", "US", "USA", "", "USD", false);
            countries.Add(cUSA1);

            Country cVU1 = new Country(dateMin, dateMax, "Vanuatu", "VU", "VUT", "VAN", "VU", "", "VUV", false);
            countries.Add(cVU1);

            Country cVEN1 = new Country(dateMin, dateMax, "Venezuela", "VE", "VEN", "VEN", "YV", "", "VEF", false);
            countries.Add(cVEN1);

            Country cAE = new Country(dateMin, dateMax, "Vereinigte Arabische Emirate", "AE", "ARE", "UAE", "UAE", "", "AED", false);
            countries.Add(cAE);

            Country cVN1 = new Country(dateMin, dateMax, "Vietnam", "VN", "VNM", "VIE", "VN", "", "VND", false);
            countries.Add(cVN1);

            Country cWLF = new Country(dateMin, dateMax, "Wallis und Futuna", "WF", "WLF", "WF", "", "", "XPF", false);
            countries.Add(cWLF);

            // Nordzypern's second-position code "#C" is the one value in that position that is not
            // two letters. Parsing or validation that expects two letters there will not accept
            // this row.
            Country cCTR1 = new Country(dateMin, dateMax, "Nordzypern", "#C", "CTR", "", "", "", "TRY", false);
            countries.Add(cCTR1);

            Country cCAFR1 = new Country(dateMin, dateMax, "Zentralafrikanische Republik", "CF", "CAF", "CAF", "RCA", "", "XAF", false);
            countries.Add(cCAFR1);

            Country cAIA1 = new Country(dateMin, dateMax, "Anguilla", "AI", "AIA", "", "", "", "XCD", false);
            countries.Add(cAIA1);

            Country cATA1 = new Country(dateMin, dateMax, "Antarktis", "AQ", "ATA", "", "", "", "XXX", false);
            countries.Add(cATA1);

            Country cBQ1 = new Country(dateMin, dateMax, "Bonaire, Saba, Sint Eustatius", "BQ", "BES", "", "NL", "", "USD", false);
            countries.Add(cBQ1);

            Country cBVT1 = new Country(dateMin, dateMax, "Bouvetinsel", "BV", "BVT", "", "", "", "NOK", false);
            countries.Add(cBVT1);

            // Kokosinseln, Weihnachtsinsel and Heard und McDonaldinseln pass AUD, as Australien,
            // Nauru and Norfolkinsel do. The three-letter code is shared by many rows and cannot
            // single one out.
            Country cCC1 = new Country(dateMin, dateMax, "Kokosinseln", "CC", "CCK", "", "", "", "AUD", false);
            countries.Add(cCC1);

            Country cCX1 = new Country(dateMin, dateMax, "Weihnachtsinsel", "CX", "CXR", "", "", "", "AUD", false);
            countries.Add(cCX1);

            Country cESH1 = new Country(dateMin, dateMax, "Westsahara", "EH", "ESH", "", "", "", "MAD", false);
            countries.Add(cESH1);

            Country cER1 = new Country(dateMin, dateMax, "Eritrea", "ER", "ERI", "ERI", "ER", "", "ERN", false);
            countries.Add(cER1);

            Country cET1 = new Country(dateMin, dateMax, "Äthiopien", "ET", "ETH", "ETH", "ETH", "", "ETB", false);
            countries.Add(cET1);

            Country cGRD1 = new Country(dateMin, dateMax, "Grenada", "GD", "GRD", "GRN", "WG", "", "XCD", false);
            countries.Add(cGRD1);

            Country cGQ1 = new Country(dateMin, dateMax, "Äquatorialguinea", "GQ", "GNQ", "GEQ", "GQ", "", "XAF", false);
            countries.Add(cGQ1);

            Country cSGS1 = new Country(dateMin, dateMax, "Südgeorgien und die Südlichen Sandwichinseln", "GS", "SGS", "", "", "", "GBP", false);
            countries.Add(cSGS1);

            Country cHMD1 = new Country(dateMin, dateMax, "Heard und McDonaldinseln", "HM", "HMD", "", "", "", "AUD", false);
            countries.Add(cHMD1);

            Country cIOT1 = new Country(dateMin, dateMax, "Britisches Territorium im Indischen Ozean", "IO", "IOT", "", "", "", "GBP", false);
            countries.Add(cIOT1);

            Country cKIR1 = new Country(dateMin, dateMax, "Kiribati", "KI", "KIR", "KIR", "KIR", "", "KID", false);
            countries.Add(cKIR1);

            Country cKNA1 = new Country(dateMin, dateMax, "St. Kitts und Nevis", "KN", "KNA", "SKN", "KAN", "", "XCD", false);
            countries.Add(cKNA1);

            Country cLR1 = new Country(dateMin, dateMax, "Liberia", "LR", "LBR", "LBR", "LB", "", "LRD", false);
            countries.Add(cLR1);

            Country cLS1 = new Country(dateMin, dateMax, "Lesotho", "LS", "LSO", "LES", "LS", "", "LSL", false);
            countries.Add(cLS1);

            Country cMSR1 = new Country(dateMin, dateMax, "Montserrat", "MS", "MSR", "", "", "", "XCD", false);
            countries.Add(cMSR1);

            Country cNU = new Country(dateMin, dateMax, "Niue", "NU", "NIU", "", "NZ", "", "NZD", false);
            countries.Add(cNU);

            Country cPCN1 = new Country(dateMin, dateMax, "Pitcairninseln", "PN", "PCN", "", "PN", "", "NZD", false);
            countries.Add(cPCN1);

            Country cSLB1 = new Country(dateMin, dateMax, "Salomonen", "SB", "SLB", "SOL", "SOL", "", "SBD", false);
            countries.Add(cSLB1);

            Country cSDN1 = new Country(dateMin, dateMax, "Sudan", "SD", "SDN", "SUD", "SUD", "", "SDG", false);
            countries.Add(cSDN1);

            Country cSHN1 = new Country(dateMin, dateMax, "St. Helena, Ascension und Tristan da Cunha", "SH", "SHN", "", "", "", "SHP", false);
            countries.Add(cSHN1);

            Country cSJM1 = new Country(dateMin, dateMax, "Spitzbergen und Jan Mayen", "SJ", "SJM", "", "", "", "NOK", false);
            countries.Add(cSJM1);

            Country cSLE1 = new Country(dateMin, dateMax, "Sierra Leone", "SL", "SLE", "SLE", "WAL", "", "SLE", false);
            countries.Add(cSLE1);

            Country cSO1 = new Country(dateMin, dateMax, "Somalia", "SO", "SOM", "SOM", "SO", "", "SOS", false);
            countries.Add(cSO1);

            Country cSS1 = new Country(dateMin, dateMax, "Südsudan", "SS", "SSD", "SSD", "SSD", "", "SSP", false);
            countries.Add(cSS1);

            Country cSTP1 = new Country(dateMin, dateMax, "São Tomé und Príncipe", "ST", "STP", "STP", "STP", "", "STN", false);
            countries.Add(cSTP1);

            Country cSXM1 = new Country(dateMin, dateMax, "Sint Maarten", "SX", "SXM", "", "", "", "XCG", false);
            countries.Add(cSXM1);

            Country cATF1 = new Country(dateMin, dateMax, "Französische Süd- und Antarktisgebiete", "TF", "ATF", "", "", "", "EUR", false);
            countries.Add(cATF1);

            Country cTK1 = new Country(dateMin, dateMax, "Tokelau", "TK", "TKL", "", "", "", "NZD", false);
            countries.Add(cTK1);

            Country cTLS1 = new Country(dateMin, dateMax, "Osttimor", "TL", "TLS", "TLS", "TL", "", "USD", false);
            countries.Add(cTLS1);

            Country cTON1 = new Country(dateMin, dateMax, "Tonga", "TO", "TON", "TGA", "TON", "", "TOP", false);
            countries.Add(cTON1);

            Country cTUV1 = new Country(dateMin, dateMax, "Tuvalu", "TV", "TUV", "TUV", "TUV", "", "TVD", false);
            countries.Add(cTUV1);

            Country cVCT1 = new Country(dateMin, dateMax, "St. Vincent und die Grenadinen", "VC", "VCT", "VIN", "WV", "", "XCD", false);
            countries.Add(cVCT1);

            Country cVIR1 = new Country(dateMin, dateMax, "Amerikanische Jungferninseln", "VI", "VIR", "ISV", "", "", "USD", false);
            countries.Add(cVIR1);

            Country cWSM1 = new Country(dateMin, dateMax, "Samoa", "WS", "WSM", "SAM", "WS", "", "WST", false);
            countries.Add(cWSM1);

            // Jemen is the last row added, so anything appended after it lands at the end of
            // Countries. Nothing in this method checks for a repeated code. A new row with an
            // existing second-position code becomes a second match unless its date range is split
            // the way the Kroatien and Großbritannien rows are.
            Country cYEM1 = new Country(dateMin, dateMax, "Jemen", "YE", "YEM", "YEM", "YEM", "", "YER", false);
            countries.Add(cYEM1);

            // The only write to the property in SetCountries, and it happens after every row is in
            // place. Readers see either the previous list or the complete new one, never a partly
            // filled list.
            this.Countries = countries;
        }

        /// <summary>
        /// Creates a JSON file
        /// </summary>
        /// <param name="fullFileName">the file name</param>
        public void CreateJSONFile(string fullFileName)
        {
            // A fixed literal passed as the generation stamp and never read from the clock. The
            // written file reports this value whenever CreateJSONFile runs, and changing the rows
            // in SetCountries does not change it.
            string generatedOnUTC = "26.02.2026";
            // Also a fixed literal, handed to the writer as the version. It is not read from the
            // assembly and stays the same across runs until it is edited here.
            string version = "26.2.1.0";

            // Each call creates its own JsonWriter<Country> instance, and this method keeps no
            // reference to it after returning.
            JsonWriter<Country> writer = new JsonWriter<Country>();
            // Passes this.Countries as it stands at call time. A list assigned through the public
            // setter, or rows a caller added to the existing list, are what get written, not
            // necessarily the rows from SetCountries. fullFileName is passed on unchanged; this
            // method does not check it for null, an empty string or an existing file.
            writer.CreateJSONFile(fullFileName, generatedOnUTC, version, this.Countries);
        }
    }
}
