// Stand-in for FluentDateTime: the number-to-TimeSpan extension 012 calls (Observable.Interval(1.Seconds)).
using System;

namespace FluentDateTime
{
    public static class NumberExtensions
    {
        public static TimeSpan Seconds(this int seconds) => TimeSpan.FromSeconds(seconds);
    }
}
