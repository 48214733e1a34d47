/*
 * Each method works on the shared static _store or on configuration, and none of them throws:
 * exceptions are caught, flagged through ProjectData and then saved, shown or dropped.
 * InitDisplayNames copies captions from Common.OIConfig onto the persistent members of an XPO
 * class. CheckSQLConnectionString builds a provider from a connection string and reports the
 * result in a message box. GetConnectionState reports a connection state when _store is an SQL
 * provider. CompactIndexDB runs VACUUM when _store is SQLite.
 */
using System;
using System.Data;
using System.IO;
using Microsoft.VisualBasic.CompilerServices;
using DevExpress.Xpo;
using DevExpress.Xpo.DB;
using DevExpress.Xpo.Metadata;
using Elledex.Core.Configuration;

namespace Elledex.Core
{

    public sealed partial class Indexer : System.IDisposable
    {

        #region only for serveraccess
        /// <summary>
        /// Fills DisplayName on matching persistent properties from three config lists in turn;
        /// returns at once when no configuration is loaded.
        /// </summary>
        private static void InitDisplayNames(XPClassInfo ci)
        {
            try
            {
                Config? OIConfig = Common.OIConfig;
                if (OIConfig == null)
                    return;

                // The whole match pass runs once per list entry, so an empty list sets nothing,
                // and when several entries match one member the last in list order wins.
                OIConfig.Documents.Index.ForEach(idx =>
                {
                    // With no attributes on the class info, no names are set even if it has
                    // persistent properties.
                    if (ci.AttributeCount != 0)
                    {
                        foreach (XPMemberInfo member in ci.PersistentProperties)
                        {
                            foreach (Config.DocumentConfig.IndexConfig di in OIConfig.Documents.Index)
                            {
                                if (member.Name.Equals(di.Field))
                                {
                                    member.DisplayName = di.Text;
                                }
                            }
                        }
                    }
                });

                OIConfig.AdrFeld.AdrFeldBez.ForEach(idx =>
                {
                    if (ci.AttributeCount != 0)
                    {
                        foreach (XPMemberInfo member in ci.PersistentProperties)
                        {
                            foreach (Config.AdrFeldBezAndUser.AdrFeldConfig adrFeld in OIConfig.AdrFeld.AdrFeldBez)
                            {
                                // Address fields are matched by prefix plus index, so an entry
                                // with Index 3 names member "AdrFeld3".
                                if (member.Name.Equals("AdrFeld" + adrFeld.Index))
                                {
                                    member.DisplayName = adrFeld.Name;
                                }
                            }
                        }
                    }
                });

                OIConfig.AdrFeld.AdrUser.ForEach(idx =>
                {
                    if (ci.AttributeCount != 0)
                    {
                        foreach (XPMemberInfo member in ci.PersistentProperties)
                        {
                            foreach (Config.AdrFeldBezAndUser.AdrFeldConfig @object in OIConfig.AdrFeld.AdrUser)
                            {
                                // Same scheme with the prefix "User", so Index 2 names member
                                // "User2".
                                if (member.Name.Equals("User" + @object.Index))
                                {
                                    member.DisplayName = @object.Name;
                                }
                            }
                        }
                    }
                });

            }
            catch (Exception ex)
            {
                // The error is handed to ex.Save and swallowed, so names already set before the
                // failure stay set.
                ProjectData.SetProjectError(ex);
                ex.Save("");
                ProjectData.ClearProjectError();
            }
        }
        
        public static void CheckSQLConnectionString(string connection)
        {
            try
            {
                // AutoCreateOption.None keeps this check from creating any schema in the target
                // database.
                if (XpoDefault.GetConnectionProvider(connection, AutoCreateOption.None).IsNotNull())
                {
                    ControlExtension.ShowMsgBox("Verbindung erfolgreich!");
                }
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                ex.Show("");
                ProjectData.ClearProjectError();
            }
        }

        public static ConnectionState GetConnectionState()
        {
            try
            {
                // The as cast gives null both when _store is null and when it is not an SQL
                // provider, such as SQLite.
                if (!(_store as ConnectionProviderSql).IsNull())
                {
                    // The state comes from the provider returned by GetMSSqlConnectionProvider.
                    return ((ConnectionProviderSql)GetMSSqlConnectionProvider()).Connection.State;
                }
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                ProjectData.ClearProjectError();
            }

            // Reached for non-SQL stores and after any exception, so callers see Open in those
            // cases.
            return ConnectionState.Open;
        }

        public static void CompactIndexDB()
        {
            try
            {
                // The local index file is the SQLite store InitDataLayer opened; VACUUM reclaims
                // its empty pages in place. Errors are shown to the user and not thrown.
                if (_store is SQLiteConnectionProvider store)
                    store.ExecuteNonQuery("VACUUM");
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                Common.ShowError(ex, true);
                ProjectData.ClearProjectError();
            }
        }
        #endregion
    }
}
