/*
 * Week arithmetic on Monday-based weeks. Week 1 of a year is the first week with at least four
 * days in that year. GetWeekNumber counts weeks from an offset that depends on the weekday of 1
 * January, and the start-date and maximum-week helpers build on it and on GetMondayOfFirstWeek.
 */
using System;

namespace BRANODEX.Services
{
    public static class DateService
    {
        #region Week number calculator
        /// <summary>
        /// Returns the Monday of the date's week, and Sunday counts as the last day. A Wednesday
        /// (value 3) moves back 2 days and a Sunday moves back 6.
        /// </summary>
        public static DateTime GetWeekStartDate(DateTime date)
        {
            if (date.DayOfWeek != DayOfWeek.Sunday)
            {
                return date.AddDays(1 - (int)date.DayOfWeek);
            }
            else
            {
                return date.AddDays(-6);
            }
        }

        public static void GetWeekNumber(DateTime date, out int weekNumber, out int year)
        {
            DateTime start = new DateTime(date.Year, 1, 1);
            DateTime end = new DateTime(date.Year, 12, 31);
            // Indexed by the DayOfWeek of 1 January, Sunday first. If 1 January is a Thursday the
            // offset is 10, so 1 January gives (0+10)/7 = week 1. If it is a Friday the offset is
            // 4, giving (0+4)/7 = 0.
            int[] daysToAdd = { 6, 7, 8, 9, 10, 4, 5 };
            int iDaysToAdd = daysToAdd[(int)start.DayOfWeek];

            int inclusiveDaysToAdd = (date.Subtract(start).Days + iDaysToAdd) / 7;

            switch (inclusiveDaysToAdd)
            {
                case 0:
                    // Week 0 means the date belongs to the last week of the previous year, so the
                    // result comes from 31 December of that year.
                    GetWeekNumber(start.AddDays(-1), out weekNumber, out year);
                    break;

                case 53:
                    // When 31 December falls Sunday through Wednesday (Sunday is 0), week 53 is
                    // reported as week 1 of the next year.
                    if (end.DayOfWeek < DayOfWeek.Thursday) //Year is shadow leap year.
                    {
                        weekNumber = 1;
                        year = date.Year + 1;
                    }
                    else
                    {
                        weekNumber = inclusiveDaysToAdd;
                        year = date.Year;
                    }
                    break;

                default:
                    weekNumber = inclusiveDaysToAdd;
                    year = date.Year;
                    break;
            }
        }

        public static DateTime GetWeekStartDate(int weekNumber, int year)
        {
            DateTime mondayOfFirstWeek = GetMondayOfFirstWeek(year);
            return mondayOfFirstWeek.AddDays(7 * (weekNumber - 1));
        }

        /// <summary>
        /// geeft het maximaal aantal weken in het jaar
        /// </summary>
        /// <param name="year"></param>
        /// <returns></returns>
        public static int GetMaxWeekNumber(int year)
        {
            DateTime date = new DateTime(year, 12, 31);

            int weeknumber;
            int iYear;

            GetWeekNumber(date, out weeknumber, out iYear);

            // 31 December counted as week 1 of the next year means this year has 52 weeks.
            if (year != iYear) return 52;

            return weeknumber;
        }

        private static DateTime GetMondayOfFirstWeek(int year)
        {
            DateTime start = new DateTime(year, 1, 1);

            // Sunday is 0, so a Sunday 1 January also takes this branch and gives Monday 2
            // January. A Friday instead adds 7-5+1 = 3 days, giving 4 January.
            if (start.DayOfWeek <= DayOfWeek.Thursday)
            {
                // Beginning of first week could be in previous year
                return start.AddDays(1 - (int)start.DayOfWeek);
            }
            else
            {
                // Thu-> Sun, Monday is the next day
                return start.AddDays(7 - (int)start.DayOfWeek + 1);
            }
        }
        #endregion
    }
}
