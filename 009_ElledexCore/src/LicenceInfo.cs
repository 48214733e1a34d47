/*
 * Reads the licence name and code from configuration, decodes the code's dash-separated segments
 * into a user count, an optional expiry date and per-module entitlements, and exposes the results
 * as read-only properties grouped for a property grid. GetLicenceInfo creates the instance, runs
 * Initialize and registers it with Common. Initialize has CheckLizenzCode decode the first two
 * segments and set the shared factor field; InitModule runs only if that check passes and divides
 * every later segment by factor. Check validates the decoded values at run time: trial handling,
 * expiry, the user count and the active users in the master database.
 */
using Elledex.Core.Items;
using Microsoft.VisualBasic;
using PostSharp.Patterns.Diagnostics;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;

namespace Elledex.Core
{
    /// <summary>
    /// All state is filled by the private decoding methods or by the trial branch of Check; callers
    /// only read it through the getters below.
    /// </summary>
    public sealed class LicenceInfo
    {
        private bool _isContactModule;
        private bool _modulPostbuch;
        private bool _modulImport;
        private int _modulResources;
        private bool _modulCategories;
        private int _modulSeminar;
        private int _modulTime;
        private bool _modulApi;
        private int _modulPhone;
        private DateTime? _licenceDate;
        private int _licenceUser;
        private int _licenceReadOnlyUser;
        private string _licenceName;
        private string _licenceCode;
        /// <summary>
        /// Summary line built by SetText and returned by ToString.
        /// </summary>
        private string _Text;
        private int _ContactModulTaskUser;


        /// <summary>
        /// Browsable(false) keeps the raw code and the summary text out of the property grid, while
        /// Category groups the remaining properties there.
        /// </summary>
        [Browsable(false)]
        [DisplayName("Lizenz Code")]
        public string LicenceCode
        {
            get { return _licenceCode; }
        }

        [Category("Allgemein")]
        [DisplayName("Lizenz Name")]
        public string LicenceName
        {
            get { return _licenceName; }
        }

        [Category("Allgemein")]
        [DisplayName("Lizenz User")]
        public int LicenceUser
        {
            get { return _licenceUser; }
        }

        [Category("Allgemein")]
        [DisplayName("Lizenz User (lesend)")]
        public int LicenceReadOnlyUser
        {
            get { return _licenceReadOnlyUser; }
        }

        [Category("Allgemein")]
        [DisplayName("Gültig bis")]
        public DateTime? LicenceDate
        {
            get { return _licenceDate; }
        }


        [Category("Elledex Contacts")]
        [DisplayName("Elledex Contacts")]
        public bool IsContactModule
        {
            get { return _isContactModule; }
        }

        [Category("Elledex Contacts")]
        [DisplayName("User Vorgänge")]
        public int ContactModulTaskUser
        {
            get { return _ContactModulTaskUser; }
        }

        [Category("Module")]
        [DisplayName("Modul Time")]
        public int ModulTime
        {
            get { return _modulTime; }
        }

        [Category("Module")]
        [DisplayName("Modul Ressourcen")]
        public int ModulResources
        {
            get { return _modulResources; }
        }

        [Category("Module")]
        [DisplayName("Modul Phone")]
        public int ModulPhone
        {
            get { return _modulPhone; }
        }

        [Category("Module")]
        [DisplayName("Modul Events")]
        public int ModulSeminar
        {
            get { return _modulSeminar; }
        }

        [Category("Module")]
        [DisplayName("Modul Categories")]
        public bool ModulCategories
        {
            get { return _modulCategories; }
        }

        [Category("Module")]
        [DisplayName("Modul Import")]
        public bool ModulImport
        {
            get { return _modulImport; }
        }

        [Category("Module")]
        [DisplayName("Modul Postbuch")]
        public bool ModulPostbuch
        {
            get { return _modulPostbuch; }
        }


        [Category("Module")]
        [DisplayName("Modul API")]
        public bool ModulAPI
        {
            get { return _modulApi; }
        }

        [Browsable(false)]
        public string Text
        {
            get { return _Text; }
        }

        /// <summary>
        /// Sums the character codes of the licence name, so "AB" gives 65 + 66 = 131;
        /// CheckLizenzCode divides the user segment by this sum, so the code only decodes for the
        /// name it was issued with.
        /// </summary>
        private long GetFactorLizenzName()
        {
            long GetFactorLizenzName_Res = default;
            GetFactorLizenzName_Res = 0L;
            foreach (var chr in LicenceName)
                GetFactorLizenzName_Res += Strings.Asc(chr);
            return GetFactorLizenzName_Res;
        }

        /// <summary>
        /// Module values are decoded only when the code check succeeds; SetText always runs, so an
        /// invalid code still yields the "ungültig" text.
        /// </summary>
        private void Initialize()
        {
            _licenceCode = Common.OIConfig.LizenzCodeV13;
            _licenceName = Common.OIConfig.LizenzName;
            if (CheckLizenzCode())
                InitModule();
            SetText();
        }

        private void SetText()
        {
            // LicenceUser is 0 whenever decoding failed, which selects the invalid text; otherwise
            // the result reads like "Lizenz: Name für 5 User", plus the expiry date when one was
            // decoded.
            if (LicenceUser > 0)
            {
                _Text = "Lizenz: {0} für {1} User".FormatWith(LicenceName, LicenceUser);

                if (LicenceDate != null)
                    _Text += " gültig bis {0}".FormatWith(LicenceDate.Value.ToShortDateString());
            }
            else
                _Text = "Lizenz: ist ungültig";
        }

        /// <summary>
        /// Returns true only when both name and code are present and the second segment decodes to
        /// a whole user count between 1 and 1000; it resets the user count and date first so a
        /// failed check leaves neither set from earlier.
        /// </summary>
        private bool CheckLizenzCode()
        {
            bool CheckLizenzCode_Res = default;
            try
            {
                bool isValid;
                isValid = LicenceName.IsNotEmptyOrWhiteSpace() && LicenceCode.IsNotEmptyOrWhiteSpace();

                _licenceUser = 0;
                _licenceDate = default;

                if (isValid == false)
                {
                    CheckLizenzCode_Res = isValid;
                    return CheckLizenzCode_Res;
                }

                {
                    // Segment 0 carries factor and the optional date, segment 1 the user count,
                    // and segments from index 2 onward the modules read by InitModule.
                    var withBlock = LicenceCode.Split("-");

                    // The last two characters of segment 0 give factor, which InitModule later
                    // reuses as a divisor; a factor of exactly 10 marks the contact module.
                    factor = (int)Math.Round(double.Parse(withBlock[0].Substring(withBlock[0].Length - 2)));
                    _isContactModule = factor == 10;

                    // Only a first segment longer than 10 characters holds a date; shorter ones
                    // mean no expiry date.
                    if (withBlock[0].Length > 10)
                    {
                        // Drops as many trailing characters as factor has digits, so a factor of
                        // 10 removes both digits, then adds a multiple of factor before converting
                        // the number with DateTime.FromBinary.
                        var licenceDate = long.Parse(withBlock[0].Substring(0, withBlock[0].Length - factor.ToString().Length));
                        licenceDate += 2406782406782406L * int.Parse(factor.ToString());
                        try
                        {
                            // A year outside 2000–2050 rejects the whole code, whereas a value
                            // that FromBinary cannot convert only clears the date and lets the
                            // check go on without an expiry.
                            _licenceDate = DateTime.FromBinary(licenceDate);
                            if (LicenceDate != null)
                            {
                                if (LicenceDate.Value.Year.IsBetween(2000, 2050) == false)
                                {
                                    _licenceDate = default;
                                    CheckLizenzCode_Res = false;
                                    return CheckLizenzCode_Res;
                                }
                            }
                        }
                        catch (Exception ex)
                        {
                            _licenceDate = default;
                        }
                    }
                    else
                        _licenceDate = default;

                    // The user count is accepted only when this quotient is a whole number; a
                    // result such as 3.5 leaves LicenceUser at 0, and the range test below then
                    // makes the code invalid.
                    double userValue = (double.Parse(withBlock[1]) / GetFactorLizenzName() / factor - 139542) / 2053;
                    if (userValue % 1d == 0d)
                        _licenceUser = (int)Math.Round(userValue);
                    if (LicenceUser.IsBetween(1, 1000) == false)
                    {
                        _licenceUser = 0;
                        isValid = false;
                    }
                }

                CheckLizenzCode_Res = isValid;
                return CheckLizenzCode_Res;
            }
            catch (Exception ex)
            {
                throw;
            }
        }

        /// <summary>
        /// Depends on factor having been set by CheckLizenzCode, so it must run after that method.
        /// Every module value is cleared first and then refilled from the code.
        /// </summary>
        private void InitModule()
        {
            try
            {
                _modulImport = false;
                _modulCategories = false;
                _modulPostbuch = false;
                _modulApi = false;
                _licenceReadOnlyUser = 0;
                _modulSeminar = 0;
                _modulTime = 0;
                _modulResources = 0;
                _modulPhone = 0;

                var withBlock1 = LicenceCode.Split("-");

#pragma warning disable IDE1006 // Naming Styles
                // Turns a segment quotient into a user count for one module: quotients of 1 to
                // 1000 are kept and anything else gives 0, so 3 stays 3 while 0.5 or 1200 become
                // 0.
                double CalculateUser(double value, ModuleFactor moduleFactor)
                {
                    double CalculateUser_Res;
                    var result = value / (int)moduleFactor;
                    if (result.IsBetween(1d, 1000d))
                        CalculateUser_Res = result;
                    else
                        CalculateUser_Res = 0d;
                    return CalculateUser_Res;
                }
#pragma warning restore IDE1006 // Naming Styles

                int floopIndex = -1;
                long userIndex;
                var loopTo = withBlock1.Length - 1;
                // The segment position alone selects the module, because floopIndex is derived
                // from i; a non-numeric segment is skipped without shifting the segments after it,
                // and segments past index 11 are ignored.
                for (int i = 2; i <= loopTo; i++)
                {
                    userIndex = 0L;
                    if (long.TryParse(withBlock1[i], out userIndex))
                    {
                        // Each segment is divided by factor before the module divisor is applied,
                        // so the same module value encodes differently for each factor.
                        var result = userIndex / (double)factor;
                        floopIndex = i - 2;
                        switch (floopIndex)
                        {
                            case 0:
                                {
                                    _modulTime = (int)Math.Round(CalculateUser(result, ModuleFactor.ElledexTime));
                                    break;
                                }

                            case 1:
                                {
                                    _modulSeminar = (int)Math.Round(CalculateUser(result, ModuleFactor.Seminar));
                                    break;
                                }

                            case 2:
                                {
                                    // Flag modules are switched on only when the quotient equals
                                    // the enum value exactly; any other number leaves them false.
                                    _modulCategories = result == (int)ModuleFactor.KategorieOrImport ? true : false;
                                    break;
                                }

                            case 3:
                                {
                                    // The task-user segment is read only for contact-module
                                    // licences; for any other licence this position has no effect.
                                    if (IsContactModule == false)
                                        break;
                                    {
                                        _ContactModulTaskUser = (int)Math.Round(CalculateUser(result, ModuleFactor.ContactModulTaskUser));
                                        break;
                                    }
                                }

                            case 4:
                                {
                                    _modulImport = result == (int)ModuleFactor.KategorieOrImport ? true : false;
                                    break;
                                }

                            case 5:
                                {
                                    _modulPostbuch = result == (int)ModuleFactor.Postbuch ? true : false;
                                    break;
                                }

                            case 6:
                                {
                                    _modulPhone = (int)Math.Round(CalculateUser(result, ModuleFactor.Phone));
                                    break;
                                }

                            case 7:
                                {
                                    _licenceReadOnlyUser = (int)Math.Round(CalculateUser(result, ModuleFactor.ReadOnlyUser));
                                    break;
                                }

                            case 8:
                                {
                                    _modulApi = result == (int)ModuleFactor.API ? true : false;
                                    break;
                                }

                            case 9:
                                {
                                    _modulResources = (int)Math.Round(CalculateUser(result, ModuleFactor.Resources));
                                    break;
                                }
                        }
                    }
                }

                // The contact module is marked available first and withdrawn only when the active
                // task users exceed the licensed number and the current user is one of them, so
                // users who are not task users keep access.
                if (IsContactModule)
                {
                    LicenceContactModuleAttribute.SetIsAvailable(IsContactModule);

                    var userTask = ContactModulTaskUser;

                    // If the master database or its user list is missing, the count is null,
                    // checkResult stays null and the module remains available.
                    var activeUserCount = Common.MDB?.Users?.Where(x => x.IsContactModulTaskUser)?.Count();
                    bool? checkResult;
                    checkResult = activeUserCount is null ? default(bool?) : userTask >= activeUserCount.GetValueOrDefault() ? true : false;

                    if (checkResult.HasValue && checkResult.GetValueOrDefault() == false)
                    {
                        var currentUserIsTaslUser = Common.MDB?.GetUserFromName(Common.Benutzer)?.IsContactModulTaskUser ?? false;
                        if (currentUserIsTaslUser && checkResult.HasValue)
                        {
                            LicenceContactModuleAttribute.SetIsAvailable(false);
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                throw;
            }
        }

        /// <summary>
        /// Returns the summary text built by SetText.
        /// </summary>
        public override string ToString()
        {
            string ToString_Res = default;
            try
            {
                ToString_Res = Text;
                return ToString_Res;
            }
            catch (Exception ex)
            {
                throw;
            }
        }


        /// <summary>
        /// Prüft, ob die Lizenz noch gültig ist.
        /// </summary>
        /// <param name="showError">Kennzeichnet, ob die Meldungsbox beim Fehler angezeigt werden soll</param>
        public bool Check(bool showError = true)
        {
            bool Check_Res = default;
            try
            {
                // An empty name or one containing "Testversion" is treated as a trial. With a
                // trial date available, it gets 5 users and every module enabled except Postbuch,
                // and is registered again with Common; otherwise the date is set to yesterday, so
                // the expiry test below fails.
                if (LicenceName.IsEmptyOrWhiteSpace() || LicenceName.ContainsEquivalenceTo("Testversion"))
                {
                    _licenceDate = OutlookHelper.OutlookController.GetOIDate();
                    if (LicenceDate != null)
                    {
                        Common.OIConfig.LizenzName = "Outlook Elledex Testversion";
                        _licenceUser = 5;
                        _modulImport = true;
                        _modulCategories = true;
                        _modulSeminar = 5;
                        _modulTime = 5;
                        _modulResources = 5;
                        _modulApi = true;
                        _modulPhone = 5;
                        SetText();
                        Common.SetLicenceInfo(this);
                    }
                    else
                        _licenceDate = DateAndTime.Today.Subtract(new TimeSpan(1, 0, 0, 0));
                }
                else if (LicenceCode.IsEmptyOrWhiteSpace())
                {
                    if (showError)
                        ControlExtension.ShowMsgBox("Es wurde kein Lizenzcode für Outlook Elledex Version 13 gefunden! Outlook Elledex wird beendet.");
                    Check_Res = false;
                    return Check_Res;
                }
                // Dates before 2007 and a missing date skip the expiry test; a date earlier than
                // today ends the check with false.
                if (LicenceDate != null && LicenceDate.Value.Year >= 2007)
                {
                    if (DateTime.Compare(DateAndTime.Today, LicenceDate.Value) > 0)
                    {
                        if (showError)
                            ControlExtension.ShowMsgBox("Der Lizenzcode von Outlook Elledex ist abgelaufen! Outlook Elledex wird beendet.");
                        Check_Res = false;
                        return Check_Res;
                    }
                    else
                    {
                        // Warns when the licence runs out within the next 0 to 4 days, but still
                        // lets the check pass.
                        var day = LicenceDate.Value.Subtract(DateTime.Today).Days;
                        if (day >= 0 & day <= 4 && showError)
                            ControlExtension.ShowMsgBox("Ihre Lizenz wird am {0} auslaufen. Unter info@vendor-software.example können Sie einen neuen Lizenzcode anfordern!".FormatWith(LicenceDate.Value.ToShortDateString()));
                    }
                }
                // A user count of 0 means decoding failed, so the licence is rejected here even
                // when the date was valid.
                if (LicenceUser == 0)
                {
                    if (showError)
                        ControlExtension.ShowMsgBox("Der Lizenzcode von Outlook Elledex ist nicht gültig! Outlook Elledex wird beendet.");
                    Check_Res = false;
                    return Check_Res;
                }
                // A missing master database is a failure too, not a skipped test, so the check can
                // only pass once that database is loaded.
                if (Common.MDB != null)
                {
                    if (Common.MDB.GetActiveUserCount() > LicenceUser)
                    {
                        if (showError)
                            ControlExtension.ShowMsgBox("Die Anzahl der eingetragenen aktiven Benutzer in der Stammdatenbank ({0} Benutzer) stimmt nicht mit der aktuellen Lizenz überein ({1} Benutzer)! Outlook Elledex wird beendet.".FormatWith(Common.MDB.GetActiveUserCount(), LicenceUser));
                        Check_Res = false;
                        return Check_Res;
                    }
                }
                else
                {
                    if (showError)
                        ControlExtension.ShowMsgBox("Es gab ein Problem beim Lesen der Stammdatenbank! Outlook Elledex wird beendet!");
                    Check_Res = false;
                    return Check_Res;
                }
                Check_Res = true;
                return Check_Res;
            }
            catch (Exception ex)
            {
                if (showError)
                    ControlExtension.ShowMsgBox("Der Lizenzcode ist ungültig! Eventuell verwenden Sie noch einen Lizenzcode für eine frühere Version von Outlook Elledex.");
                ex.Save();
                Check_Res = false;
            }

            return Check_Res;
        }

        /// <summary>
        /// Errors from Initialize are shown but not rethrown, so the caller always receives an
        /// instance, and it is registered with Common even when decoding stopped partway.
        /// </summary>
        public static LicenceInfo GetLicenceInfo()
        {
            LicenceInfo GetLicenceInfo_Res = default;
            try
            {
                var li = new LicenceInfo();
                try
                {
                    li.Initialize();
                }
                catch (Exception ex)
                {
                    ex.Show();
                }

                Common.SetLicenceInfo(li);
                GetLicenceInfo_Res = li;
                return GetLicenceInfo_Res;
            }
            catch (Exception ex)
            {
                throw;
            }
        }


        /// <summary>
        /// Divisors applied to each module segment after it is divided by factor; counts must land
        /// between 1 and 1000 and flags must match the value exactly.
        /// </summary>
        private enum ModuleFactor 
        {
            Resources = 9887,
            ReadOnlyUser = 9901,
            Phone = 9907,
            ElledexTime = 9929,
            Seminar = 9931,
            KategorieOrImport = 9941,
            ContactModulTaskUser = 9949,
            API = 9967,
            Postbuch = 9973
        }

        /// <summary>
        /// Set only by CheckLizenzCode and read by InitModule, so it holds a usable value only
        /// after a code has been decoded.
        /// </summary>
        protected int factor;
    }
    
}
