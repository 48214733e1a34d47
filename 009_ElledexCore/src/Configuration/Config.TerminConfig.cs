/*
 * Holds nine boolean flags and one string setting as plain stored values. No property validates,
 * converts or depends on another, so callers may set them in any order and read back exactly what
 * they wrote.
 */
using PostSharp.Patterns.Diagnostics;

namespace Elledex.Core.Configuration;

public partial class Config
{
    public class TerminConfig
    {
        private bool _AsMeeting;

        private bool _GroupCalender;

        private bool _AskForFolder;

        private bool _SubCalender;

        private bool _AddEMail;

        private bool _AddVerteilerIntern;

        private bool _AddVerteilerExtern;

        private bool _TaAsMeeting;

        private string _TerminImportKategorie;

        private bool _CopyActivityCategoriesToAppontment;

        /// <summary>
        /// The constructor sets nothing, so every flag starts false and TerminImportKategorie
        /// starts null until it is assigned.
        /// </summary>
        public TerminConfig()
        {
        }
        /// <summary>
        /// AsMeeting and TaAsMeeting are separate flags; setting one leaves the other as it was.
        /// </summary>
        public bool AsMeeting
        {
            get
            {
                return _AsMeeting;
            }
            set
            {
                _AsMeeting = value;
            }
        }

        /// <summary>
        /// GroupCalender and SubCalender are independent; both may be true at the same time.
        /// </summary>
        public bool GroupCalender
        {
            get
            {
                return _GroupCalender;
            }
            set
            {
                _GroupCalender = value;
            }
        }

        public bool AskForFolder
        {
            get
            {
                return _AskForFolder;
            }
            set
            {
                _AskForFolder = value;
            }
        }

        public bool SubCalender
        {
            get
            {
                return _SubCalender;
            }
            set
            {
                _SubCalender = value;
            }
        }

        /// <summary>
        /// AddEMail, AddVerteilerIntern and AddVerteilerExtern are independent, so any combination
        /// of them can be set.
        /// </summary>
        public bool AddEMail
        {
            get
            {
                return _AddEMail;
            }
            set
            {
                _AddEMail = value;
            }
        }

        public bool AddVerteilerIntern
        {
            get
            {
                return _AddVerteilerIntern;
            }
            set
            {
                _AddVerteilerIntern = value;
            }
        }

        public bool AddVerteilerExtern
        {
            get
            {
                return _AddVerteilerExtern;
            }
            set
            {
                _AddVerteilerExtern = value;
            }
        }

        public bool TaAsMeeting
        {
            get
            {
                return _TaAsMeeting;
            }
            set
            {
                _TaAsMeeting = value;
            }
        }
        /// <summary>
        /// Stored exactly as given: null, empty or whitespace values are kept as they are, so
        /// readers must allow for null.
        /// </summary>
        public string TerminImportKategorie
        {
            get
            {
                return _TerminImportKategorie;
            }
            set
            {
                _TerminImportKategorie = value;
            }
        }

        /// <summary>
        /// Setting this flag has no side effects and changes no other setting in this class.
        /// </summary>
        public bool CopyActivityCategoriesToAppontment
        {
            get
            {
                return _CopyActivityCategoriesToAppontment;
            }
            set
            {
                _CopyActivityCategoriesToAppontment = value;
            }
        }

    }
}
