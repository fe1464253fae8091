/*
 * Runs calendar calculations for one parsed date and prints each result. An optional period
 * argument adds a month-overlap check, and an optional minutes argument adds time conversions. The
 * "nist" form sets the time-server list to one host and queries it on the given port. Parse
 * failures surface as exceptions, which the caller catches.
 */
using System;
using Ixnovia.DateTime;

namespace Examples
{
    /// <summary>010: date jobs for one date, and optionally a period ("3/24") and a number of minutes;
    /// "010 nist &lt;host&gt; &lt;port&gt;" reads the time from a daytime server.</summary>
    public static class Example010
    {
        public static int Run(string[] args)
        {
            if (args.Length == 0)
            {
                Console.Error.WriteLine("Aufruf: 010 <Datum> [<Periode MM/JJ>] [<Minuten>] | 010 nist <Host> <Port>");
                return 2;
            }
            if (args[0] == "nist" && args.Length > 2)
            {
                // The server list is replaced by the single host from the command line, so only
                // that host is asked.
                DateTimeFunctions.NISTTimeServers = new[] { args[1] };
                Console.WriteLine($"Zeit von {args[1]}:{args[2]}: {DateTimeFunctions.GetNISTTime(int.Parse(args[2]), 2000):G}");
                return 0;
            }
            var date = DateTime.Parse(args[0]);
            Console.WriteLine($"Monat: {DateTimeFunctions.GetMonthName(date.Month)} ({DateTimeFunctions.GetDaysInMonth(date.Month, date.Year)} Tage)");
            var week = DateTimeFunctions.GetISO8601CalendarWeek(date);
            // AddDays(1 - date.Day) moves to the first of the month: for 17 March it adds -16 and
            // gives 1 March, the base for finding that week's Monday.
            Console.WriteLine($"KW {week} von {DateTimeFunctions.GetCalendarWeeksOfYear(date.Year)}, Montag der KW im Monat: {DateTimeFunctions.GetDateFromCalendarWeekAndMonth(date.AddDays(1 - date.Day), week, DayOfWeek.Monday):d}");
            var first = DateTimeFunctions.GetFirstCalendarWeek(date.Year);
            Console.WriteLine($"KW 1 des Jahres: {first.DateFrom:d} - {first.DateTo:d}");
            Console.WriteLine($"SQL: {DateTimeFunctions.SqlDate(date, true)}, Unix jetzt: {DateTimeFunctions.GetCurrentUnixTimestamp()}");
            if (args.Length > 1)
            {
                var period = DateTimeFunctions.GetPeriodValues(args[1]);
                // The range spans the whole period month, from day 1 to the month's length; for
                // February of a leap year that ends on day 29.
                var range = new DateRange { DateFrom = new DateTime(period.Year, period.Month, 1), DateTo = new DateTime(period.Year, period.Month, DateTimeFunctions.GetDaysInMonth(period.Month, period.Year)) };
                // The date becomes a one-day range so it can be checked for overlap against the
                // month range.
                var day = new DateRange { DateFrom = date, DateTo = date };
                Console.WriteLine($"Periode: {period.Month}/{period.Year}, Datum darin: {DateTimeFunctions.GetDateRangeOverlapInfo(range, day, false)}");
            }
            if (args.Length > 2)
            {
                var minutes = int.Parse(args[2]);
                // Minutes are turned into milliseconds first: 90 minutes gives 5,400,000, from
                // which Hours 1 and Minutes 30 are read.
                var time = DateTimeFunctions.GetTimeValue(minutes * 60000);
                Console.WriteLine($"{minutes} Minuten = {DateTimeFunctions.GetIndustryHours(minutes)} Industriestunden = {time.Hours} h {time.Minutes} min");
            }
            return 0;
        }
    }
}
