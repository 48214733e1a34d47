/*
 * Holds one public holiday (name, applicable Bundesland values) and works out its date for the
 * year of a given Easter Sunday, either as a day offset from Easter or from a fixed day.month
 * string. The computed date is cached in Datum by GetDatum.
 */
using PostSharp.Patterns.Diagnostics;
using System.Linq;

namespace Elledex.Helpers
{
    public class Feiertag
    {
        private FeiertagArt art;
        /// <summary>
        /// Stays at the default DateTime until GetDatum is called.
        /// </summary>
        private System.DateTime _datum;
        private string testDatum;
        /// <summary>
        /// Days relative to Easter Sunday, which can be negative; for example, -2 gives the Friday
        /// before.
        /// </summary>
        private int tageHinzu;

        private string _Name;

        private Bundesland[] _Bundesländer;
        public string Name
        {
            get
            {
                return _Name;
            }
        }

        public System.DateTime Datum
        {
            get
            {
                return _datum;
            }
        }

        public Bundesland[] Bundesländer
        {
            get
            {
                return _Bundesländer;
            }
        }

        [Log]
        internal Feiertag(string feiertag, string testDatum, FeiertagArt art, Bundesland[] länder)
        {
            _Bundesländer = Enumerable.Empty<Bundesland>().ToArray();
            _Name = feiertag;
            this.testDatum = testDatum;
            this.tageHinzu = 0;
            this.art = art;
            this._Bundesländer = länder;
        }

        [Log]
        internal Feiertag(string feiertag, int tageHinzu, FeiertagArt art, Bundesland[] länder)
        {
            _Bundesländer = Enumerable.Empty<Bundesland>().ToArray();
            _Name = feiertag;
            this.tageHinzu = tageHinzu;
            this.art = art;
            this._Bundesländer = länder;
        }

        [Log]
        public System.DateTime GetDatum(System.DateTime osterSonntag)
        {
            // A non-default art selects the Easter offset. The default reads testDatum, which only
            // the string constructor sets.
            if (art != default(FeiertagArt))
            {
                _datum = osterSonntag.AddDays((double)tageHinzu);
            }
            else
            {
                // testDatum must be in day.month form so that adding the year gives a full date.
                // DateTime.Parse reads it with the German culture and throws if it cannot.
                _datum = System.DateTime.Parse(((testDatum + ".") + Microsoft.VisualBasic.CompilerServices.Conversions.ToString(osterSonntag.Year)), System.Globalization.CultureInfo.GetCultureInfo("de-DE"));
            }

            // The year always comes from osterSonntag, so an offset crossing a year boundary stays
            // in Easter's year, and any time of day is dropped.
            return new System.DateTime(osterSonntag.Year, Datum.Month, Datum.Day);
        }
    }
}
