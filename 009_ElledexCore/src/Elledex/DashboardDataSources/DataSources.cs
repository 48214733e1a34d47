/*
 * Static dashboard helpers: one returns the appointment table held by Common, the other rewrites
 * assembly references in dashboard XML to Elledex.Core and strips version, culture and key
 * suffixes.
 */
using Elledex.Core;
using System;

namespace Elledex.DashboardDataSources
{
    [HighlightedClass]
    public sealed class DataSources
    {
        /// <summary>
        /// Private, so all access goes through the static members.
        /// </summary>
        private DataSources()
        {
        }

        public static dsTermin.TerminDataTable GetAllAppointments()
        {
            return Common.TblAppointments;
        }

        public static string ReplaceDashboardDataSourcesDll(string xml)
        {
            try
            {
                return xml
                    .Replace("Elledex.DashboardDataSources, Version=1.0.0.0, Culture=neutral, PublicKeyToken=3ea8ffd986fe1f10", "Elledex.Core")
                    .Replace(", Version=12.0.0.0, Culture=neutral, PublicKeyToken=e386abc20695b4a8", "")
                    .Replace(", Version=13.0.0.0, Culture=neutral, PublicKeyToken=e386abc20695b4a8", "")
                    .Replace(", Version=14.0.0.0, Culture=neutral, PublicKeyToken=e386abc20695b4a8", "")
                    .Replace(", Version=15.0.0.0, Culture=neutral, PublicKeyToken=e386abc20695b4a8", "");
            }
            catch (Exception)
            {
            }
            // Reached after a caught exception, such as a null xml, which is then returned as
            // given.
            return xml;
        }
    }
}
