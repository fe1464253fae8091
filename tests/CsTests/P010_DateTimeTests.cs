/*
 * Checks the static DateTimeFunctions helpers: German and English month names, ISO 8601 calendar
 * weeks, parsing of month/year periods, fiscal years derived from a booking period, overlap of two
 * date ranges, SQL and Unix date formats, and conversion between minutes and industry hours. Dates
 * are built with DateTime.Parse under the current culture, so the day.month.year strings need a
 * culture that reads that order.
 */
using System;
using Ixnovia.DateTime;
using Xunit;

namespace CsTests
{
    public class P010_DateTimeTests
    {
        /// <summary>
        /// Parses with the current culture; every string here is day.month.year, with an optional
        /// time.
        /// </summary>
        private static DateTime D(string s) => DateTime.Parse(s);

        [Fact]
        public void Months_NamesNumbersAndDays()
        {
            Assert.Equal("März", DateTimeFunctions.GetMonthName(3));
            Assert.Equal("March", DateTimeFunctions.GetMonthName(3, false));
            // Spaces around the name are ignored when it is matched.
            Assert.Equal(3, DateTimeFunctions.GetMonthNo(" März "));
            Assert.Equal(12, DateTimeFunctions.MonthList().Length);
            Assert.Equal("Dezember", DateTimeFunctions.MonthList()[11]);
            // February of a leap year gives 29.
            Assert.Equal(29, DateTimeFunctions.GetDaysInMonth(2, 2024));
        }

        [Theory]
        [InlineData("13")]
        [InlineData("Foo")]
        [InlineData("")]
        public void GetMonthNo_RejectsNoMonthName(string month)
        {
            // A number, an unknown word and an empty string are all refused.
            Assert.Throws<ArgumentException>(() => DateTimeFunctions.GetMonthNo(month));
        }

        [Theory]
        [InlineData("15.03.2024", 11)]
        [InlineData("04.01.2016", 1)]
        [InlineData("01.01.2016", 53)]   // belongs to the last week of 2015
        [InlineData("03.01.2016 12:00", 53)]
        [InlineData("31.12.2024", 1)]    // belongs to the first week of 2025
        [InlineData("28.12.2020", 53)]
        public void IsoCalendarWeek(string date, int week)
        {
            Assert.Equal(week, DateTimeFunctions.GetISO8601CalendarWeek(D(date)));
        }

        [Fact]
        public void IsoWeeks_OfYearFirstWeekAndDates()
        {
            // An ISO year has 53 weeks when it starts on a Thursday, or on a Wednesday in a leap
            // year; other years have 52.
            Assert.Equal(53, DateTimeFunctions.GetCalendarWeeksOfYear(2020));
            Assert.Equal(52, DateTimeFunctions.GetCalendarWeeksOfYear(2024));
            // Week 1 runs Monday to Sunday, so when a year begins on a Friday, it starts a few
            // days into January.
            var first = DateTimeFunctions.GetFirstCalendarWeek(2021);
            Assert.Equal(D("04.01.2021"), first.DateFrom);
            Assert.Equal(D("10.01.2021"), first.DateTo);
            // Week number and weekday map back to a date; here week 1 begins on the year's first
            // day.
            Assert.Equal(D("01.01.2024"), DateTimeFunctions.GetDateFromCalendarWeekAndYear(2024, 1, DayOfWeek.Monday));
            Assert.Equal(D("15.03.2024"), DateTimeFunctions.GetDateFromCalendarWeekAndYear(2024, 11, DayOfWeek.Friday));
            // This variant takes the first day of a month and accepts only weeks that reach into
            // that month.
            Assert.Equal(D("15.03.2024"), DateTimeFunctions.GetDateFromCalendarWeekAndMonth(D("01.03.2024"), 11, DayOfWeek.Friday));
            // Week 53 does not exist in a 52-week year.
            Assert.Throws<ArgumentException>(() => DateTimeFunctions.GetDateFromCalendarWeekAndYear(2024, 53, DayOfWeek.Monday));
            // Week 20 lies outside the month.
            Assert.Throws<ArgumentException>(() => DateTimeFunctions.GetDateFromCalendarWeekAndMonth(D("01.03.2024"), 20, DayOfWeek.Monday));
            // A date that is not the first of its month is refused, even though the week falls
            // inside the month.
            Assert.Throws<ArgumentException>(() => DateTimeFunctions.GetDateFromCalendarWeekAndMonth(D("02.03.2024"), 11, DayOfWeek.Monday));
        }

        [Fact]
        public void IsoWeeks_AtTurnOfYear()
        {
            // December: week 1 of the next year still lies in the month
            Assert.Equal(D("30.12.2024"), DateTimeFunctions.GetDateFromCalendarWeekAndMonth(D("01.12.2024"), 1, DayOfWeek.Monday));
            // January: the last week of the previous year still lies in the month
            Assert.Equal(D("01.01.2016"), DateTimeFunctions.GetDateFromCalendarWeekAndMonth(D("01.01.2016"), 53, DayOfWeek.Friday));
        }

        [Theory]
        [InlineData("3/24", 3, 2024)]
        [InlineData(" 12 2023 ", 12, 2023)]
        [InlineData(@"01\2021", 1, 2021)]
        public void Periods_AreSplitIntoMonthAndYear(string period, int month, int year)
        {
            // Month and year may be split by a slash, a backslash or a space, surrounding spaces
            // are trimmed, and a two-digit year such as 24 becomes 2024.
            var result = DateTimeFunctions.GetPeriodValues(period);
            Assert.Equal(month, result.Month);
            Assert.Equal(year, result.Year);
        }

        [Theory]
        [InlineData("")]
        [InlineData("2024")]
        [InlineData("13/2024")]
        [InlineData("3/x")]
        public void Periods_InvalidInputThrows(string period)
        {
            // Empty input, a year alone, month 13 and a non-numeric year all raise
            // GetPeriodValueException.
            Assert.Throws<GetPeriodValueException>(() => DateTimeFunctions.GetPeriodValues(period));
        }

        [Fact]
        public void Periods_RelativeMonthAndFiscalYears()
        {
            // Gives a calendar month's position in a fiscal year that begins in the first
            // argument's month: with a begin in month 4, month 3 is 12th and month 4 is 1st, and a
            // begin in month 1 leaves months unchanged.
            Assert.Equal(12, DateTimeFunctions.GetRelativeMonth(4, 3));
            Assert.Equal(1, DateTimeFunctions.GetRelativeMonth(4, 4));
            Assert.Equal(3, DateTimeFunctions.GetRelativeMonth(1, 3));
            // The arguments are the begin day, the begin month and the booking period. A period
            // that crosses the begin month yields each fiscal year it touches, each ending the day
            // before the next one begins.
            var years = DateTimeFunctions.GetFiscalYearsFromBookingPeriod(1, 7, D("15.03.2023"), D("15.08.2023"));
            Assert.Equal(2, years.Count);
            Assert.Equal(D("01.07.2022"), years[0].DateFrom);
            Assert.Equal(D("30.06.2023"), years[0].DateTo);
            Assert.Equal(D("01.07.2023"), years[1].DateFrom);
            Assert.Equal(D("30.06.2024"), years[1].DateTo);
            // a fiscal year that begins on the 15th ends on the 14th
            var midMonthYears = DateTimeFunctions.GetFiscalYearsFromBookingPeriod(15, 3, D("01.04.2023"), D("01.04.2024"));
            Assert.Equal(D("14.03.2024"), midMonthYears[0].DateTo);
            Assert.Equal(D("15.03.2024"), midMonthYears[1].DateFrom);
            // a short first fiscal year from its own start date up to the regular begin month
            var shortYears = DateTimeFunctions.GetFiscalYearsFromBookingPeriod(7, D("01.03.2023"), D("15.03.2023"), D("01.02.2023"));
            Assert.Equal(D("01.02.2023"), shortYears[0].DateFrom);
            Assert.Equal(D("30.06.2023"), shortYears[0].DateTo);
            // A reversed booking period is refused.
            Assert.Throws<ArgumentException>(() => DateTimeFunctions.GetFiscalYearsFromBookingPeriod(1, 7, D("15.08.2023"), D("15.03.2023")));
        }

        [Theory]
        [InlineData("01.01.2024", "31.01.2024", "10.01.2024", "20.01.2024", DateRangeOverlapTypes.IncludesComplete)]
        [InlineData("01.01.2024", "31.01.2024", "01.01.2024", "31.01.2024", DateRangeOverlapTypes.AreEqual)]
        [InlineData("01.01.2024", "31.01.2024", "20.01.2024", "20.02.2024", DateRangeOverlapTypes.Begin)]
        [InlineData("01.01.2024", "31.01.2024", "20.12.2023", "10.01.2024", DateRangeOverlapTypes.Ends)]
        [InlineData("10.01.2024", "20.01.2024", "01.01.2024", "31.01.2024", DateRangeOverlapTypes.OverlapsComplete)]
        [InlineData("01.01.2024", "31.01.2024", "01.02.2024", "28.02.2024", DateRangeOverlapTypes.NoOverlaps)]
        public void DateRangeOverlap(string from1, string to1, string from2, string to2, DateRangeOverlapTypes expected)
        {
            var r1 = new DateRange { DateFrom = D(from1), DateTo = D(to1) };
            var r2 = new DateRange { DateFrom = D(from2), DateTo = D(to2) };
            // False compares dates without their times; IsDateRangeConflict is true for every
            // overlap type except NoOverlaps.
            Assert.Equal(expected, DateTimeFunctions.GetDateRangeOverlapInfo(r1, r2, false));
            Assert.Equal(expected != DateRangeOverlapTypes.NoOverlaps, DateTimeFunctions.IsDateRangeConflict(r1, r2, false));
        }

        [Fact]
        public void DateRangeOverlap_TimeCountsOnlyWhenAsked()
        {
            var r1 = new DateRange { DateFrom = D("01.01.2024 08:00"), DateTo = D("01.01.2024 12:00") };
            var r2 = new DateRange { DateFrom = D("01.01.2024 13:00"), DateTo = D("01.01.2024 14:00") };
            // With times counted, a morning range and an afternoon range on the same day do not
            // meet; without them, both fall on that day and conflict.
            Assert.False(DateTimeFunctions.IsDateRangeConflict(r1, r2, true));
            Assert.True(DateTimeFunctions.IsDateRangeConflict(r1, r2, false));
            var wrong = new DateRange { DateFrom = r1.DateTo, DateTo = r1.DateFrom };
            // A range whose start lies after its end throws ApplicationException.
            Assert.Throws<ApplicationException>(() => DateTimeFunctions.GetDateRangeOverlapInfo(wrong, r2, true));
        }

        [Fact]
        public void UnixAndSqlDateFormats()
        {
            var date = D("05.03.2024 14:07:09");
            // SqlDate writes month/day/year without leading zeros between # signs and adds the
            // 24-hour time when asked.
            Assert.Equal("#3/5/2024#", DateTimeFunctions.SqlDate(date, false));
            Assert.Equal("#3/5/2024 14:07:09#", DateTimeFunctions.SqlDate(date, true));
            var now = DateTimeOffset.UtcNow.ToUnixTimeSeconds();
            // Allows five seconds either side for the time between the two reads.
            Assert.InRange(long.Parse(DateTimeFunctions.GetCurrentUnixTimestamp()), now - 5, now + 5);
        }

        [Fact]
        public void TimeUnits()
        {
            // Industry hours are decimal hours: 90 minutes is 1.5, and 20 minutes, a third of an
            // hour, is rounded to 0.33.
            Assert.Equal(1.5m, DateTimeFunctions.GetIndustryHours(90));
            Assert.Equal(0.33m, DateTimeFunctions.GetIndustryHours(20));
            Assert.Equal(90, DateTimeFunctions.GetNormalMinutes(1.5m));
            // 3723004 ms is 1 h (3600000) + 2 min (120000) + 3 s (3000) + 4 ms.
            var value = DateTimeFunctions.GetTimeValue(3723004);
            Assert.Equal(new[] { 1, 2, 3, 4 }, new[] { value.Hours, value.Minutes, value.Seconds, value.MilliSeconds });
            // Negative milliseconds are refused.
            Assert.Throws<ArgumentException>(() => DateTimeFunctions.GetTimeValue(-1));
        }
    }
}
