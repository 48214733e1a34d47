/*
 * Answers whether a date is a public holiday in a given German state, and which state applies to a
 * user. A single instance, built when the class is first touched, holds a fixed holiday list:
 * fixed entries carry a day and month string, movable ones an integer that GetDatum evaluates
 * against the Easter Sunday computed by GetOsterSonntag for the date's year. It also keeps a
 * default state, starting as Alle, and a per-user cache built by SetUserNameBundeslandCache from
 * the user table's postal data. GetBundeslandByUserName reads that cache and falls back to the
 * default, so the cache must be built before lookups can return anything but the default.
 */
using Elledex.Core;
using static Elledex.Core.Items.MasterData;
using System;
using System.Collections.Generic;
using System.Linq;

namespace Elledex.Helpers
{
    public sealed class Feiertage
    {
        #region members
        /// <summary>
        /// Filled once by Initial. List order decides which entry GetFeiertag returns when several
        /// entries fall on the same date.
        /// </summary>
        private List<Feiertag> feiertage;

        #endregion

        #region singelton
        /// <summary>
        /// Created eagerly by the static initializer, so the list is filled before any static
        /// method runs.
        /// </summary>
        private static Feiertage _instance = new Feiertage();

        private Feiertage()
        {
            feiertage = new List<Feiertag>();
            _DefaultBundesland = Bundesland.Alle;
            _userBundeslandCache = new Dictionary<string, Bundesland>();
            Initial();
        }

        public static Feiertage GetInstance()
        {
            return _instance;
        }
        #endregion

        #region methods
        public static Feiertag GetFeiertag(DateTime datum, Bundesland land)
        {
            // Easter Sunday is recomputed from the date's year for each entry. An entry matches if
            // its states include Alle or the requested state, so passing Alle matches only entries
            // marked Alle. Returns null when nothing matches, which IsFeiertag turns into false.
            return _instance.feiertage.FirstOrDefault(x => datum.Date.Equals(x.GetDatum(GetOsterSonntag(datum.Year)).Date) && x.Bundesländer.Any(l => l == Bundesland.Alle || l == land));
        }

        public static bool IsFeiertag(DateTime datum, Bundesland land)
        {
            return GetFeiertag(datum, land).IsNotNull();
        }

        /// <summary>
        /// Easter Sunday by a fixed-constant congruence formula. Example for 2024:
        /// tageBisVollmond = 214 % 30 = 4, tageBisSonntag = 33 % 7 = 5, korrektur = 0
        /// (164 / 451 &lt; 1), so tag = 31 and the result is 31 March.
        /// </summary>
        public static DateTime GetOsterSonntag(int jahr)
        {
            int schaltjahrZyklus = jahr % 4;
            int wochentagZyklus = jahr % 7;
            var mondZyklus = jahr % 19;
            int tageBisVollmond = (19 * mondZyklus + 24) % 30;
            int tageBisSonntag = (2 * schaltjahrZyklus + 4 * wochentagZyklus + 6 * tageBisVollmond + 5) % 7;
            int korrektur = (double)(mondZyklus + 11 * tageBisVollmond + 22 * tageBisSonntag) / 451.0 < 1.0 ? 0 : 1;
            // Worked example for 2025: the cycles are 1, 2 and 11, tageBisVollmond = 233 % 30 =
            // 23, tageBisSonntag = 153 % 7 = 6, korrektur = 0 because 396 / 451 < 1, so tag = 51.
            int tag = 22 + tageBisVollmond + tageBisSonntag - 7 * korrektur;
            int monat = 3;
            // A value above 31 rolls over into April; for 2025, 51 becomes 20 April.
            if (tag > 31)
            {
                tag -= 31;
                monat++;
            }
            return new DateTime(jahr, monat, tag);
        }
        #endregion

        #region private methods
        private void Initial()
        {
            // One shared array reused by every entry that applies in all states.
            Bundesland[] all = new Bundesland[] { Bundesland.Alle };
            feiertage.Add(new Feiertag("Neujahr", "01.01", FeiertagArt.Fest, all));
            feiertage.Add(new Feiertag("Heiligen Drei Könige", "06.01", FeiertagArt.Fest, new Bundesland[] { Bundesland.Baden_Würtenberg, Bundesland.Bayern, Bundesland.Sachsen_Anhalt }));
            // Integer entries are paired with FeiertagArt.Beweglich and resolved against Easter
            // Sunday in GetDatum; Ostersonntag itself uses 0.
            feiertage.Add(new Feiertag("Karfreitag", -2, FeiertagArt.Beweglich, all));
            feiertage.Add(new Feiertag("Ostersonntag", 0, FeiertagArt.Beweglich, all));
            feiertage.Add(new Feiertag("Ostermontag", 1, FeiertagArt.Beweglich, all));
            feiertage.Add(new Feiertag("Tag der Arbeit", "01.05", FeiertagArt.Fest, all));
            feiertage.Add(new Feiertag("Christi Himmelfahrt", 39, FeiertagArt.Beweglich, all));
            feiertage.Add(new Feiertag("Pfingstsonntag", 49, FeiertagArt.Beweglich, all));
            feiertage.Add(new Feiertag("Pfingstmontag", 50, FeiertagArt.Beweglich, all));
            feiertage.Add(new Feiertag("Fronleichnam", 60, FeiertagArt.Beweglich, new Bundesland[] { Bundesland.Baden_Würtenberg, Bundesland.Bayern, Bundesland.Hessen, Bundesland.Nordrhein_Westfalen, Bundesland.Rheinland_Pfalz, Bundesland.Saarland }));
            feiertage.Add(new Feiertag("Mariä Himmelfahrt", "15.08", FeiertagArt.Fest, new Bundesland[] { Bundesland.Saarland }));
            feiertage.Add(new Feiertag("Tag der dt. Einheit", "03.10", FeiertagArt.Fest, all));
            feiertage.Add(new Feiertag("Reformationstag", "31.10", FeiertagArt.Fest, new Bundesland[] { Bundesland.Brandenburg, Bundesland.Bremen, Bundesland.Hamburg, Bundesland.Mecklenburg_Vorpommern, Bundesland.Niedersachsen, Bundesland.Sachsen, Bundesland.Sachsen_Anhalt, Bundesland.Schleswig_Holstein, Bundesland.Thüringen }));
            feiertage.Add(new Feiertag("Allerheiligen", "01.11", FeiertagArt.Fest, new Bundesland[] { Bundesland.Baden_Würtenberg, Bundesland.Bayern, Bundesland.Nordrhein_Westfalen, Bundesland.Rheinland_Pfalz, Bundesland.Saarland }));
            feiertage.Add(new Feiertag("1. Weinachtstag", "25.12", FeiertagArt.Fest, all));
            feiertage.Add(new Feiertag("2. Weinachtstag", "26.12", FeiertagArt.Fest, all));
            feiertage.Add(new Feiertag("Internationaler Frauentag", "08.03", FeiertagArt.Fest, new Bundesland[] { Bundesland.Berlin }));
        }
        #endregion
        #region DefaultBundesland
        private Bundesland _DefaultBundesland;
        public Bundesland DefaultBundesland
        {
            get { return _DefaultBundesland; }
        }

        /// <summary>
        /// Sets the state used whenever a user has no cached state and whenever name parsing fails.
        /// </summary>
        public void SetDefaultBundesland(Bundesland bundesland)
        {
            _DefaultBundesland = bundesland;
        }

        public void SetDefaultBundesland(string name)
        {
            _DefaultBundesland = GetBundeslandFromString(name);
        }

        public static Bundesland GetBundeslandFromString(string name)
        {
            // Empty or unparsable names return the current default, so
            // SetDefaultBundesland(string) with a bad name leaves the default unchanged.
            if (name.IsEmptyOrWhiteSpace())
            {
                return _instance.DefaultBundesland;
            }
            name = name.Trim();
            // Hyphens and spaces become underscores to match the enum names, e.g.
            // "Nordrhein-Westfalen" parses as Nordrhein_Westfalen.
            if (Enum.TryParse(name.Replace("-", "_").Replace(" ", "_"), out Bundesland result))
            {
                return result;
            }
            return _instance.DefaultBundesland;
        }
        #endregion
        #region UserNameBundeslandCache
        /// <summary>
        /// Holds only users whose state differs from the default; everyone else is answered by the
        /// default.
        /// </summary>
        private Dictionary<string, Bundesland> _userBundeslandCache;

        public static void SetUserNameBundeslandCache(string defaultBundesland = "")
        {
            try
            {
                if (defaultBundesland.IsNotEmptyOrWhiteSpace())
                {
                    _instance.SetDefaultBundesland(defaultBundesland);
                }

                // Keeps one user per name, groups users by identical PLZCity and orders the groups
                // largest first. The query is deferred, so Count, FirstOrDefault and Skip each run
                // it again against the user table.
                var userPrimaryContacts = Core.Common.MDB.Users
                    .Where(x => x.PLZCity.IsNotEmptyOrWhiteSpace())
                    .Distinct(x => x.Name)
                    .GroupBy(x => x.PLZCity)
                    .OrderByDescending(x => x.Count());

                // PLZCity should hold a postal code, a space, then the city. Without a space the
                // city is passed as empty.
                Func<User, Bundesland> bundeslandResolver = user => GetBundeslandFromString(ContactExtensions.GetBundesland(user.PLZCity.Split(" ")[0], user.PLZCity.Split(" ").ElementAtOrDefault(1) ?? "", ""));

                int startIndex = 1;
                // With no default set, the largest group's state becomes the default; that group
                // is then skipped because all its users would match the default anyway. With a
                // default already set, every group is checked.
                if (_instance.DefaultBundesland == Bundesland.Alle && userPrimaryContacts.Count() > 0)
                {
                    _instance.SetDefaultBundesland(bundeslandResolver(userPrimaryContacts.FirstOrDefault().FirstOrDefault()));
                }
                else
                {
                    startIndex = 0;
                }

                foreach (var userGroup in userPrimaryContacts.Skip(startIndex))
                {
                    // Each group's state is resolved from its first user only, since all members
                    // share the same PLZCity.
                    var bundesland = bundeslandResolver(userGroup.FirstOrDefault());

                    // Names are unique within one run after Distinct, but Add throws for a name
                    // already cached from an earlier run, and the catch then ends the whole loop.
                    if (bundesland != _instance.DefaultBundesland)
                    {
                        foreach (var user in userGroup)
                        {
                            //Dictionary sollte nie überschrieben werden
                            _instance._userBundeslandCache.Add(user.Name, bundesland);
                        }

                    }
                }
            }
            catch (Exception ex)
            {
                // Any failure, including while reading users, is saved and swallowed, leaving the
                // cache partly filled.
                ex.Save();
            }
        }

        public static Bundesland GetBundeslandByUserName(string userName)
        {
            // With an empty cache every user gets the default.
            if (!_instance._userBundeslandCache.Any())
            {
                return _instance.DefaultBundesland;
            }

            var bundesland = _instance.DefaultBundesland;
            // A user missing from the cache gets the default.
            if (_instance._userBundeslandCache.TryGetValue(userName, out bundesland))
            {
                return bundesland;
            }

            return _instance.DefaultBundesland;
        }
        #endregion UserNameBundeslandCache
    }
}
