/*
 * Loads Active Directory user accounts over LDAP into a bindable list of ADUser records. It reads
 * either every person/user object under the domain root or the direct members of one named group.
 * Each load first passes through CheckLogin, which can show a credentials dialog and then
 * test-binds to the domain. The same root DirectoryEntry is reused for the user search, for the
 * per-user scan of all groups and finally for Close. For each user, attributes are copied one at a
 * time with failures swallowed, then group names matching a prefix pattern are turned into extra
 * property values through reflection. SetAdUserShortSign later gives users flagged Added distinct
 * short signs, and a static event reports a running count while users are read.
 */
using PGK.Extensions;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.DirectoryServices;
using System.Linq;
using System.Reflection;
using System.Runtime.CompilerServices;
using System.Text;
using System.Text.RegularExpressions;
using System.Windows.Forms;

namespace Elledex.Forms
{

    /// <summary>
    /// The loaded list is per instance, while the search limit, the count to read and the progress
    /// event are static and shared by every instance and every call.
    /// </summary>
    [Serializable]
    public class ActiveDirectory
    {
        /// <summary>
        /// LDAP attribute names used as keys into the property collections of search results and
        /// directory entries; "l" is the locality (city) attribute.
        /// </summary>
        private const string City = "l";
        private const string Comment = "description";
        private const string Company = "company";
        private const string Department = "department";
        private const string EMail = "mail";
        /// <summary>
        /// Multi-valued attribute: every value is appended to EMail on its own line rather than
        /// only the first one being read.
        /// </summary>
        private const string EMail2 = "proxyAddresses";
        private const string Fax = "facsimileTelephoneNumber";
        private const string Name = "name";
        private const string Givenname = "givenname";
        private const string Surname = "sn";
        private const string PLZ = "postalcode";
        private const string Street = "streetAddress";
        private const string TelephoneNumber = "telephonenumber";
        private const string Mobile = "mobile";
        private const string Accountname = "samaccountname";
        private const string Displayname = "displayname";
        private const string ShortSign = "initials";
        private const string Position = "title";
        private const string OILocation = "physicalDeliveryOfficeName";
        /// <summary>
        /// Written by AddUserFromGroupToList from the group's member count before its members are
        /// read; the all-users search path never sets it, so it keeps the value from the last group
        /// read.
        /// </summary>
        private static int _ADUserCountToRead;
        private BindingList<ADUser> _ADUserList;
        /// <summary>
        /// Zero means no limit: neither PageSize nor SizeLimit is set and the early break in
        /// GetADUserList never fires.
        /// </summary>
        private static int _ADUserSearchLimit;
        private static object firsttime;

        /// <summary>
        /// Runs once per process before first use, so every instance starts with a search limit of
        /// 2000 unless a caller changes the static value.
        /// </summary>
        static ActiveDirectory() { ADUserSearchLimit = 2000; firsttime = false; }
        /// <summary>
        /// Starts with an empty list so a data binding made before the first load sees a non-null
        /// source.
        /// </summary>
        public ActiveDirectory() { ADUserList = new BindingList<ADUser>(); }

        /// <summary>
        /// Static, so a progress handler can read it together with the indices raised through
        /// ADUserCurrentCount to show how far a group read has progressed.
        /// </summary>
        public static int ADUserCountToRead
        {
            get
            {
                return _ADUserCountToRead;
            }
            set
            {
                _ADUserCountToRead = value;
            }
        }

        /// <summary>
        /// Raised with a 1-based running index: once per search result in the all-users path,
        /// including results later dropped for ending in "$", and once per member in the group
        /// path. Being static, handlers receive events from every instance.
        /// </summary>
        public static event ADUserCurrentCountEventHandler ADUserCurrentCount;

        /// <summary>
        /// GetADUserList assigns a fresh list at its start, so code holding the previous list
        /// instance keeps the old contents and must rebind to this property.
        /// </summary>
        public BindingList<ADUser> ADUserList
        {
            get
            {
                return _ADUserList;
            }
            set
            {
                _ADUserList = value;
            }
        }

        /// <summary>
        /// Applied to both PageSize and SizeLimit of the all-users search, so it caps the number of
        /// results the server returns as well as the page size.
        /// </summary>
        public static int ADUserSearchLimit
        {
            get
            {
                return _ADUserSearchLimit;
            }
            set
            {
                _ADUserSearchLimit = value;
            }
        }

        /// <summary>
        /// With groupName null or empty it reads all person/user objects; otherwise it reads only
        /// that group's members. Credentials are passed by ref because CheckLogin can replace them
        /// with the values entered in the dialog, and the caller gets those back. Errors not caught
        /// per attribute end the load with a message box and leave whatever was added so far in
        /// ADUserList.
        /// </summary>
        public void GetADUserList(ref System.Net.NetworkCredential credentials, string groupName = null)
        {
            try
            {
                // Reset before the login check, so a cancelled dialog or failed bind leaves an
                // empty list instead of the previous results.
                ADUserList = new BindingList<ADUser>();
                // CheckLogin is called with showlogin at its default, so the credentials dialog
                // appears on every load.
                if (CheckLogin(ref credentials))
                {
                    var rootAD = new DirectoryEntry(string.Format("LDAP://{0}", credentials.Domain), credentials.UserName, credentials.Password);
                    using (var searcher = new DirectorySearcher(rootAD))
                    {
                        if (!string.IsNullOrEmpty(groupName))
                        {
                            // On an unknown group the user sees a message and the list stays
                            // empty; the early return below skips the all-users search in both
                            // cases.
                            if (CheckIfGroupExists(groupName, rootAD))
                            {
                                // A property cannot be passed by ref in C#, so the list goes
                                // through a local and is assigned back after the members are
                                // added.
                                var userList = ADUserList;
                                AddUserFromGroupToList(ref userList, groupName, rootAD);
                                ADUserList = userList;
                            }
                            else
                            {
                                Interaction.MsgBox("Die angegebene Gruppe {0} existiert nicht. Bitte prüfen Sie Ihre Eingabe".FormatWith(groupName));
                            }
                            rootAD.Close();
                            return;
                        }

                        // Both classes must be present; in the Active Directory schema computer
                        // accounts also carry both, which is why names ending in "$" are dropped
                        // further down.
                        searcher.Filter = "(&(objectClass=Person)(objectClass=User))";
                        // With a limit of 0 both settings keep their DirectorySearcher defaults.
                        if (ADUserSearchLimit != 0)
                        {
                            searcher.PageSize = ADUserSearchLimit;
                            searcher.SizeLimit = ADUserSearchLimit;
                        }

                        // Counts every result handled, including ones not added to the list, and
                        // drives the progress event.
                        int index = 0;
                        foreach (SearchResult props in searcher.FindAll())
                        {
                            var user = new ADUser();
                            try
                            {
                                // Each attribute is read in its own try block: indexing [0] on an
                                // attribute the object lacks throws, the exception is cleared, and
                                // the field stays null while the remaining attributes are still
                                // read.
                                user.City = Conversions.ToString(props.Properties["l"][0]);
                            }
                            catch (Exception ex)
                            {
                                ProjectData.SetProjectError(ex);
                                ProjectData.ClearProjectError();
                            }

                            try
                            {
                                // All description values are concatenated, each followed by a
                                // blank line; e.g. two values "A" and "B" give
                                // "A\r\n\r\nB\r\n\r\n".
                                foreach (object value in props.Properties[Comment])
                                {
                                    user.Comment = user.Comment + (value as string) + "\r\n\r\n";
                                }
                            }
                            catch (Exception ex)
                            {
                                ProjectData.SetProjectError(ex);
                                ProjectData.ClearProjectError();
                            }

                            try
                            {
                                user.Company = Conversions.ToString(props.Properties[Company][0]);
                            }
                            catch (Exception ex)
                            {
                                ProjectData.SetProjectError(ex);
                                ProjectData.ClearProjectError();
                            }

                            try
                            {
                                user.Department = Conversions.ToString(props.Properties[Department][0]);
                            }
                            catch (Exception ex)
                            {
                                ProjectData.SetProjectError(ex);
                                ProjectData.ClearProjectError();
                            }

                            try
                            {
                                user.EMail = Conversions.ToString(props.Properties[EMail][0]);
                            }
                            catch (Exception ex)
                            {
                                ProjectData.SetProjectError(ex);
                                ProjectData.ClearProjectError();
                            }
                            try
                            {
                                // Every proxyAddresses value is appended after the mail value,
                                // each followed by a line break; the group path instead reads them
                                // only when mail is blank.
                                foreach (object value in props.Properties[EMail2])
                                {
                                    user.EMail = user.EMail + (value as string) + "\r\n";
                                }
                            }
                            catch (Exception ex)
                            {
                                ProjectData.SetProjectError(ex);
                                ProjectData.ClearProjectError();
                            }

                            try
                            {
                                user.Fax = Conversions.ToString(props.Properties[Fax][0]);
                            }
                            catch (Exception ex)
                            {
                                ProjectData.SetProjectError(ex);
                                ProjectData.ClearProjectError();
                            }

                            try
                            {
                                user.Name = Conversions.ToString(props.Properties[Name][0]);
                            }
                            catch (Exception ex)
                            {
                                ProjectData.SetProjectError(ex);
                                ProjectData.ClearProjectError();
                            }

                            try
                            {
                                user.Givenname = Conversions.ToString(props.Properties[Givenname][0]);
                            }
                            catch (Exception ex)
                            {
                                ProjectData.SetProjectError(ex);
                                ProjectData.ClearProjectError();
                            }

                            try
                            {
                                user.Surname = Conversions.ToString(props.Properties[Surname][0]);
                            }
                            catch (Exception ex)
                            {
                                ProjectData.SetProjectError(ex);
                                ProjectData.ClearProjectError();
                            }

                            try
                            {
                                user.PLZ = Conversions.ToString(props.Properties[PLZ][0]);
                            }
                            catch (Exception ex)
                            {
                                ProjectData.SetProjectError(ex);
                                ProjectData.ClearProjectError();
                            }

                            try
                            {
                                user.Position = Conversions.ToString(props.Properties[Position][0]);
                            }
                            catch (Exception ex)
                            {
                                ProjectData.SetProjectError(ex);
                                ProjectData.ClearProjectError();
                            }

                            try
                            {
                                user.Street = Conversions.ToString(props.Properties[Street][0]);
                            }
                            catch (Exception ex)
                            {
                                ProjectData.SetProjectError(ex);
                                ProjectData.ClearProjectError();
                            }

                            try
                            {
                                user.Telephone = Conversions.ToString(props.Properties[TelephoneNumber][0]);
                            }
                            catch (Exception ex)
                            {
                                ProjectData.SetProjectError(ex);
                                ProjectData.ClearProjectError();
                            }

                            try
                            {
                                user.Mobil = Conversions.ToString(props.Properties[Mobile][0]);
                            }
                            catch (Exception ex)
                            {
                                ProjectData.SetProjectError(ex);
                                ProjectData.ClearProjectError();
                            }


                            try
                            {
                                user.AccountName = Conversions.ToString(props.Properties[Accountname][0]);
                            }
                            catch (Exception ex)
                            {
                                ProjectData.SetProjectError(ex);
                                ProjectData.ClearProjectError();
                            }

                            // When displayname is present it also overwrites AccountName, so from
                            // here on AccountName holds the display name and the samaccountname
                            // survives only for objects without one. The "$" filter and the group
                            // membership match both see this value.
                            try
                            {
                                user.DisplayName = Conversions.ToString(props.Properties[Displayname][0]);
                                user.AccountName = user.DisplayName;
                            }
                            catch (Exception ex)
                            {
                                ProjectData.SetProjectError(ex);
                                ProjectData.ClearProjectError();
                            }

                            try
                            {
                                user.ShortSign = Conversions.ToString(props.Properties[ShortSign][0]);
                            }
                            catch (Exception ex)
                            {
                                ProjectData.SetProjectError(ex);
                                ProjectData.ClearProjectError();
                            }

                            try
                            {
                                user.OILocation = Conversions.ToString(props.Properties[OILocation][0]);
                            }
                            catch (Exception ex)
                            {
                                ProjectData.SetProjectError(ex);
                                ProjectData.ClearProjectError();
                            }

                            try
                            {
                                // When this lookup yields nothing, IDAD stays blank and the check
                                // below falls back to AccountName, so IDAD then holds the display
                                // name or the account name.
                                user.IDAD = Conversions.ToString(props.Properties["Guid"][0]);
                            }
                            catch (Exception ex)
                            {
                                ProjectData.SetProjectError(ex);
                                ProjectData.ClearProjectError();
                            }

                            if (string.IsNullOrWhiteSpace(user.IDAD))
                            {
                                user.IDAD = user.AccountName;
                            }

                            // A non-blank display name replaces the name attribute, which matters
                            // because group membership is also matched against Name.
                            if (Operators.CompareString(user.DisplayName, null, false) != 0 && !string.IsNullOrWhiteSpace(user.DisplayName))
                            {
                                user.Name = user.DisplayName;
                            }

                            // Each user triggers a full search over all groups under the root, so
                            // the work grows with users times groups. Groups must be collected
                            // before AddPropValuesViaGivenGroupNames, which reads ADGroups.
                            GetADUserGroups(ref rootAD, ref user);
                            AddPropValuesViaGivenGroupNames(ref user);

                            if (!user.AccountName.EndsWith("$"))
                                ADUserList.Add(user);
                            // The check runs after adding, so the loop stops only once the list
                            // holds more entries than the limit, and the progress event is not
                            // raised for the result that triggers the break.
                            if (ADUserSearchLimit != 0 && ADUserSearchLimit < ADUserList.Count)
                                break;
                            index = index + 1;
                            // Hier löst das Event ein
                            ADUserCurrentCount?.Invoke(index);
                        }
                    }

                    // The searcher is disposed by the using block; the root entry is closed
                    // separately here.
                    rootAD.Close();
                }
            }

            catch (Exception ex)
            {
                // Errors from the search itself, such as a failing FindAll, land here and are
                // shown to the user; users already added stay in ADUserList.
                ProjectData.SetProjectError(ex);
                Interaction.MsgBox(ex.Message);
                ProjectData.ClearProjectError();
            }
        }

        /// <summary>
        /// Convenience overload that logs in, showing the dialog, and then runs the group scan on a
        /// fresh root. Any failure is swallowed, leaving ADGroups as it was, and replaced
        /// credentials flow back to the caller through the ref argument.
        /// </summary>
        public static void GetADUserGroups(ref System.Net.NetworkCredential credentials, ref ADUser user)
        {
            try
            {
                if (CheckLogin(ref credentials))
                {
                    var rootAD = new DirectoryEntry(string.Format("LDAP://{0}", credentials.Domain), credentials.UserName, credentials.Password);
                    GetADUserGroups(ref rootAD, ref user);
                    rootAD.Close();
                }
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                ProjectData.ClearProjectError();
            }
        }

        /// <summary>
        /// Neither ref argument is reassigned here; ADUser is a class, so the group names appended
        /// to ADGroups are visible to the caller either way. Calling it twice for one user appends
        /// each matching group again.
        /// </summary>
        public static void GetADUserGroups(ref DirectoryEntry tmpRoot, ref ADUser user)
        {
            try
            {
                // Enumerates every group under the root and inspects its member values client-side
                // instead of querying the user's own memberships.
                using (var search = new DirectorySearcher(tmpRoot, "((objectClass=group))"))
                {
                    foreach (SearchResult res in search.FindAll())
                    {
                        // A failure while reading one group's members is caught here, so the scan
                        // continues with the next group.
                        try
                        {
                            ResultPropertyValueCollection grpMbr = res.Properties["member"];

                            foreach (var j in grpMbr)
                            {
                                var member = Conversions.ToString(j);

                                try
                                {
                                    // The member DN's first RDN (up to the first comma that no
                                    // backslash escapes), with "CN=" removed and "\," read as a
                                    // comma, is compared case-sensitively with AccountName or
                                    // Name. For example,
                                    // "CN=Max Muster,OU=Staff,DC=corp,DC=local" gives "Max
                                    // Muster". A member value without a comma makes Substring
                                    // throw, and the inner catch skips only that member. Only
                                    // direct "member" values are checked; membership through
                                    // nested groups is not followed.
                                    if (Operators.CompareString(user.AccountName, member.Substring(0, IndexOfUnescapedComma(member)).Replace("CN=", "").Replace("\\,", ","), false) == 0 ||
                                        Operators.CompareString(user.Name, member.Substring(0, IndexOfUnescapedComma(member)).Replace("CN=", "").Replace("\\,", ","), false) == 0)
                                    {
                                        // ADGroups starts null and C# string concatenation treats
                                        // null as empty, so the first match gives e.g. "Staff;"
                                        // and later matches extend it to "Staff;Sales;".
                                        user.ADGroups = user.ADGroups + res.Properties[Name][0].ToString() + ";";
                                    }
                                }
                                catch (Exception ex)
                                {
                                    ProjectData.SetProjectError(ex);
                                    ProjectData.ClearProjectError();
                                }
                            }
                        }

                        catch (Exception ex)
                        {
                            ProjectData.SetProjectError(ex);
                            ProjectData.ClearProjectError();
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                ProjectData.ClearProjectError();
            }
        }

        /// <summary>
        /// Reads the direct members of the named group through the ADSI Members method and builds
        /// an ADUser from each member entry. FindOne returns null when no group matches, so callers
        /// must check existence first, as GetADUserList does with the same escaped CN filter. No
        /// object-class or "$" check is applied here, so every member entry is added.
        /// </summary>
        private static void AddUserFromGroupToList(ref BindingList<ADUser> userList, string groupname, DirectoryEntry rootAD)
        {
            if (!string.IsNullOrWhiteSpace(groupname))
            {
                var search = new DirectorySearcher();
                search.SearchRoot = rootAD;
                // The group name is escaped before being placed in the filter, so characters such
                // as "(" or "*" are matched literally rather than changing the filter.
                search.Filter = "(&(ObjectClass=Group)(CN={0}))".FormatWith(EscapeLdapFilterValue(groupname));
                // Members returns the late-bound ADSI member collection; it is enumerated below
                // and its count is read by name through late binding.
                var members = search.FindOne().GetDirectoryEntry().Invoke("Members", null);
                // The event is raised before the increment, so the first member reports 1,
                // matching the all-users path.
                int index = 1;
                {
                    try
                    {
                        // A failure reading the count leaves ADUserCountToRead at its previous
                        // value and does not stop the member loop.
                        ADUserCountToRead = Conversions.ToInteger(NewLateBinding.LateGet(members, null, "count", new object[] { }, null, null, null));
                    }
                    catch (Exception ex)
                    {
                        ProjectData.SetProjectError(ex);
                        ProjectData.ClearProjectError();
                    }

                    foreach (object member in (System.Collections.IEnumerable)members)
                    {
                        // Each enumerated ADSI object is wrapped in a DirectoryEntry so its
                        // attributes can be read through Properties, as the search results are
                        // above.
                        var entry = new DirectoryEntry(RuntimeHelpers.GetObjectValue(member));
                        var user = new ADUser();
                        try
                        {
                            user.City = Conversions.ToString(entry.Properties["l"][0]);
                        }
                        catch (Exception ex)
                        {
                            ProjectData.SetProjectError(ex);
                            ProjectData.ClearProjectError();
                        }

                        try
                        {
                            foreach (object value in entry.Properties[Comment])
                            {
                                user.Comment = user.Comment + (value as string) + "\r\n\r\n";
                            }
                        }
                        catch (Exception ex)
                        {
                            ProjectData.SetProjectError(ex);
                            ProjectData.ClearProjectError();
                        }

                        try
                        {
                            user.Company = Conversions.ToString(entry.Properties[Company][0]);
                        }
                        catch (Exception ex)
                        {
                            ProjectData.SetProjectError(ex);
                            ProjectData.ClearProjectError();
                        }

                        try
                        {
                            user.Department = Conversions.ToString(entry.Properties[Department][0]);
                        }
                        catch (Exception ex)
                        {
                            ProjectData.SetProjectError(ex);
                            ProjectData.ClearProjectError();
                        }

                        try
                        {
                            // proxyAddresses values are read only when the mail value is blank;
                            // otherwise EMail holds just the mail attribute, unlike the all-users
                            // path.
                            user.EMail = Conversions.ToString(entry.Properties[EMail][0]);
                            if (string.IsNullOrWhiteSpace(user.EMail))
                            {
                                foreach (object value in entry.Properties[EMail2])
                                {
                                    user.EMail = user.EMail + (value as string) + "\r\n";
                                }
                            }
                        }
                        catch (Exception ex)
                        {
                            ProjectData.SetProjectError(ex);
                            ProjectData.ClearProjectError();
                        }

                        try
                        {
                            user.Fax = Conversions.ToString(entry.Properties[Fax][0]);
                        }
                        catch (Exception ex)
                        {
                            ProjectData.SetProjectError(ex);
                            ProjectData.ClearProjectError();
                        }

                        try
                        {
                            user.Name = Conversions.ToString(entry.Properties[Name][0]);
                        }
                        catch (Exception ex)
                        {
                            ProjectData.SetProjectError(ex);
                            ProjectData.ClearProjectError();
                        }

                        try
                        {
                            user.Givenname = Conversions.ToString(entry.Properties[Givenname][0]);
                        }
                        catch (Exception ex)
                        {
                            ProjectData.SetProjectError(ex);
                            ProjectData.ClearProjectError();
                        }

                        try
                        {
                            user.Surname = Conversions.ToString(entry.Properties[Surname][0]);
                        }
                        catch (Exception ex)
                        {
                            ProjectData.SetProjectError(ex);
                            ProjectData.ClearProjectError();
                        }

                        try
                        {
                            user.PLZ = Conversions.ToString(entry.Properties[PLZ][0]);
                        }
                        catch (Exception ex)
                        {
                            ProjectData.SetProjectError(ex);
                            ProjectData.ClearProjectError();
                        }

                        try
                        {
                            user.Street = Conversions.ToString(entry.Properties[Street][0]);
                        }
                        catch (Exception ex)
                        {
                            ProjectData.SetProjectError(ex);
                            ProjectData.ClearProjectError();
                        }

                        try
                        {
                            user.Telephone = Conversions.ToString(entry.Properties[TelephoneNumber][0]);
                        }
                        catch (Exception ex)
                        {
                            ProjectData.SetProjectError(ex);
                            ProjectData.ClearProjectError();
                        }

                        try
                        {
                            user.Mobil = Conversions.ToString(entry.Properties[Mobile][0]);
                        }
                        catch (Exception ex)
                        {
                            ProjectData.SetProjectError(ex);
                            ProjectData.ClearProjectError();
                        }

                        try
                        {
                            // On this path AccountName keeps the samaccountname; it is not
                            // overwritten by the display name as in the search path.
                            user.AccountName = Conversions.ToString(entry.Properties[Accountname][0]);
                        }
                        catch (Exception ex)
                        {
                            ProjectData.SetProjectError(ex);
                            ProjectData.ClearProjectError();
                        }

                        try
                        {
                            user.DisplayName = Conversions.ToString(entry.Properties[Displayname][0]);
                        }
                        catch (Exception ex)
                        {
                            ProjectData.SetProjectError(ex);
                            ProjectData.ClearProjectError();
                        }

                        try
                        {
                            user.ShortSign = Conversions.ToString(entry.Properties[ShortSign][0]);
                        }
                        catch (Exception ex)
                        {
                            ProjectData.SetProjectError(ex);
                            ProjectData.ClearProjectError();
                        }

                        try
                        {
                            user.OILocation = Conversions.ToString(entry.Properties[OILocation][0]);
                        }
                        catch (Exception ex)
                        {
                            ProjectData.SetProjectError(ex);
                            ProjectData.ClearProjectError();
                        }

                        // IDAD always comes from the entry's GUID here, so there is no AccountName
                        // fallback on this path.
                        user.IDAD = entry.Guid.ToString();
                        if (Operators.CompareString(user.DisplayName, null, false) != 0 && !string.IsNullOrWhiteSpace(user.DisplayName))
                        {
                            user.Name = user.DisplayName;
                        }

                        // Same per-user scan of all groups as in the search path, reusing the
                        // caller's root entry.
                        GetADUserGroups(ref rootAD, ref user);
                        AddPropValuesViaGivenGroupNames(ref user);
                        userList.Add(user);
                        // Hier löst das Event ein                                
                        ADUserCurrentCount?.Invoke(index);
                        index = index + 1;
                    }
                }
            }
        }

        /// <summary>
        /// Turns group names of the form prefix_Property-Value into property values on the user.
        /// With ADGroups null, Split throws, the outer catch swallows it and the user is left
        /// unchanged; a failure on one group skips only that group.
        /// </summary>
        private static void AddPropValuesViaGivenGroupNames(ref ADUser user)
        {
            try
            {
                // Empty entries are removed, so the trailing ";" that every appended group name
                // carries produces no empty item.
                var groupsWithValues = user.ADGroups.Split(new[] { ";" }, StringSplitOptions.RemoveEmptyEntries);
                foreach (var group in groupsWithValues)
                {
                    try
                    {
                        // A group such as "glb_app_OI_Department-Sales" or
                        // "Elledex_Position-Leitung" yields the name "Department" and the value
                        // "Sales". \w+ stops at the first hyphen and val takes the rest. The
                        // pattern is not anchored, so it can match anywhere in the group name.
                        var match = Regex.Match(group, @"(glb_app_OI|(i|I)nfodesk)_(?'name'\w+)-(?'val'.+)");
                        if (match.Success)
                        {
                            {
                                var groupname = match.Groups["name"].Value;
                                var val = match.Groups["val"].Value;
                                if (groupname != null && !string.IsNullOrWhiteSpace(groupname) && val != null && !string.IsNullOrWhiteSpace(val))
                                {
                                    // Matching against ADUser's public property names ignores
                                    // case, so "department" in a group name fills Department.
                                    // IDAD, ADGroups and AccountName are never set this way. A
                                    // name matching the bool property Added makes SetValue throw,
                                    // and the per-group catch skips it.
                                    var properties = typeof(ADUser).GetProperties();
                                    foreach (var prop in properties)
                                    {
                                        if (Operators.CompareString(prop.Name.ToLower(), groupname.ToLower(), false) == 0 &&
                                           Operators.CompareString(prop.Name, "IDAD", false) != 0 &&
                                           Operators.CompareString(prop.Name, "ADGroups", false) != 0 &&
                                           Operators.CompareString(prop.Name, "AccountName", false) != 0)
                                        {
                                            // An existing value is kept and the new one appended
                                            // after ";": Department "IT" plus the group value
                                            // "Sales" gives "IT;Sales", and several such groups
                                            // accumulate in the order they appear in ADGroups.
                                            var oldVal = RuntimeHelpers.GetObjectValue(prop.GetValue(user, null));
                                            if (oldVal != null)
                                            {
                                                val = Conversions.ToString(Operators.AddObject(Operators.AddObject(oldVal, ";"), val));
                                            }
                                            prop.SetValue(user, val, null);
                                        }
                                    }
                                }
                            }
                        }
                    }
                    catch (Exception ex)
                    {
                        ProjectData.SetProjectError(ex);
                        ProjectData.ClearProjectError();
                    }
                }
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                ProjectData.ClearProjectError();
            }
        }

        /// <summary>
        /// Returns true when at least one group has exactly this escaped cn under the given root.
        /// Search errors are not caught here and propagate to the caller.
        /// </summary>
        public bool CheckIfGroupExists(string groupName, DirectoryEntry root)
        {
            bool CheckIfGroupExistsRet = default;
            var search = new DirectorySearcher(root);
            search.Filter = "(&(objectClass=Group)(cn={0}))".FormatWith(EscapeLdapFilterValue(groupName));
            if (search.FindOne() != null)
            {
                CheckIfGroupExistsRet = true;
            }
            else
            {
                CheckIfGroupExistsRet = false;
            }

            return CheckIfGroupExistsRet;
        }

        /// <summary>
        /// Escapes the characters that are special in LDAP filter values as backslash plus two hex
        /// digits, e.g. "A*(B)" becomes "A\2a\28B\29". Each character is handled once, so an escape
        /// produced for one character is never escaped again. A null input returns null.
        /// </summary>
        private static string EscapeLdapFilterValue(string value)
        {
            if (value == null)
                return null;
            var escaped = new StringBuilder();
            foreach (char c in value)
            {
                switch (c)
                {
                    case '\\':
                        escaped.Append(@"\5c");
                        break;
                    case '*':
                        escaped.Append(@"\2a");
                        break;
                    case '(':
                        escaped.Append(@"\28");
                        break;
                    case ')':
                        escaped.Append(@"\29");
                        break;
                    case '\0':
                        escaped.Append(@"\00");
                        break;
                    default:
                        escaped.Append(c);
                        break;
                }
            }
            return escaped.ToString();
        }

        /// <summary>
        /// Returns the index of the first comma that is not preceded by a backslash, skipping the
        /// character after each backslash. For "CN=Muster\, Max,OU=Staff" the comma at 10 is
        /// skipped and 15 is returned. Returns -1 when no such comma exists.
        /// </summary>
        private static int IndexOfUnescapedComma(string dn)
        {
            for (int i = 0; i < dn.Length; i++)
            {
                if (dn[i] == '\\')
                    i++;
                else if (dn[i] == ',')
                    return i;
            }
            return -1;
        }

        /// <summary>
        /// For each user with Added set, picks a short sign and makes it distinct from the signs
        /// already assigned in this call, then stores it in ShortSign. Comparisons are binary, so
        /// "MM" and "Mm" count as different. Only signs given out in this pass are reserved, so
        /// signs of users not flagged Added do not block a candidate in the loop.
        /// </summary>
        public void SetAdUserShortSign()
        {
            try
            {
                var shortSignList = new List<string>();
                foreach (var user in ADUserList)
                {
                    if (user.Added)
                    {
                        // The starting candidate is the first letters of given name and surname,
                        // e.g. "MM" for Max Muster; if either is null or empty, Substring throws
                        // and the candidate stays "".
                        string shortSign = "";
                        try
                        {
                            shortSign = user.Givenname.Substring(0, 1) + user.Surname.Substring(0, 1);
                        }
                        catch (Exception ex)
                        {
                            ProjectData.SetProjectError(ex);
                            ProjectData.ClearProjectError();
                        }
                        // An existing non-blank ShortSign overrides the initials, so signs already
                        // present are kept unless a user earlier in this pass took them.
                        if (!string.IsNullOrWhiteSpace(user.ShortSign))
                        {
                            shortSign = user.ShortSign;
                        }

                        // errAppeared records whether any user in the whole list already carries
                        // the candidate as ShortSign. It is true whenever the candidate came from
                        // the user's own ShortSign, and it decides which fallback the loop below
                        // uses.
                        bool errAppeared = true;
                        object userElements = null;
                        try
                        {
                            // Where is lazy; the query only runs when Count is called in the next
                            // try block.
                            userElements = ADUserList.Where(u => Operators.CompareString(u.ShortSign, shortSign, false) == 0);
                        }
                        catch (Exception ex)
                        {
                            ProjectData.SetProjectError(ex);
                            errAppeared = false;
                            ProjectData.ClearProjectError();
                        }

                        try
                        {
                            if (userElements != null && ((IEnumerable<ADUser>)userElements).Count() > 0)
                            {
                                errAppeared = true;
                            }
                            else
                            {
                                errAppeared = false;
                            }
                        }

                        catch (Exception ex)
                        {
                            ProjectData.SetProjectError(ex);
                            errAppeared = false;
                            ProjectData.ClearProjectError();
                        }

                        // Each pass checks the candidate against the reserved list; on a clash it
                        // builds a longer candidate from increment characters and tries again,
                        // until no clash remains.
                        bool errUsed = false;
                        int increment = 2;
                        var doLoop = true;
                        while (doLoop)
                        {
                            foreach (var curSign in shortSignList)
                            {
                                if (Operators.CompareString(curSign, shortSign, false) == 0)
                                {
                                    errUsed = true;
                                    break;
                                }
                                else
                                    errUsed = false;
                            }

                            if (errUsed)
                            {
                                if (errAppeared)
                                {
                                    // Surname-based fallback: for Max Muster, "MM" taken gives
                                    // "MMu", then "MMus". A surname shorter than increment is used
                                    // whole with the number appended: for Lea Li, "LLi" and then
                                    // "LLi3".
                                    if (user.Surname.Length < increment)
                                        shortSign = user.Givenname.Substring(0, 1) + user.Surname + increment;
                                    else
                                        shortSign = user.Givenname.Substring(0, 1) + user.Surname.Substring(0, increment);
                                }

                                else
                                {
                                    // Name-based fallback: each space-separated word overwrites
                                    // the candidate, so the last word decides; "Max Muster" yields
                                    // "Mu", then "Mus", and a last word shorter than increment
                                    // gets the number appended.
                                    var names = user.Name.Split(new[] { " " }, StringSplitOptions.RemoveEmptyEntries);
                                    foreach (var name in names)
                                    {
                                        if (name.Length > 0)
                                        {
                                            if (name.Length < increment)
                                            {
                                                shortSign = name + increment;
                                            }
                                            else
                                            {
                                                shortSign = name.Substring(0, increment);
                                            }
                                        }
                                    }
                                }
                            }

                            // Grows on every pass, so each retry takes one more character; the
                            // loop ends on the first pass where the candidate is free.
                            increment = increment + 1;
                            doLoop = errUsed;
                        }

                        // Reserving the final sign here makes it block the same sign for users
                        // later in ADUserList during this pass.
                        shortSignList.Add(shortSign);
                        user.ShortSign = shortSign;
                    }
                }
            }
            catch (Exception ex)
            {
                // An exception escaping the per-user steps, such as a null Surname in the surname
                // fallback, ends the whole pass; users after it keep their previous ShortSign.
                ProjectData.SetProjectError(ex);
                Interaction.MsgBox(ex.Message, MsgBoxStyle.Critical, "OI-Kürzel konnten nicht generiert werden");
                ProjectData.ClearProjectError();
            }
        }
        /// <summary>
        /// With showlogin true it shows ADCredentialsForm prefilled with the given credentials and
        /// returns false when the dialog is not confirmed; on OK the credentials are replaced by
        /// the form's values. With showlogin false the form is created but not shown, and the
        /// passed credentials are tested as they are.
        /// </summary>
        public static bool CheckLogin(ref System.Net.NetworkCredential credentials, bool showlogin = true)
        {
            bool CheckLoginRet = false;
            try
            {
                // Prüft die Anmeldedaten, ob ein Login möglich ist
                using (var cN = new ADCredentialsForm(credentials))
                {
                    if (!showlogin || cN.ShowDialog() == DialogResult.OK)
                    {
                        if (showlogin)
                        {
                            credentials = cN.Credentials;
                        }

                        // DirectoryEntry binds lazily, so constructing it succeeds even with wrong
                        // credentials; reading Guid below forces the bind.
                        var ad = new DirectoryEntry(string.Format("LDAP://{0}", credentials.Domain), credentials.UserName, credentials.Password);
                        if (ad is object)
                        {
                            try
                            {
                                // A failed bind, for example from bad credentials or an
                                // unreachable domain, throws here and makes the result false
                                // without a message.
                                var id = ad.Guid;
                                CheckLoginRet = true;
                            }
                            catch (Exception ex)
                            {
                                ProjectData.SetProjectError(ex);
                                CheckLoginRet = false;
                                ProjectData.ClearProjectError();
                            }
                        }
                        else
                        {
                            CheckLoginRet = false;
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                // Failures outside the bind test, for example while creating or showing the
                // dialog, are reported in a message box and also yield false.
                ProjectData.SetProjectError(ex);
                Interaction.MsgBox(ex.Message, MsgBoxStyle.Critical, "ActiveDirectory-Login konnte nicht überprüft werden!");
                CheckLoginRet = false;
                ProjectData.ClearProjectError();
            }
            return CheckLoginRet;
        }

        /// <summary>
        /// Mutable record of one directory user; every field except Added is a string. Property
        /// names matter beyond this class: AddPropValuesViaGivenGroupNames matches group name
        /// segments against them by reflection, so renaming a property changes which groups fill
        /// it.
        /// </summary>
        public class ADUser
        {
            private bool _Added;
            private string _AccountName;
            private string _DisplayName;
            private string _Name;
            private string _Surname;
            private string _Givenname;
            private string _Company;
            private string _Department;
            private string _ADGroups;
            private string _Telephone;
            private string _Mobil;
            private string _Fax;
            private string _EMail;
            private string _Street;
            private string _PLZ;
            private string _City;
            private string _Comment;
            private string _Position;
            private string _ShortSign;
            private string _IDAD;
            private string _OILocation;

            public ADUser() { }

            /// <summary>
            /// Not set by the loading code; SetAdUserShortSign processes only users for whom a
            /// caller set it to true.
            /// </summary>
            public bool Added
            {
                get
                {
                    return _Added;
                }
                set
                {
                    _Added = value;
                }
            }

            /// <summary>
            /// In the all-users path this holds the display name when one exists, otherwise the
            /// samaccountname. Group membership is matched against it, and group-derived values
            /// never overwrite it.
            /// </summary>
            public string AccountName
            {
                get
                {
                    return _AccountName;
                }
                set
                {
                    _AccountName = value;
                }
            }

            public string DisplayName
            {
                get
                {
                    return _DisplayName;
                }
                set
                {
                    _DisplayName = value;
                }
            }

            /// <summary>
            /// Replaced by DisplayName when that is non-blank. It is the second value matched
            /// against a group member's first RDN, and the name-based short sign fallback splits it
            /// on spaces.
            /// </summary>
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

            public string Surname
            {
                get
                {
                    return _Surname;
                }
                set
                {
                    _Surname = value;
                }
            }

            public string Givenname
            {
                get
                {
                    return _Givenname;
                }
                set
                {
                    _Givenname = value;
                }
            }

            public string Company
            {
                get
                {
                    return _Company;
                }
                set
                {
                    _Company = value;
                }
            }

            public string Department
            {
                get
                {
                    return _Department;
                }
                set
                {
                    _Department = value;
                }
            }

            /// <summary>
            /// Semicolon-terminated list of group names, e.g. "Staff;glb_app_OI_Department-Sales;";
            /// it is null when no group matched.
            /// </summary>
            public string ADGroups
            {
                get
                {
                    return _ADGroups;
                }
                set
                {
                    _ADGroups = value;
                }
            }

            public string Telephone
            {
                get
                {
                    return _Telephone;
                }
                set
                {
                    _Telephone = value;
                }
            }

            public string Mobil
            {
                get
                {
                    return _Mobil;
                }
                set
                {
                    _Mobil = value;
                }
            }

            public string Fax
            {
                get
                {
                    return _Fax;
                }
                set
                {
                    _Fax = value;
                }
            }

            /// <summary>
            /// May contain several addresses, each proxyAddresses value on its own line after the
            /// mail value.
            /// </summary>
            public string EMail
            {
                get
                {
                    return _EMail;
                }
                set
                {
                    _EMail = value;
                }
            }

            public string Street
            {
                get
                {
                    return _Street;
                }
                set
                {
                    _Street = value;
                }
            }

            public string PLZ
            {
                get
                {
                    return _PLZ;
                }
                set
                {
                    _PLZ = value;
                }
            }

            public string City
            {
                get
                {
                    return _City;
                }
                set
                {
                    _City = value;
                }
            }

            /// <summary>
            /// Concatenation of all description values, each followed by a blank line.
            /// </summary>
            public string Comment
            {
                get
                {
                    return _Comment;
                }
                set
                {
                    _Comment = value;
                }
            }

            public string Position
            {
                get
                {
                    return _Position;
                }
                set
                {
                    _Position = value;
                }
            }

            /// <summary>
            /// Filled from the initials attribute when present; SetAdUserShortSign keeps that value
            /// unless another user earlier in the pass already took it, and otherwise generates
            /// one.
            /// </summary>
            public string ShortSign
            {
                get
                {
                    return _ShortSign;
                }
                set
                {
                    _ShortSign = value;
                }
            }

            /// <summary>
            /// GUID string for group reads; in the all-users path it falls back to AccountName when
            /// the GUID lookup yields nothing, so it is not guaranteed to be a GUID.
            /// </summary>
            public string IDAD
            {
                get
                {
                    return _IDAD;
                }
                set
                {
                    _IDAD = value;
                }
            }


            public string OILocation
            {
                get
                {
                    return _OILocation;
                }
                set
                {
                    _OILocation = value;
                }
            }
        }

        /// <summary>
        /// Receives the 1-based running count of users handled so far.
        /// </summary>
        public delegate void ADUserCurrentCountEventHandler(int index);
    }
}
