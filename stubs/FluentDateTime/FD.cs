// Stand-in for FluentDateTime (see DateTimeExtensions.cs): whole weeks added to a date.
using System;

namespace FluentDateTime
{
    public static partial class DateTimeExtensions
    {
        public static DateTime AddWeeks(this DateTime current, int weeks) => current.AddDays(7 * weeks);
    }
}
