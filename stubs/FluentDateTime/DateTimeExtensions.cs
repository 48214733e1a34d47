// Stand-in for FluentDateTime: the DateTime extension methods the project calls.
using System;

namespace FluentDateTime
{
    public static partial class DateTimeExtensions
    {
        public static DateTime SetTime(this DateTime current, int hour, int minute) => new DateTime(current.Year, current.Month, current.Day, hour, minute, 0, 0, current.Kind);

        public static DateTime SetTime(this DateTime current, TimeSpan time) => current.Date + time;

        public static bool IsBefore(this DateTime current, DateTime toCompareWith) => current < toCompareWith;
    }
}
