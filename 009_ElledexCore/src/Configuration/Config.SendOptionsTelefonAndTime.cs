/*
 * Holds four small settings groups nested in Config: the Verteiler display flags, the send options
 * for activity and contact changes, the phone number settings and the time settings. It also
 * declares the fields behind ProcessStartConfig's FilePath, Arguments and Caption. Every property
 * reads and writes a private field with no checks. Defaults come from field defaults, one field
 * initializer and two constructors, which set SendContactChange to Ask and Klammern to true
 * through their setters. No setter touches another field, so the order in which properties are
 * assigned does not matter.
 */
using System.Xml.Serialization;
using Elledex.Enums;
using PostSharp.Patterns.Diagnostics;

namespace Elledex.Core.Configuration
{
    public partial class Config
    {
        public partial class DisplayOptionsConfig
        {
            /// <summary>
            /// ShowVerteilerIntern and ShowVerteilerExtern are independent, so both, either or
            /// neither may be on.
            /// </summary>
            public bool ShowVerteilerIntern
            {
                get
                {
                    return this._ShowVerteilerIntern;
                }

                set
                {
                    this._ShowVerteilerIntern = value;
                }
            }

            public bool ShowVerteilerExtern
            {
                get
                {
                    return this._ShowVerteilerExtern;
                }

                set
                {
                    this._ShowVerteilerExtern = value;
                }
            }
        }

        [LogThis]
        public class SendOptionsConfig
        {
            /// <summary>
            /// SendVorgangChange and SendContactChange both use this enum, so a new member becomes
            /// a valid choice for both settings.
            /// </summary>
            public enum SendVorgangChangeValues
            {
                /// <summary>
                /// Never is the zero member, so any field of this type that is never assigned reads
                /// as Never. Changing this number changes the implied default of SendVorgangChange.
                /// </summary>
                Never = 0,
                /// <summary>
                /// Always and Ask are pinned to 1 and 2, so a stored number keeps its meaning even
                /// if the members are reordered. A number outside 0 to 2 still casts into the enum
                /// without error and matches none of the three members.
                /// </summary>
                Always = 1,
                Ask = 2
            }
            private int _DeferredDeliveryTime;
            /// <summary>
            /// Every bool field of this class has no initializer, and the constructor leaves it
            /// alone, so a new SendOptionsConfig starts with all of these flags false.
            /// </summary>
            private bool _SendVorgangNew;
            private bool _SendVorgangComplete;
            private bool _SendVorgangCompleteDeadLineCompositor;
            private SendVorgangChangeValues _SendVorgangChange;
            private bool _DeleteAfterSubmit;

            private SendVorgangChangeValues _SendContactChange;
            private bool _SendOnlyContactADRChanges;

            /// <summary>
            /// Only SendContactChange gets an explicit start value here. SendVorgangChange is not
            /// assigned, so a new instance starts with Never for process changes but Ask for
            /// contact changes.
            /// </summary>
            public SendOptionsConfig()
            {
                // This assignment goes through the property, which writes _SendContactChange. Any
                // later assignment to SendContactChange replaces this Ask.
                this.SendContactChange = SendVorgangChangeValues.Ask;
            }
            /// <summary>
            /// Starts at 0 when never set. The setter stores any int, negative values included,
            /// unchanged.
            /// </summary>
            public int DeferredDeliveryTime
            {
                get
                {
                    return this._DeferredDeliveryTime;
                }

                set
                {
                    this._DeferredDeliveryTime = value;
                }
            }

            public bool SendVorgangNew
            {
                get
                {
                    return this._SendVorgangNew;
                }

                set
                {
                    this._SendVorgangNew = value;
                }
            }

            public bool SendVorgangComplete
            {
                get
                {
                    return this._SendVorgangComplete;
                }

                set
                {
                    this._SendVorgangComplete = value;
                }
            }

            /// <summary>
            /// This flag is stored apart from SendVorgangComplete. Setting one does not change the
            /// other, so both can be true at once.
            /// </summary>
            public bool SendVorgangCompleteDeadLineCompositor
            {
                get
                {
                    return this._SendVorgangCompleteDeadLineCompositor;
                }

                set
                {
                    this._SendVorgangCompleteDeadLineCompositor = value;
                }
            }

            public SendVorgangChangeValues SendVorgangChange
            {
                get
                {
                    return this._SendVorgangChange;
                }

                set
                {
                    this._SendVorgangChange = value;
                }
            }

            public bool DeleteAfterSubmit
            {
                get
                {
                    return this._DeleteAfterSubmit;
                }

                set
                {
                    this._DeleteAfterSubmit = value;
                }
            }

            public SendVorgangChangeValues SendContactChange
            {
                get
                {
                    return this._SendContactChange;
                }

                set
                {
                    this._SendContactChange = value;
                }
            }

            /// <summary>
            /// SendOnlyContactADRChanges and SendContactChange are stored independently. This flag
            /// can be true while SendContactChange is Never, and nothing here reconciles the two.
            /// </summary>
            public bool SendOnlyContactADRChanges
            {
                get
                {
                    return this._SendOnlyContactADRChanges;
                }

                set
                {
                    this._SendOnlyContactADRChanges = value;
                }
            }
        }

        [LogThis]
        public class TelefonConfig
        {
            /// <summary>
            /// Vorwahl and VorwahlLand are free strings that nothing here checks or trims, so an
            /// empty string and null are kept apart.
            /// </summary>
            private string _Vorwahl;
            private string _VorwahlLand;
            private bool _Klammern;
            /// <summary>
            /// The explicit false matches the default that a bool field gets anyway, so a new
            /// TelefonConfig has UseWindowsDialingHelp off either way.
            /// </summary>
            private bool _UseWindowsDialingHelp = false;
            private bool _DeactivateNumberformating;

            /// <summary>
            /// Parentheses are on by default. The other flags start false, and Vorwahl and
            /// VorwahlLand start null until assigned.
            /// </summary>
            public TelefonConfig() {
                // This runs through the Klammern setter, and a later assignment of false switches
                // parentheses off again.
                this.Klammern = true;
            }
            public string Vorwahl
            {
                get
                {
                    return this._Vorwahl;
                }

                set
                {
                    this._Vorwahl = value;
                }
            }

            public string VorwahlLand
            {
                get
                {
                    return this._VorwahlLand;
                }

                set
                {
                    this._VorwahlLand = value;
                }
            }

            public bool Klammern
            {
                get
                {
                    return this._Klammern;
                }

                set
                {
                    this._Klammern = value;
                }
            }

            /// <summary>
            /// This flag is kept apart from Config.UseOutlookDialingHelp at the top level. Setting
            /// one leaves the other untouched, so both may be on.
            /// </summary>
            public bool UseWindowsDialingHelp
            {
                get
                {
                    return this._UseWindowsDialingHelp;
                }

                set
                {
                    this._UseWindowsDialingHelp = value;
                }
            }

            public bool DeactivateNumberformating
            {
                get
                {
                    return this._DeactivateNumberformating;
                }

                set
                {
                    this._DeactivateNumberformating = value;
                }
            }
        }

        [LogThis]
        public class ElledexTimeConfig
        {
            /// <summary>
            /// _TimerAuto and _UsePrivateCalender start false, since ElledexTimeConfig has no
            /// constructor that sets any of its fields.
            /// </summary>
            private bool _TimerAuto;
            private string _KSStandard;
            /// <summary>
            /// Starts at 0.0 when never set. The setter stores the value as given, with no scaling
            /// or range check.
            /// </summary>
            private double _MWST;
            private bool _UsePrivateCalender;
            public bool TimerAuto
            {
                get
                {
                    return this._TimerAuto;
                }

                set
                {
                    this._TimerAuto = value;
                }
            }

            /// <summary>
            /// Starts null when never set.
            /// </summary>
            public string KSStandard
            {
                get
                {
                    return this._KSStandard;
                }

                set
                {
                    this._KSStandard = value;
                }
            }

            public double MWST
            {
                get
                {
                    return this._MWST;
                }

                set
                {
                    this._MWST = value;
                }
            }

            public bool UsePrivateCalender
            {
                get
                {
                    return this._UsePrivateCalender;
                }

                set
                {
                    this._UsePrivateCalender = value;
                }
            }
        }

        [LogThis]
        public partial class ProcessStartConfig
        {
            /// <summary>
            /// These private fields back ProcessStartConfig's FilePath, Arguments and Caption, and
            /// they start null. Because they are private, ProcessStartExportConfig can reach them
            /// only through those properties, while its own ExportFolderPath has a separate field.
            /// </summary>
            private string _FilePath;

            private string _Arguments;

            private string _Caption;
        }
    }
}
