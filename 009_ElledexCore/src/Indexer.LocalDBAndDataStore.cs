/*
 * Resets a SQL Server LocalDB instance, seeds folder records, swaps the XPO default data layer for
 * an in-memory store, and inserts missing user properties with raw SQL. RecreateLocalDBInstance
 * runs sqllocaldb stop and delete, removes the database files, then runs create and start,
 * swallowing failures so each stage still runs. InitInMemoryDataStore replaces
 * XpoDefault.DataLayer and XpoDefault.Session. CheckUPsInXPODataStore both looks up and inserts
 * through that shared default session, so it acts on whichever session was set last. AddParameter
 * builds the parameters for those inserts.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Diagnostics;
using System.Linq;

using System.Data.SqlClient;

namespace Elledex.Core
{
    public sealed partial class Indexer : IDisposable
    {

        // Process class
        private static void RecreateLocalDBInstance(string instanceName)
        {
            // Stop runs before delete so the instance is not running when it is deleted; both
            // share one try, so an exception from stop skips delete.
            try
            {

                {
                    var process = new Process();
                    // The name passes through IfEmptyOrWhiteSpace with MSSQLLocalDB as the
                    // fallback, then is quoted for cmd.exe.
                    process.StartInfo = new ProcessStartInfo("cmd.exe", "/c sqllocaldb stop {0}".FormatWith(QuoteForCommandLine(instanceName.IfEmptyOrWhiteSpace("MSSQLLocalDB"))));
                    process.StartInfo.CreateNoWindow = true;
                    process.StartInfo.WindowStyle = ProcessWindowStyle.Hidden;
                    process.Start();
                    // This waits at most 15 seconds; a slower command keeps running while the
                    // method moves on, and its exit code is never read.
                    process.WaitForExit(15000);
                }
                {
                    var process = new Process();
                    process.StartInfo = new ProcessStartInfo("cmd.exe", "/c sqllocaldb delete {0}".FormatWith(QuoteForCommandLine(instanceName.IfEmptyOrWhiteSpace("MSSQLLocalDB"))));
                    process.StartInfo.CreateNoWindow = true;
                    process.StartInfo.WindowStyle = ProcessWindowStyle.Hidden;
                    process.Start();
                    process.WaitForExit(15000);
                }
            }
            catch (Exception ex)
            {
            }

            // Files named Elledex.mdf and elledex_log.ldf are removed from both the user profile
            // folder and Common.LocalCachePath.
            var filesToDelete = new List<string>();
            filesToDelete.Add(System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "Elledex.mdf"));
            filesToDelete.Add(System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "elledex_log.ldf"));
            filesToDelete.Add(System.IO.Path.Combine(Common.LocalCachePath, "Elledex.mdf"));
            filesToDelete.Add(System.IO.Path.Combine(Common.LocalCachePath, "elledex_log.ldf"));
            foreach (string file in filesToDelete)
            {
                // Each file has its own try, so one locked or missing file does not stop the
                // others from being deleted.
                try
                {
                    if (System.IO.File.Exists(file))
                    {
                        System.IO.File.Delete(file);
                    }
                }
                catch (Exception ex)
                {
                }
            }
            // Create and start run only after the old instance and files are gone, giving a fresh
            // instance under the same name.
            try
            {
                {
                    var process = new Process();
                    process.StartInfo = new ProcessStartInfo("cmd.exe", "/c sqllocaldb create {0}".FormatWith(QuoteForCommandLine(instanceName.IfEmptyOrWhiteSpace("MSSQLLocalDB"))));
                    process.StartInfo.CreateNoWindow = true;
                    process.StartInfo.WindowStyle = ProcessWindowStyle.Hidden;
                    process.Start();
                    process.WaitForExit(15000);
                }
                {
                    var process = new Process();
                    process.StartInfo = new ProcessStartInfo("cmd.exe", "/c sqllocaldb start {0}".FormatWith(QuoteForCommandLine(instanceName.IfEmptyOrWhiteSpace("MSSQLLocalDB"))));
                    process.StartInfo.CreateNoWindow = true;
                    process.StartInfo.WindowStyle = ProcessWindowStyle.Hidden;
                    process.Start();
                    process.WaitForExit(15000);
                }
            }
            catch (Exception ex)
            {
            }
        }

        private static string QuoteForCommandLine(string value)
        {
            // Double quotes and percent signs are stripped, then the value is wrapped in quotes,
            // so cmd.exe gets one argument with no variable expansion; ab"c%d becomes "abcd", and
            // null becomes "".
            return "\"" + (value ?? string.Empty).Replace("\"", string.Empty).Replace("%", string.Empty) + "\"";
        }

        private static void InitFolder()
        {
            {
                // Contact folder configs come first, followed by task folder configs.
                var folderConfigs = Common.OIConfig.Outlook.GetContactFolders().Concat(Common.OIConfig.Outlook.GetTaskFolders());
                using (var Uow = Items.UnitOfWorkExtensions.CreateUnitOfWork())
                {
                    // One new Folder is created and synced per config, and all of them are
                    // committed together.
                    folderConfigs.ForEach(FolderConfig => Uow.CreateObject<Folder>().SyncXPO(FolderConfig));
                    Uow.CommitChanges();
                }
            }
        }

        public static void InitInMemoryDataStore()
        {
            {
                // The session is cleared first; a new UnitOfWork bound to the fresh in-memory
                // layer then becomes the default session, and its data lives only in memory.
                DevExpress.Xpo.XpoDefault.Session = null;

                DevExpress.Xpo.XpoDefault.DataLayer = new DevExpress.Xpo.SimpleDataLayer(new DevExpress.Xpo.DB.InMemoryDataStore());
                DevExpress.Xpo.XpoDefault.Session = new DevExpress.Xpo.UnitOfWork(DevExpress.Xpo.XpoDefault.DataLayer);
            }
        }

        private static void CheckUPsInXPODataStore(DevExpress.Xpo.Metadata.XPClassInfo classInfo)
        {
            try
            {

                {
                    Elledex.Core.Items.dsUserProperties.UserPropertyDataTable UPTable = UserPropertiesExtension.GetUserPropertiesTable();
                    // A null table means nothing is inserted.
                    if (UPTable != null)
                    {
                        using (UPTable)
                        {
                            foreach (var UP in UPTable)
                            {
                                {
                                    {
                                        // The lookup matches by PropertyName and, with false,
                                        // leaves out objects marked deleted.
                                        var existing = DevExpress.Xpo.XpoDefault.Session.FindObject<Items.UserProperty>(DevExpress.Data.Filtering.CriteriaOperator.Parse("PropertyName = ?", UP.PropertyName), false);
                                        if (existing == null)
                                        {
                                            {
                                                var session = DevExpress.Xpo.XpoDefault.Session;
                                                var Conn = session.Connection;
                                                var myCommand = Conn.CreateCommand();
                                                // The table name comes from classInfo, while every
                                                // value goes in as a parameter.
                                                myCommand.CommandText = $"INSERT INTO {classInfo.TableName} (Oid, PropertyName, PropertyValueType, ValueString,OptimisticLockField,GCRecord, ObjectType) values  (@ID, @PropertyName, @PropertyValueType, @ValueString,@OptimisticLockField,@GCRecord, @ObjectType)";

                                                // Oid is a new Guid; the type, lock and object-type
                                                // columns get 0, and a null GCRecord marks the row
                                                // as not deleted.
                                                AddParameter(myCommand, "@ID", DevExpress.Xpo.XpoDefault.GetNewGuid());
                                                AddParameter(myCommand, "@PropertyName", UP.PropertyName);
                                                AddParameter(myCommand, "@PropertyValueType", 0);
                                                // A null value is stored as an empty string.
                                                AddParameter(myCommand, "@ValueString", UP.IsValueNull() ? "" : UP.ValueString);
                                                AddParameter(myCommand, "@OptimisticLockField", 0);
                                                AddParameter(myCommand, "@GCRecord", DBNull.Value);
                                                AddParameter(myCommand, "@ObjectType", 0);
                                                myCommand.ExecuteNonQuery();
                                            }
                                        }
                                    }
                                }
                            }
                        }
                    }
                }

            }
            catch (Exception ex)
            {
                // Any exception ends the loop, so the remaining rows are skipped, and the
                // exception is passed to Save.
                ex.Save("");
            }
        }

        private static void AddParameter(IDbCommand command, string name, object value)
        {
            // The parameter comes from the command itself, so its type matches the connection's
            // provider.
            var parameter = command.CreateParameter();
            parameter.ParameterName = name;
            parameter.Value = value;
            command.Parameters.Add(parameter);
        }
    }
}
