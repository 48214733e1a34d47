/*
 * Three Outlook helpers built on Redemption RDO sessions: checking a folder's default item type,
 * reading or creating a stored date, and copying a message's user properties into a row of the
 * shared appointments table. Each method opens its own session and catches its own exceptions
 * through ProjectData. Failures come back as false or null, or are reported through
 * Common.ShowError, and are never rethrown. Only CheckFolderIsMail attaches its session to the
 * running Outlook instance's MAPI object; the other two use RDOExtension.CreateRDOSession.
 */
using System;
using System.Data;
using System.IO;
using System.Reflection;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using TagTypes = Redemption.TagTypes;

namespace Elledex.Core.OutlookHelper;

public static partial class OutlookController
{
    /// <summary>
    /// The path is built with two leading backslashes, so folderName is resolved from the top of
    /// the folder hierarchy. An unknown folder, a null result or any Redemption error all end in
    /// the catch and return false.
    /// </summary>
    public static bool CheckFolderIsMail(string folderName)
    {
        Redemption.IRDOFolder item = null;
        Redemption.RDOSession session = RDOLoader.CreateRDOSession();
        try
        {
            // This gives the RDO session the same logged-on profile as Common.OutlookInstance, so
            // that instance must already exist.
            session.MAPIOBJECT = Common.OutlookInstance.Session.MAPIOBJECT;
            item = session.GetFolderFromPath($"\\\\{folderName}");
            return item.DefaultItemType == Redemption.rdoItemType.olMailItem;
        }
        catch (Exception ex)
        {
            ProjectData.SetProjectError(ex);
            ProjectData.ClearProjectError();
            return false;
        }
        finally
        {
            // Both COM references are released even when the lookup failed, in which case item is
            // still null.
            object comObject = item;
            OutlookExtension.ReleaseComObject(ref comObject);
            comObject = session;
            OutlookExtension.ReleaseComObject(ref comObject);
        }
    }

    /// <summary>
    /// Returns the date kept in the custom system-time property on the default Inbox. On the first
    /// call it stores now plus 30 days and saves it, so a first call on day D stores D+30 and later
    /// calls return that same D+30.
    /// </summary>
    public static DateTime? GetOIDate()
    {
        Redemption.RDOFolder oFolderIB = null;
        Redemption.RDOSession session = null;
        try
        {
            session = RDOExtension.CreateRDOSession(true);
            oFolderIB = session.GetDefaultFolder(Redemption.rdoDefaultFolders.olFolderInbox);
            string dASLProp = RDOExtension.GetDASLProp("DS240678", TagTypes.TypeSysTime);
            DateTime? val = (DateTime?)oFolderIB[dASLProp];
            if (!val.HasValue)
            {
                val = DateAndTime.Now.AddDays(30.0);
                ((Redemption.IRDOFolder)oFolderIB)[dASLProp] = val;
                // Without Save the property would only live in this folder object and would not be
                // there on the next call.
                oFolderIB.Save();
            }
            return val;
        }
        catch (Exception ex)
        {
            ProjectData.SetProjectError(ex);
            ProjectData.ClearProjectError();
            try
            {
                // Used when the Inbox cannot be read or written. The file's creation time stands
                // in for the stored date: the first run writes the file and sets its creation time
                // to now plus 30 days, and later runs read that time back. If the file work also
                // fails, the error is logged and null is returned.
                string text = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "Microsoft\\Office", "DS240678.dat");
                if (File.Exists(text))
                {
                    return File.GetCreationTime(text);
                }
                File.WriteAllText(text, "sdjhdgqwn s ng knlkjd  djdgj dgdj jd sdfgkodig dgjd ogj dgljkdfgydäiaäkasfiaps a pdoig  ggiodg    g gdyoiggd");
                File.SetCreationTime(text, DateAndTime.Now.AddDays(30.0));
                return File.GetCreationTime(text);
            }
            catch (Exception fileEx)
            {
                ProjectData.SetProjectError(fileEx);
                MiscellaneousExtension.Save(fileEx, "");
                ProjectData.ClearProjectError();
            }
            return null;
        }
        finally
        {
            OutlookExtension.ReleaseCom(ref oFolderIB);
            OutlookExtension.ReleaseCom(ref session);
        }
    }

    /// <summary>
    /// Overwrites columns of row with the user properties of the message whose entry ID is eid,
    /// matching each column name to a property name. Loading is suspended on the table until
    /// EndLoadData in the finally block.
    /// </summary>
    public static void RefreshTblAppointments(string eid, dsTermin.TerminRow row)
    {
        dsTermin.TerminDataTable tblAppointments = Common.TblAppointments;
        tblAppointments.BeginLoadData();
        try
        {
            try
            {
                Redemption.RDOSession session = RDOExtension.CreateRDOSession(true);
                Redemption.RDOMail mail = session.GetMessageFromID(eid, Missing.Value, Missing.Value);
                foreach (DataColumn column in tblAppointments.Columns)
                {
                    string propertyName = column.ColumnName;
                    string columnName = propertyName;
                    // The minute columns and, below, Categories are never read from the message
                    // and keep their current values.
                    if (Operators.CompareString(columnName, Common.TblAppointments.DurationMinutesColumn.ColumnName, TextCompare: false) == 0 || Operators.CompareString(columnName, Common.TblAppointments.TerminDifferenzMinutesColumn.ColumnName, TextCompare: false) == 0 || Operators.CompareString(columnName, Common.TblAppointments.TerminFahrzeitMinutesColumn.ColumnName, TextCompare: false) == 0)
                    {
                        continue;
                    }
                    if (Operators.CompareString(columnName, Common.TblAppointments.EntryIDColumn.ColumnName, TextCompare: false) == 0)
                    {
                        row.EntryID = mail.EntryID;
                        continue;
                    }
                    if (Operators.CompareString(columnName, Common.TblAppointments.CategoriesColumn.ColumnName, TextCompare: false) == 0)
                    {
                        continue;
                    }
                    // These four columns map to properties with an "Adr" prefix, so the LastName
                    // column reads AdrLastName.
                    if (Operators.CompareString(columnName, "FirstName", TextCompare: false) == 0 || Operators.CompareString(columnName, "LastName", TextCompare: false) == 0 || Operators.CompareString(columnName, "FullName", TextCompare: false) == 0 || Operators.CompareString(columnName, "CompanyName", TextCompare: false) == 0)
                    {
                        propertyName = "Adr" + propertyName;
                    }
                    Redemption.RDOUserProperty userProperty = mail.UserProperties.Find(propertyName, Missing.Value);
                    try
                    {
                        object obj = null;
                        if (userProperty == null)
                        {
                            try
                            {
                                // This is a second lookup with false as the second argument, and
                                // it is tried only when the first lookup found nothing. Any error
                                // it raises is swallowed.
                                userProperty = mail.UserProperties.Find(propertyName, false);
                                if (userProperty != null)
                                {
                                    obj = userProperty.Value;
                                }
                            }
                            catch (Exception lookupEx)
                            {
                                ProjectData.SetProjectError(lookupEx);
                                ProjectData.ClearProjectError();
                            }
                        }
                        else
                        {
                            obj = userProperty.Value;
                        }
                        // TimeSpan columns hold minutes, and a missing value counts as 0; a value
                        // of 90 becomes 01:30:00. Because obj is never null after this step, these
                        // columns are always written.
                        if (column.DataType == typeof(TimeSpan))
                        {
                            obj = obj ?? int.Parse(Conversions.ToString(0));
                            obj = new TimeSpan(0, Conversions.ToInteger(obj), 0);
                        }
                        // When no value is found, obj is only set to the column default and
                        // nothing is written, so the row keeps its existing value.
                        if (obj == null)
                        {
                            obj = column.DefaultValue;
                        }
                        else
                        {
                            if (column.DataType == typeof(DateTime))
                            {
                                DateTime val = Conversions.ToDate(obj);
                                obj = val.ToLocalTime();
                            }
                            row[column] = obj;
                        }
                    }
                    catch (Exception ex)
                    {
                        // An error on one column is shown and the loop moves on to the next
                        // column.
                        ProjectData.SetProjectError(ex);
                        Common.ShowError(ex, true, "");
                        ProjectData.ClearProjectError();
                    }
                }
            }
            catch (Exception loadEx)
            {
                // An error here, such as failing to open the session or the message, ends the
                // whole refresh.
                ProjectData.SetProjectError(loadEx);
                Common.ShowError(loadEx, false, "");
                ProjectData.ClearProjectError();
            }
        }
        finally
        {
            // This runs even after a failure, so the table never stays in load mode.
            tblAppointments.EndLoadData();
        }
    }
}
