/*
 * Holds address field label settings: two lists of AdrFeldConfig entries and six separate boolean
 * flags. The AdrFeldBez and AdrUser getters work the same way, with 8 and 4 slots. Once a list has
 * more entries than its slot count, the getter drops entries with an empty Name. It then pads the
 * result back up to the slot count with blank entries and stores it back into the field. Lists at
 * or below the slot count come back unchanged, blanks included.
 */
using System;
using System.Collections.Generic;
using Microsoft.VisualBasic.CompilerServices;
using PostSharp.Patterns.Diagnostics;

namespace Elledex.Core.Configuration;

public partial class Config
{
    public class AdrFeldBezAndUser
    {
        private List<AdrFeldConfig> _adrEntries;

        private List<AdrFeldConfig> _adrUser;

        private bool _SalutionCheck;

        private bool _JobTitleCheck;

        private bool _ProfessionCheck;

        private bool _TitlePredicateCheck;

        private bool _TitleAcademicCheck;

        private bool _SuffixCheck;

        /// <summary>
        /// Both lists start empty, not null, so the getters can read Count on a new instance.
        /// </summary>
        public AdrFeldBezAndUser()
        {
            _adrEntries = new List<AdrFeldConfig>();
            _adrUser = new List<AdrFeldConfig>();
        }

        public List<AdrFeldConfig> AdrFeldBez
        {
            get
            {
                // Only lists longer than eight are rebuilt; eight or fewer entries are returned as
                // they are, even if some Names are empty.
                if (_adrEntries.Count > 8)
                {
                    var list = new List<AdrFeldConfig>();
                    foreach (var item in _adrEntries)
                    {
                        // Operators.CompareString follows Visual Basic rules, so a null Name
                        // compares equal to the empty string and is dropped too.
                        if (Operators.CompareString(item.Name, "", false) != 0)
                        {
                            list.Add(item);
                        }
                    }

                    // Example: ten entries with five named give missingSlots = 3. With nine named
                    // it is -1, so the loop does not run and the list stays above eight, which
                    // means the next read rebuilds it again.
                    var missingSlots = checked(8 - list.Count);
                    var slot = 1;
                    while (slot <= missingSlots)
                    {
                        list.Add(new AdrFeldConfig());
                        // The blank's Index is its 1-based position after the add, so the three
                        // blanks above get 6, 7 and 8; kept entries keep their own Index.
                        list[checked(list.Count - 1)].Index = list.Count;
                        checked
                        {
                            slot++;
                        }
                    }

                    // The rebuilt list replaces the field, so a list reference read earlier no
                    // longer matches the property.
                    _adrEntries = list;
                }

                return _adrEntries;
            }
            set
            {
                _adrEntries = value;
            }
        }

        public List<AdrFeldConfig> AdrUser
        {
            get
            {
                // Same compaction with four slots: six entries with two named become those two
                // plus blanks indexed 3 and 4.
                if (_adrUser.Count > 4)
                {
                    var list = new List<AdrFeldConfig>();
                    foreach (var item in _adrUser)
                    {
                        if (Operators.CompareString(item.Name, "", false) != 0)
                        {
                            list.Add(item);
                        }
                    }

                    var missingSlots = checked(4 - list.Count);
                    var slot = 1;
                    while (slot <= missingSlots)
                    {
                        list.Add(new AdrFeldConfig());
                        list[checked(list.Count - 1)].Index = list.Count;
                        checked
                        {
                            slot++;
                        }
                    }

                    _adrUser = list;
                }

                return _adrUser;
            }
            set
            {
                _adrUser = value;
            }
        }

        /// <summary>
        /// The six Check flags are plain stored values that default to false.
        /// </summary>
        public bool SalutionCheck
        {
            get
            {
                return _SalutionCheck;
            }
            set
            {
                _SalutionCheck = value;
            }
        }

        public bool JobTitleCheck
        {
            get
            {
                return _JobTitleCheck;
            }
            set
            {
                _JobTitleCheck = value;
            }
        }

        public bool ProfessionCheck
        {
            get
            {
                return _ProfessionCheck;
            }
            set
            {
                _ProfessionCheck = value;
            }
        }

        public bool TitlePredicateCheck
        {
            get
            {
                return _TitlePredicateCheck;
            }
            set
            {
                _TitlePredicateCheck = value;
            }
        }

        public bool TitleAcademicCheck
        {
            get
            {
                return _TitleAcademicCheck;
            }
            set
            {
                _TitleAcademicCheck = value;
            }
        }

        public bool SuffixCheck
        {
            get
            {
                return _SuffixCheck;
            }
            set
            {
                _SuffixCheck = value;
            }
        }

        /// <summary>
        /// One configurable field with its label Name, a Check flag and a position Index; a new
        /// instance has a null Name, false and 0.
        /// </summary>
        public class AdrFeldConfig
        {
            private string _Name;

            private bool _Check;

            private int _Index;

            public AdrFeldConfig()
            {
            }

            public string Name
            {
                get
                {
                    return _Name;
                }
                set
                {
                    _Name = value;
                }
            }

            public bool Check
            {
                get
                {
                    return _Check;
                }
                set
                {
                    _Check = value;
                }
            }

            public int Index
            {
                get
                {
                    return _Index;
                }
                set
                {
                    _Index = value;
                }
            }

            /// <summary>The field's label (its name).</summary>
            public string Text => Name;
        }
    }
}
