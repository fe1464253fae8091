/*
 * Static helpers for calendar arithmetic: month names and numbers, days per month, ISO 8601 week
 * numbers and the dates that fall in a given week, a daytime-protocol time query, conversion
 * between minutes and decimal hours, parsing of month/year periods, fiscal months and fiscal-year
 * ranges, and how two date ranges overlap. The week functions build on each other:
 * GetFirstDayOfWeek steps back to Monday, GetCalendarWeeksOfYear chooses 52 or 53 weeks,
 * GetISO8601CalendarWeek counts whole weeks from the Monday of the week holding 4 January, and the
 * date-from-week functions add days to a Monday to reverse that. Results come back in the small
 * structs declared at the end, and bad input raises ArgumentException, ApplicationException or
 * GetPeriodValueException. The only shared state is the NISTTimeServers property, which
 * GetNISTTime reads on every call.
 */
namespace Ixnovia.DateTime
{
    // The DateTimeFunctions class contains static functions for working with dates and times.
    public class DateTimeFunctions
    {
        // The GetMonthName function is used to find the name of the month by month number and language.
        public static string GetMonthName(int monthNo)
        {
            // Passes true, so names follow the culture of the current thread.
            return GetMonthName(monthNo, true);
        }

        // GetMonthName with language parameter
        public static string GetMonthName(int monthNo, bool currentLanguage)
        {
            var monthName = "";
            if (currentLanguage)
            {
                // DateTimeFormatInfo.GetMonthName accepts 1 to 13 and throws
                // ArgumentOutOfRangeException outside that range; for twelve-month calendars, 13
                // yields an empty string.
                monthName = System.Globalization.DateTimeFormatInfo.CurrentInfo.GetMonthName(monthNo);
            }
            else
            {
                // The invariant culture gives English names, e.g. 3 gives "March".
                monthName = System.Globalization.DateTimeFormatInfo.InvariantInfo.GetMonthName(monthNo);
            }
            return monthName;
        }

        // The GetMonthNo function is used to find the month-number of the month.
        public static int GetMonthNo(string month)
        {
            var monthNo = 0;
            // A null input stays null and reaches the else branch, so the message then starts with
            // empty text.
            month = month?.Trim();
            // Only the letters a-z, A-Z, ä and Ä pass, so "März" is tried, while digits, spaces or
            // dots throw at once.
            if (!string.IsNullOrEmpty(month) && System.Text.RegularExpressions.Regex.IsMatch(month, "^[a-zA-ZäÄ]+$"))
            {
                try
                {
                    // Builds text such as "01-March-2011" and lets the current culture parse it.
                    // Only the month of the result is kept; the fixed day and year just make the
                    // text a complete date.
                    monthNo = System.Convert.ToDateTime("01-" + month + "-2011").Month;
                }
                catch (System.Exception)
                {
                    // Any parse failure becomes an ArgumentException that names the input.
                    throw new System.ArgumentException(month + " is an invalid name for a month!");
                }
            }
            else
            {
                throw new System.ArgumentException(month + " is an invalid name for a month!");
            }
            return monthNo;
        }

        // The GetDaysInMonth function is used to determine the number of days in a month.
        public static int GetDaysInMonth(int monthNo)
        {
            // Takes the year from the local clock, so for February the answer is 28 or 29
            // depending on when it is called.
            var year = System.DateTime.Now.Year;
            return GetDaysInMonth(monthNo, year);
        }

        // GetDaysInMonth with year parameter
        public static int GetDaysInMonth(int monthNo, int year)
        {
            // DaysInMonth takes the year first and throws ArgumentOutOfRangeException for a month
            // outside 1 to 12 or a year outside 1 to 9999.
            return System.DateTime.DaysInMonth(year, monthNo);
        }

        // The MonthList function returns a string array of the names of the months.
        public static string[] MonthList()
        {
            return MonthList(true);
        }

        // MonthList with language parameter
        public static string[] MonthList(bool currentLanguage)
        {
            var monthList = new string[0];
            if (currentLanguage)
            {
                // MonthNames has thirteen entries, and for twelve-month calendars the last one is
                // empty.
                monthList = System.Globalization.DateTimeFormatInfo.CurrentInfo.MonthNames;
            }
            else
            {
                monthList = System.Globalization.DateTimeFormatInfo.InvariantInfo.MonthNames;
            }
            // 12 month + one empty string element.
            System.Array.Resize(ref monthList, monthList.Length - 1);
            // Resize cuts off the thirteenth entry into a new array. Any calendar whose MonthNames
            // is not thirteen long is left with a count other than 12 and fails here.
            if (monthList.Length != 12)
            {
                throw new System.ApplicationException("Exception DateTimeFunctions.MonthList: MonthList does not contain 12 entries");
            }
            return monthList;
        }

        // The GetISO8601CalendarWeek function is used to determine the calendar week according to DIN ISO 8601.
        public static int GetISO8601CalendarWeek(System.DateTime date)
        {
            var calender = 0;
            // Gets the first day of the week of January 4 of the year;
            var wwStart = GetFirstDayOfWeek(new System.DateTime(date.Year, 1, 4));
            // The Monday of the week holding 4 January is the first day of ISO week 1. For 2016, 4
            // January is itself a Monday, so the time-free date is measured from it.
            var timespan = date.Date.Subtract(wwStart);
            int days;
            // Days before that Monday belong to the last week of the previous year. For 1 January
            // 2016, a Friday, the span is -3 days, and because 2015 began on a Thursday the result
            // is 53.
            if (timespan.Days < 0)// e.g. 01.01.2016
            {
                // The week number must be the last calendar week of the previous year.
                calender = GetCalendarWeeksOfYear(date.Year - 1);
            }
            else
            {
                // Integer division counts completed weeks: 10 January 2016 is 6 days after the
                // start, giving 0 and week 1, and 11 January is 7 days after, giving week 2.
                days = timespan.Days / 7;
                // Week number for January 1 = Value from, for example, 0 to 6 divided by 7 --> 1
                // Week number for January 7 = Value from, for example, 6 to 13 divided by 7 --> 1
                calender = days + 1;
                var maxWwStart = GetCalendarWeeksOfYear(date.Year);
                // If the last day of December belongs to the calendar week of the following year.
                if (calender > maxWwStart)
                {
                    // Days at the end of December that belong to next year's week 1 wrap around.
                    // 31 December 2018 is 364 days after Monday 1 January 2018, which gives 52 and
                    // then week 53; 2018 has 52 weeks, so 53 % 52 = 1.
                    calender %= maxWwStart;
                }
            }
            return calender;
        }

        // The GetFirstCalendarWeek function is used to determine the first calendar week of a year.
        public static GetCalendarWeekResult GetFirstCalendarWeek(int year)
        {
            GetCalendarWeekResult result;
            result.CalendarWeekNo = 0;
            result.DateFrom = System.DateTime.MinValue;
            result.DateTo = System.DateTime.MinValue;

            // The range check runs before any date is built, so an out-of-range year throws here
            // and not inside DateTime.
            if (year < 1 || 9999 < year)
            {
                throw new System.ArgumentException("The year must be between 1 and 9999.");
            }
            // Day and month are both 01, so the text reads the same in day-first and month-first
            // cultures; the current culture parses it, and the date then moves back to its Monday.
            var wwBeginn = GetFirstDayOfWeek(System.Convert.ToDateTime("01.01." + string.Format("{0:0000}", year)));
            if (GetISO8601CalendarWeek(wwBeginn) != 1)
            {
                // When 1 January falls on Friday to Sunday, its Monday lies in the last week of
                // the previous year. For 2016 that Monday is 28 December 2015, week 53, so week 1
                // starts seven days later, on 4 January 2016.
                wwBeginn = wwBeginn.AddDays(7);
            }
            var cweek = GetISO8601CalendarWeek(wwBeginn);
            // When 1 January falls on Monday to Thursday, the Monday found first is already in
            // week 1.
            if (cweek == 1)
            {
                result.CalendarWeekNo = cweek;
                result.DateFrom = wwBeginn;
                // The range runs Monday to Sunday, both ends included.
                result.DateTo = wwBeginn.AddDays(6);
            }
            else
            {
                throw new System.ArgumentException("The calendar week could not be determined.");
            }
            return result;
        }

        // The GetFirstDayOfWeek function is used to determine the first day of the week of a date.
        public static System.DateTime GetFirstDayOfWeek(System.DateTime day)
        {
            // Walks back at most six days and keeps the time of day; a Monday comes back
            // unchanged.
            while (day.DayOfWeek != System.DayOfWeek.Monday)
            {
                day = day.AddDays(-1);
            }
            return day;
        }

        // The GetCalendarWeeksOfYear function is used to determine the number of calendar weeks of a year.
        public static int GetCalendarWeeksOfYear(int year)
        {
            if (year < 1 || 9999 < year)
            {
                throw new System.ArgumentException("The year must be between 1 and 9999.");
            }
            var yearBeginn = new System.DateTime(year, 1, 1);
            var yearEnd = new System.DateTime(year, 12, 31);
            var days = 52;
            // An ISO year has 53 weeks exactly when it starts or ends on a Thursday: 2015 starts
            // on Thursday, and 2020, a leap year that starts on Wednesday, ends on Thursday.
            if (yearBeginn.DayOfWeek == System.DayOfWeek.Thursday || yearEnd.DayOfWeek == System.DayOfWeek.Thursday)
            {
                days = 53;
            }
            return days;
        }

        // The GetDateFromCalendarWeekAndMonth function is used to determine the date based on a given month start date, calendar week and day of the week.
        public static System.DateTime GetDateFromCalendarWeekAndMonth(System.DateTime monthStartDate, int calendarWeek, System.DayOfWeek dayOfWeek)
        {
            // 53 is accepted here; the month bounds checked below are stricter.
            if (calendarWeek < 1 || 53 < calendarWeek)
            {
                throw new System.ArgumentException("The calendar week must be between 1 and 53.");
            }
            // The week offset below counts from the Monday of the week holding this first day, so
            // other days are refused.
            if (monthStartDate.Day != 1)
            {
                throw new System.ArgumentException("The monthStartDate must be the first day of a month.");
            }
            // Builds the month's last day so its week number can bound the accepted range.
            var monthEndDate = new System.DateTime(monthStartDate.Year, monthStartDate.Month, GetDaysInMonth(monthStartDate.Month, monthStartDate.Year));

            // Calendar week of start date
            var monthBeginYearWeek = GetISO8601CalendarWeek(monthStartDate);
            // Calendar week of end date
            var monthEndYearWeek = GetISO8601CalendarWeek(monthEndDate);
            // The message is built before the switch and shows the unadjusted week bounds.
            var exceptionText = string.Format("If it is the {0}.{1}, then the calendar week must be between ", monthStartDate.Month, monthStartDate.Year) + string.Format("{0} and {1}.", monthBeginYearWeek, monthEndYearWeek);
            // Used in the December case, where next year's week 1 becomes weeksOfYear + 1.
            var weeksOfYear = GetCalendarWeeksOfYear(monthStartDate.Year);
            switch (monthStartDate.Month)
            {
                case 1:
                    // January can start in the previous year's last week, which is then renumbered
                    // as week 0, along with a requested week of that number, so the range rises.
                    // January 2016 starts in week 53 of 2015, so its bounds become 0 to 4 and a
                    // request for 53 maps to 0.
                    if (monthBeginYearWeek == GetCalendarWeeksOfYear(monthStartDate.Year - 1))
                    {
                        monthBeginYearWeek = 0;
                    }
                    if (calendarWeek == GetCalendarWeeksOfYear(monthStartDate.Year - 1))
                    {
                        calendarWeek = 0;
                    }
                    if (calendarWeek < monthBeginYearWeek || monthEndYearWeek < calendarWeek)
                    {
                        throw new System.ArgumentException(exceptionText);
                    }
                    break;
                case 12:
                    // December can end in next year's week 1, which becomes weeksOfYear + 1. For
                    // December 2018 the bounds 48 and 1 become 48 and 53, and a request for week 1
                    // also maps to 53.
                    if (monthEndYearWeek == 1)
                    {
                        monthEndYearWeek = weeksOfYear + 1;
                    }
                    if (calendarWeek == 1)
                    {
                        calendarWeek = weeksOfYear + 1;
                    }
                    if (calendarWeek < monthBeginYearWeek || monthEndYearWeek < calendarWeek)
                    {
                        throw new System.ArgumentException(exceptionText);
                    }
                    break;
                default:
                    if (calendarWeek < monthBeginYearWeek || monthEndYearWeek < calendarWeek)
                    {
                        throw new System.ArgumentException(exceptionText);
                    }
                    break;
            }
            // Holds the Monday of the week that contains the first of the month, the base for the
            // offset below.
            var yearStart = GetFirstDayOfWeek(monthStartDate);
            // Whole weeks counted from the month's first week. For January 2016, week 2 gives (2 -
            // 0) * 7 = 14 days from Monday 28 December 2015, which lands on 11 January 2016.
            var addedDays = (calendarWeek - monthBeginYearWeek) * 7;
            var daysOfWeek = System.Enum.GetNames(typeof(System.DayOfWeek)).Length;
            // DayOfWeek has seven members, so the first branch is the one taken.
            if (daysOfWeek == 7)
            {
                // The enum counts from Sunday = 0, so adding 6 mod 7 gives Monday-based offsets:
                // Monday 1 → 0, Saturday 6 → 5, Sunday 0 → 6.
                addedDays += (System.Convert.ToInt32(dayOfWeek) + 6) % daysOfWeek;
            }
            else
            {
                throw new System.ArgumentException("The method is only designed for a seven-day week.");
            }
            return yearStart.AddDays(addedDays);
        }

        // The GetDateFromCalendarWeekAndYear function is used to determine the date based on calendar week and day of the week.
        public static System.DateTime GetDateFromCalendarWeekAndYear(int year, int calendarWeek, System.DayOfWeek dayOfWeek)
        {
            System.DateTime mondayDate = new System.DateTime();
            // first week has--ALWAYS--Jan 4 in it
            if (1 <= year && year <= 9999)
            {
                mondayDate = new System.DateTime(year, 1, 4);
            }
            else
            {
                throw new System.ArgumentException("The year must be between 1 and 9999.");
            }
            // The upper bound depends on the year, so 53 is refused in a 52-week year.
            var weeksOfYear = GetCalendarWeeksOfYear(year);
            if (calendarWeek < 1 || weeksOfYear < calendarWeek)
            {
                throw new System.ArgumentException(string.Format("The calendar week must be between 1 and {0}.", weeksOfYear));
            }
            // Monday of ISO week 1: for 2016 it is 4 January itself, and for 2015, where 4 January
            // is a Sunday, it is 29 December 2014.
            var yearStart = GetFirstDayOfWeek(mondayDate);
            // Example for 2016, week 10, Wednesday: 63 + 2 = 65 days after 4 January gives 9 March
            // 2016.
            var addedDays = (calendarWeek - 1) * 7;
            var daysOfWeek = System.Enum.GetNames(typeof(System.DayOfWeek)).Length;
            if (daysOfWeek == 7)
            {
                addedDays += (System.Convert.ToInt32(dayOfWeek) + 6) % daysOfWeek;
            }
            else
            {
                throw new System.ArgumentException("The method is only designed for a seven-day week.");
            }
            return yearStart.AddDays(addedDays);
        }

        // The GetNISTTime function is used to retrieve the local time from NIST time server --> http://tf.nist.gov/tf-cgi/servers.cgi
        public static System.DateTime GetNISTTime()
        {
            // Zero port and zero timeout pick the defaults 13 and 1000 ms in the overload.
            return GetNISTTime(0, 0);
        }

        // The host names GetNISTTime queries in turn; null (the default) means the NIST time servers.
        public static string[] NISTTimeServers { get; set; }

        // GetNISTTime with port and timeout parameters
        public static System.DateTime GetNISTTime(int port, int timeOut)
        {
            // Stays default(DateTime) until a server answer passes every check; the final test
            // against the blank value decides between returning and throwing.
            System.DateTime dt = new System.DateTime();
            System.DateTime dtDateTimeBlank = new System.DateTime();

            // This list is used only while the property is null; an empty array set there means no
            // server is queried and the call throws.
            string[] TIMESERVERS = NISTTimeServers ?? new[] { 
            "time-a.nist.gov",
            "time-b.nist.gov",
            "time.nist.gov",
            "utcnist.colorado.edu",
            "nist1.datum.com"
            };
            // Gets one section appended for each server that fails.
            var errMsg = "Time could not be retrieved.";

            if (timeOut <= 0)
            {
                // The timeout is applied as the client's ReceiveTimeout, which limits reads.
                timeOut = 1000;
            }

            //https://de.wikipedia.org/wiki/Time_Protocol
            //https://en.wikipedia.org/wiki/Daytime_Protocol
            if (port <= 0 || port >= 65535)
            {
                // Port 13 is the Daytime Protocol port; values up to 0 and 65535 or above fall
                // back to it.
                port = 13;
            }

            // Loop to query each time server in TIMESERVERS.
            foreach (var server in TIMESERVERS)
            {
                // validRun marks whether this server's answer has passed every check so far, and
                // errorSub gathers the reasons it did not.
                var validRun = true;
                System.Net.Sockets.TcpClient tcpClient;
                var errorSub = "Error on query from the server:" + server;
                try
                {
                    // A new client is created for each server tried.
                    tcpClient = new System.Net.Sockets.TcpClient
                    {
                        ReceiveTimeout = timeOut
                    };
                    tcpClient.Connect(server, port);
                    var netStream = tcpClient.GetStream();
                    string response = "";
                    string[] timeTokens = { };
                    if (netStream.CanRead && netStream.CanWrite)
                    {
                        var get_data = new byte[tcpClient.ReceiveBufferSize];
                        try
                        {
                            // A single Read fills the buffer; the whole buffer is then decoded as
                            // ASCII.
                            netStream.Read(get_data, 0, tcpClient.ReceiveBufferSize);
                            response = System.Text.Encoding.ASCII.GetString(get_data);
                        }
                        catch (System.Exception exception)
                        {
                            validRun = false;
                            errorSub += "\r\nException on fetch TCPClient\r\n" + exception.Message;
                        }
                        if (validRun && response == "")
                        {
                            errorSub += "\r\nServer did not return an answer";
                            validRun = false;
                        }

                        if (validRun)
                        {
                            // The later steps read token 1 as a date in yy-mm-dd form, token 2 as
                            // hh:mm:ss and token 5 as the health flag.
                            timeTokens = response.Split(' ');
                            if (timeTokens == null || timeTokens.Length < 6)
                            {
                                errorSub += "\r\nLength of the supplied time-tokens is less than 6";
                            }
                        }
                        if (validRun)
                        {
                            // Any health value other than "0" makes the loop move on to the next
                            // server.
                            if (timeTokens[5] != "0")
                            {
                                errorSub += "\r\nHealthmark is not 0";
                                validRun = false;
                            }
                        }
                        if (validRun)
                        {
                            // Decoding the stream
                            var arrDate = timeTokens[1].Split('-');
                            var arrTime = timeTokens[2].Split(':');
                            // Two-digit years are placed in the 2000s. The DateTime has Kind
                            // Unspecified, which ToLocalTime treats as UTC when converting below.
                            var utcDateTime = new System.DateTime(System.Convert.ToInt32(arrDate[0]) + 2000, System.Convert.ToInt32(arrDate[1]), System.Convert.ToInt32(arrDate[2]), System.Convert.ToInt32(arrTime[0]), System.Convert.ToInt32(arrTime[1]), System.Convert.ToInt32(arrTime[2]));
                            // Convert to the local time of the Control System.
                            dt = utcDateTime.ToLocalTime();
                            // A result equal to the blank value would be mistaken for failure at
                            // the end, so it counts as an error here.
                            if (dt == dtDateTimeBlank)
                            {
                                errorSub += "\r\nServer returns 0-date";
                                validRun = false;
                            }
                        }
                    }

                    if (validRun)
                    {
                        // The first server that passes ends the loop, and later servers are not
                        // contacted.
                        break;
                    }
                }
                catch (System.Exception exception1)
                {
                    // Exceptions from DNS, connection or parsing are logged in this server's
                    // section, and the loop goes on.
                    errorSub += "\r\nUnexpected exception error\r\n" + exception1.Message;
                }
                // Reached only by servers that did not pass, because success leaves the loop by
                // break first.
                errMsg += "---------------------------------------------------------------------------------------------\r\n" + errorSub;
            }
            if (dt == dtDateTimeBlank)
            {
                // The message lists every failed server in the order they were tried.
                throw new System.ApplicationException(errMsg);
            }
            return dt;
        }

        // The GetCurrentUnixTimestamp function returns the current unix time as a string.
        public static string GetCurrentUnixTimestamp()
        {
            // UtcNow carries a zero offset, so ToUnixTimeSeconds counts whole seconds since the
            // Unix epoch.
            var unixTimestamp = new System.DateTimeOffset(System.DateTime.UtcNow);
            return unixTimestamp.ToUnixTimeSeconds().ToString();
        }

        // The SqlDate function is used to output a valid SQL date string.
        public static string SqlDate(System.DateTime date, bool withTime)
        {
            string sqlDate;
            if (!withTime)
            {
                // Format characters it does not know, such as '#', are copied literally, and the
                // invariant culture keeps '/' as a slash: 9 March 2016 becomes "#3/9/2016#".
                sqlDate = date.ToString("#M/d/yyyy#", System.Globalization.CultureInfo.InvariantCulture);
            }
            else
            {
                // HH is the 24-hour clock, e.g. "#3/9/2016 14:05:00#".
                sqlDate = date.ToString("#M/d/yyyy HH:mm:ss#", System.Globalization.CultureInfo.InvariantCulture);
            }
            return sqlDate;
        }

        // The GetIndustryHours function converts a time value in minutes into a time value in industrial hours.
        public static decimal GetIndustryHours(int normalMinutes)
        {
            // Round to industry hour evaluation.
            return System.Math.Round(normalMinutes / (decimal)60, 2);
        }

        // The GetNormalMinutes function converts time to minutes and returns the value in integer.
        public static int GetNormalMinutes(decimal industryHours)
        {
            // Convert.ToInt32 on a decimal rounds to the nearest integer, with ties going to the
            // even one. GetIndustryHours(1) gives 0.02 and that gives back 1.2, which rounds to 1,
            // while 90 minutes gives 1.50 and back 90.
            return System.Convert.ToInt32(industryHours * 60);
        }

        // The GetTimeValue function returns the time value of a particular millisecond.
        public static TimeValue GetTimeValue(int milliSeconds)
        {
            // An input of exactly 0 returns these zeros unchanged.
            TimeValue timeVal = new TimeValue();
            timeVal.Hours = 0;
            timeVal.Minutes = 0;
            timeVal.Seconds = 0;
            timeVal.MilliSeconds = 0;

            if (milliSeconds > 0)
            {
                var realTime = milliSeconds;
                // Hours are not capped at 24. Example: 3,723,456 ms gives 1 h, leaving 123,456;
                // then 2 min, leaving 3,456; then 3 s and 456 ms.
                timeVal.Hours = realTime / 3600000;
                realTime -= timeVal.Hours * 60 * 60 * 1000;
                timeVal.Minutes = realTime / 60000;
                realTime -= timeVal.Minutes * 60 * 1000;
                timeVal.Seconds = realTime / 1000;
                realTime -= timeVal.Seconds * 1000;
                timeVal.MilliSeconds = realTime;
            }
            else if (milliSeconds < 0)
            {
                // Only negative input throws; zero falls through.
                throw new System.ArgumentException("Milliseconds can not be negative!");
            }
            return timeVal;
        }

        // The GetPeriodValues function is used to split the month and the year from a month/year combination.
        public static GetPeriodValuesResult GetPeriodValues(string period)
        {
            var result = new GetPeriodValuesResult();
            result.Month = 0;
            result.Year = 0;

            var valid = true;
            string exceptionText = "";
            string[] arrPeriod = { };

            period = period?.Trim();
            // Null and whitespace-only input both end up here after the trim.
            if (string.IsNullOrEmpty(period))
            {
                valid = false;
                exceptionText = "Period to be evaluated was not specified!";
            }
            if (valid)
            {
                // Spaces and backslashes become '/', and RemoveEmptyEntries merges repeats: "03 \
                // 2016" becomes "03///2016" and then ["03", "2016"]. Dots or dashes leave a single
                // token and fail.
                period = period.Replace(" ", "/");
                period = period.Replace(@"\", "/");
                arrPeriod = period.Split(new string[] { "/" }, System.StringSplitOptions.RemoveEmptyEntries);
                if (arrPeriod.Length != 2)
                {
                    valid = false;
                    exceptionText = "Period to be evaluated was not specified. Month and year can not be determined.";
                }
            }
            if (valid)
            {
                // Each stage first sets failure and its message, and clears them only when the
                // part parses and is in range.
                valid = false;
                exceptionText = "Period to be evaluated was not specified. The Month can not be determined.";
                if (int.TryParse(arrPeriod[0].Trim(), out result.Month))
                {
                    if (result.Month >= 1 && result.Month <= 12)
                    {
                        exceptionText = "";
                        valid = true;
                    }
                }
            }
            if (valid)
            {
                valid = false;
                exceptionText = "Period to be evaluated was not specified. The Year can not be determined.";
                // Only a year part of exactly two characters gets 2000 added: "16" gives 2016 and
                // "05" gives 2005, but "5" stays 5 and "016" stays 16.
                if (int.TryParse(arrPeriod[1].Trim(), out result.Year))
                {
                    if (1 <= result.Year && result.Year <= 9999)
                    {
                        if (arrPeriod[1].Trim().Length == 2)
                        {
                            result.Year += 2000;
                        }
                        exceptionText = "";
                        valid = true;
                    }
                }
            }
            if (!valid)
            {
                // Every validation failure ends in this one exception type, carrying the message
                // of the first stage that failed.
                throw new GetPeriodValueException(exceptionText);
            }
            return result;
        }

        // The GetRelativeMonth function converts a calendar month into a relative month relative to the beginning of the business year.
        public static int GetRelativeMonth(int beginFiscalYearMonth, int calendarMonth)
        {
            var relativeMonth = 0;
            if (beginFiscalYearMonth < 1 || beginFiscalYearMonth > 12)
            {
                throw new System.ArgumentException("The first month of th non-calendar fiscal year must be between 1 and 12.");
            }
            if (calendarMonth < 1 || calendarMonth > 12)
            {
                throw new System.ArgumentException("The calendar month must be between 1 and 12.");
            }

            if (beginFiscalYearMonth > 1)
            {
                // With an April start, April gives 1, December gives 9, January gives -2 + 12 = 10
                // and March gives 0 + 12 = 12.
                relativeMonth = calendarMonth - beginFiscalYearMonth + 1;
                if (relativeMonth <= 0)
                {
                    relativeMonth += 12;
                }
            }
            else
            {
                // A January start leaves the calendar month as it is.
                relativeMonth = calendarMonth;
            }
            return relativeMonth;
        }

        // The GetDateRangeOverlapInfo function is used to check whether an overlap occurs between two date ranges.
        public static DateRangeOverlapTypes GetDateRangeOverlapInfo(DateRange range1, DateRange range2, bool withTime)
        {
            var typeResult = DateRangeOverlapTypes.NoOverlaps;
            // valid means "not classified yet"; each check runs only while it is still true, so
            // the first match wins.
            var valid = true;
            // Inverted ranges throw before any comparison.
            if (range1.DateFrom > range1.DateTo)
            {
                throw new System.ApplicationException("Time range 1: DateFrom can not be later than DateTo!");
            }
            if (range2.DateFrom > range2.DateTo)
            {
                throw new System.ApplicationException("Time range 2: DateFrom can not be later than DateTo!");
            }
            // Working copies that get the truncation below.
            DateRange range_1 = new DateRange();
            DateRange range_2 = new DateRange();

            range_1.DateFrom = range1.DateFrom;
            range_1.DateTo = range1.DateTo;
            range_2.DateFrom = range2.DateFrom;
            range_2.DateTo = range2.DateTo;
            // With only calendar days compared, a range that ends at 10:00 and another that starts
            // at 15:00 on the same day overlap.
            if (!withTime)
            {
                range_1.DateFrom = range_1.DateFrom.Date;
                range_1.DateTo = range_1.DateTo.Date;
                range_2.DateFrom = range_2.DateFrom.Date;
                range_2.DateTo = range_2.DateTo.Date;
            }

            // No overlap exists if:
            // __range1DateTo__Interval__range1DateFrom__  __range2DateTo__Interval__range2DateFrom__
            if (range_1.DateTo < range_2.DateFrom || range_1.DateFrom > range_2.DateTo)
            {
                // All comparisons include their endpoints, so ranges that touch at a single
                // instant count as overlapping.
                valid = false;
            }

            // Intervall2 contained in Interval1:
            // __range1DateTo__Interval__range2DateTo__Interval__range2DateFrom__Interval__range1DateFrom__
            if (valid && range_1.DateFrom <= range_2.DateFrom && range_2.DateTo <= range_1.DateTo)
            {
                // Range 2 lies inside range 1, bounds included; identical bounds are reported as
                // AreEqual.
                typeResult = DateRangeOverlapTypes.IncludesComplete;
                valid = false;
                if (range_1.DateFrom == range_2.DateFrom && range_2.DateTo == range_1.DateTo)
                {
                    typeResult = DateRangeOverlapTypes.AreEqual;
                }
            }

            // Intervall2 overlaps admissible interval1:
            if (valid && range_2.DateFrom >= range_1.DateFrom && range_2.DateFrom <= range_1.DateTo)
            {
                // Not contained, so range 2 starts inside range 1 and ends after it.
                typeResult = DateRangeOverlapTypes.Begin;
                valid = false;
            }

            // Intervall2 endet im admissible interval1:
            if (valid && range_2.DateTo >= range_1.DateFrom && range_2.DateTo <= range_1.DateTo)
            {
                // Range 2 ends inside range 1 and starts before it.
                typeResult = DateRangeOverlapTypes.Ends;
                valid = false;
            }

            // Intervall1 overlaps und ersetzt Intervall2:
            if (valid && range_2.DateFrom <= range_1.DateFrom && range_1.DateTo <= range_2.DateTo)
            {
                // Any overlap still unclassified has range 2 starting before and ending after
                // range 1, so this case takes all of them.
                typeResult = DateRangeOverlapTypes.OverlapsComplete;
                valid = false;
            }
            return typeResult;
        }

        // The IsDateRangeConflict function is used to check whether a collision occurs between two date ranges.
        public static bool IsDateRangeConflict(DateRange range1, DateRange range2, bool considerTime)
        {
            var overlapTypRes = GetDateRangeOverlapInfo(range1, range2, considerTime);
            // Every result other than NoOverlaps, AreEqual included, counts as a conflict.
            var conflict = overlapTypRes != DateRangeOverlapTypes.NoOverlaps;
            return conflict;
        }

        // The GetFiscalYearsFromBookingPeriod function is used to determine the start and end dates of the fiscal years in a booking period.
        public static System.Collections.Generic.List<DateRange> GetFiscalYearsFromBookingPeriod(int fiscalYearBeginDay, int fiscalYearBeginMonth, System.DateTime bookingPeriodFrom, System.DateTime bookingPeriodTo)
        {
            // The default DateTime stands for "no short fiscal year".
            return GetFiscalYearsFromBookingPeriod(fiscalYearBeginDay, fiscalYearBeginMonth, bookingPeriodFrom, bookingPeriodTo, new System.DateTime());
        }

        // GetFiscalYearsFromBookingPeriod with shortFiscalYearBeginDate parameter
        public static System.Collections.Generic.List<DateRange> GetFiscalYearsFromBookingPeriod(int fiscalYearBeginMonth, System.DateTime bookingPeriodFrom, System.DateTime bookingPeriodTo, System.DateTime shortFiscalYearBeginDate)
        {
            // This overload fixes the fiscal year's first day to 1.
            return GetFiscalYearsFromBookingPeriod(1, fiscalYearBeginMonth, bookingPeriodFrom, bookingPeriodTo, shortFiscalYearBeginDate);
        }

        // Private implementation of GetFiscalYearsFromBookingPeriod with the shortFiscalYearBeginDate.
        private static System.Collections.Generic.List<DateRange> GetFiscalYearsFromBookingPeriod(int fiscalYearBeginDay, int fiscalYearBeginMonth, System.DateTime bookingPeriodFrom, System.DateTime bookingPeriodTo, System.DateTime shortFiscalYearBeginDate)
        {
            var fiscalYears = new System.Collections.Generic.List<DateRange>();
            // The default DateTime marks a date as not given, so all three date arguments are
            // checked against it.
            var dtInit = new System.DateTime();

            if (bookingPeriodFrom == dtInit)
            {
                throw new System.ArgumentException("The beginning of the booking period must be specified.");
            }
            if (bookingPeriodTo == dtInit)
            {
                throw new System.ArgumentException("The end of the booking period must be specified.");
            }
            if (bookingPeriodFrom > bookingPeriodTo)
            {
                throw new System.ArgumentException("The beginning of the booking period can not be later than the end of the booking period.");
            }
            if (shortFiscalYearBeginDate != dtInit)
            {
                if (bookingPeriodFrom < shortFiscalYearBeginDate)
                {
                    throw new System.ArgumentException("The beginning of the booking period can not be earlier than the beginning of the short fiscal year.");
                }
            }
            if (fiscalYearBeginMonth < 1 || 12 < fiscalYearBeginMonth)
            {
                throw new System.ArgumentException("The beginning month of the fiscal year must be between 1 and 12.");
            }
            // The day is checked against the begin month in the booking start year, so 29 February
            // passes only when that year is a leap year.
            var daysOfMonth = System.DateTime.DaysInMonth(bookingPeriodFrom.Year, fiscalYearBeginMonth);
            if (fiscalYearBeginDay < 1 || daysOfMonth < fiscalYearBeginDay)
            {
                throw new System.ArgumentException(string.Format("The beginning day of the beginning month of the fiscal year must be between 1 and {0}.", daysOfMonth));
            }
            System.DateTime yearFrom = new System.DateTime();
            if (shortFiscalYearBeginDate == dtInit)
            {
                // The first fiscal year begins on the configured day in the booking start year,
                // and one year earlier if that date comes after the booking start. With an April
                // start and a booking from 15 February 2016, it begins 1 April 2015.
                yearFrom = new System.DateTime(bookingPeriodFrom.Year, fiscalYearBeginMonth, fiscalYearBeginDay);
                if (yearFrom.Date > bookingPeriodFrom.Date)
                {
                    yearFrom = yearFrom.AddYears(-1);
                }
            }
            else
            {
                // Takes day 1 of the begin month and moves ahead a year when that date is before
                // the short year's start: a short year from 15 August 2016 with month 1 gives 1
                // January 2017.
                yearFrom = new System.DateTime(shortFiscalYearBeginDate.Year, fiscalYearBeginMonth, 1);
                if (yearFrom < shortFiscalYearBeginDate)
                {
                    yearFrom = yearFrom.AddYears(1);
                }
                // Respected first short business year from
                if (bookingPeriodFrom.Date < yearFrom.Date)
                {
                    DateRange range1;
                    range1.DateFrom = shortFiscalYearBeginDate;
                    // The short year ends on the day before the first regular fiscal year, e.g. 15
                    // August to 31 December 2016.
                    range1.DateTo = yearFrom.Date.AddDays(-1);
                    fiscalYears.Add(range1);
                }
            }
            var goFurther = true;
            while (goFurther)
            {
                goFurther = false;
                var yearTo = yearFrom.AddYears(1);
                // The year ends on the day before the next start, with the start day capped at
                // that month's length: a 29 February start followed by a non-leap year gives a
                // next start of 28 February, so the year ends 27 February.
                yearTo = new System.DateTime(yearTo.Year, fiscalYearBeginMonth, System.Math.Min(fiscalYearBeginDay, System.DateTime.DaysInMonth(yearTo.Year, fiscalYearBeginMonth))).AddDays(-1);
                // Only fiscal years that share at least one day with the booking period are added,
                // and only dates are compared.
                if (yearFrom.Date <= bookingPeriodTo.Date && yearTo.Date >= bookingPeriodFrom.Date)
                {
                    DateRange range1;
                    range1.DateFrom = yearFrom;
                    range1.DateTo = yearTo;
                    fiscalYears.Add(range1);
                }
                // The loop goes on while the year ends before the booking end. With an April start
                // and a booking from 15 February 2016 to 10 May 2017, it adds three years, the
                // last running 1 April 2017 to 31 March 2018.
                if (yearTo.Date < bookingPeriodTo.Date)
                {
                    goFurther = true;
                    yearFrom = yearTo.AddDays(1);
                }
            }
            return fiscalYears;
        }
    }

    // GetPeriodValueException: Exception when determining the Month and Year.
    public class GetPeriodValueException : System.ApplicationException
    {
        /// <summary>
        /// Thrown by GetPeriodValues for each of its validation failures.
        /// </summary>
        public GetPeriodValueException(string message) : base(message)
        {
        }
    }

    // A structure that can be used to represent an interval.
    public struct DateRange
    {
        /// <summary>
        /// GetDateRangeOverlapInfo requires DateFrom not to be later than DateTo and treats both
        /// ends as included.
        /// </summary>
        public System.DateTime DateFrom;
        public System.DateTime DateTo;
    }

    // An enumeration used by GetDateRangeOverlapInfo.
    public enum DateRangeOverlapTypes
    {
        /// <summary>
        /// Default result, returned when the ranges share no instant or day.
        /// </summary>
        NoOverlaps,
        /// <summary>
        /// The second range starts inside the first and ends after it.
        /// </summary>
        Begin,
        /// <summary>
        /// The second range starts before the first and ends inside it.
        /// </summary>
        Ends,
        /// <summary>
        /// The second range lies inside the first, with at least one bound different.
        /// </summary>
        IncludesComplete,
        /// <summary>
        /// The second range starts before the first and ends after it.
        /// </summary>
        OverlapsComplete,
        /// <summary>
        /// Both bounds are equal after any truncation to the date.
        /// </summary>
        AreEqual
    }

    // A structure returned by GetFirstCalendarWeek.
    public struct GetCalendarWeekResult
    {
        /// <summary>
        /// Always 1 when the method returns normally.
        /// </summary>
        public int CalendarWeekNo;
        /// <summary>
        /// A Monday, with DateTo six days later on the Sunday.
        /// </summary>
        public System.DateTime DateFrom;
        public System.DateTime DateTo;
    }

    // A structure that returned by GetPeriodValues.
    public struct GetPeriodValuesResult
    {
        /// <summary>
        /// Two-digit input has already had 2000 added.
        /// </summary>
        public int Year;
        public int Month;
    }

    // A structure returned by GetTimeValue.
    public struct TimeValue
    {
        /// <summary>
        /// Hours are not capped at 24; Minutes and Seconds stay within 0 to 59 and MilliSeconds
        /// within 0 to 999.
        /// </summary>
        public int Hours;
        public int Minutes;
        public int Seconds;
        public int MilliSeconds;
    }
}
