using System;
using System.Globalization;

namespace PM_Facturatie
{
    /// <summary>
    /// ISO 8601 weeks: weeks start on Monday and week 1 holds the first Thursday of the year, so
    /// the last days of December can fall in week 1 of the next year and the first days of
    /// January in week 52 or 53 of the year before.
    /// </summary>
    public static class Iso8601Calendar
    {
        public static int GetWeekNumber(DateTime date)
        {
            return CultureInfo.InvariantCulture.Calendar.GetWeekOfYear(Thursday(date), CalendarWeekRule.FirstFourDayWeek, DayOfWeek.Monday);
        }

        /// <summary>
        /// The week number together with the year that week belongs to.
        /// </summary>
        public static int GetWeekNumber(DateTime date, out int year)
        {
            year = GetYear(date);
            return GetWeekNumber(date);
        }

        /// <summary>
        /// The year the ISO week of the date belongs to.
        /// </summary>
        public static int GetYear(DateTime date)
        {
            return Thursday(date).Year;
        }

        private static DateTime Thursday(DateTime date)
        {
            int daysFromMonday = ((int)date.DayOfWeek + 6) % 7;
            return date.Date.AddDays(3 - daysFromMonday);
        }
    }
}
