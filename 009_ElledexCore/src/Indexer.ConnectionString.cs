/*
 * Builds, inspects and tears down the backing database store, all through the shared static _store
 * field. InitDummy fills _store with a placeholder store, and ConnectionString reads whichever SQL
 * Server or SQL CE provider _store currently holds. TryGetLocalDBConnectionString picks a LocalDB
 * connection string from the installed versions. DetachLocalDB detaches the elledex database from
 * LocalDB and hands back the current _store.
 */
using DevExpress.Xpo.DB;
using DevExpress.Xpo.DB.Exceptions;
using DevExpress.Xpo.DB.Helpers;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;

namespace Elledex.Core;

public sealed partial class Indexer : IDisposable
{
	/// <summary>
	/// Initializes the dummy server
	/// </summary>
	private static void InitDummy()
	{
		try
		{
			_store = new DummyDataStore();
		}
		catch (Exception ex)
		{
			ProjectData.SetProjectError(ex);
			ex.Save();
			ProjectData.ClearProjectError();
		}
	}

	/// <summary>
	/// Gets the current store as an MS SQL connection provider
	/// </summary>
	private static MSSqlConnectionProvider GetMSSqlConnectionProvider()
	{
		return _store as MSSqlConnectionProvider;
	}

	public string ConnectionString
	{
		get
		{
			MSSqlConnectionProvider mSSqlConnectionProvider;
			// Gives null when _store is not an MSSqlConnectionProvider; otherwise reads
			// ConnectionString through the ConnectionProviderSql base.
			string connectionString = ((mSSqlConnectionProvider = GetMSSqlConnectionProvider()) == null) ? null : ((ConnectionProviderSql)mSSqlConnectionProvider).ConnectionString;
			MSSqlCEConnectionProvider mSSqlCEConnectionProvider;
			string ceConnectionString = ((mSSqlCEConnectionProvider = _store as MSSqlCEConnectionProvider) == null) ? null : ((ConnectionProviderSql)mSSqlCEConnectionProvider).ConnectionString;
			return StringExtensions.IfEmpty(connectionString, ceConnectionString);
		}
	}

	/// <summary>
	/// gets the LocalDB connection string for the installed LocalDB version
	/// </summary>
	private static string TryGetLocalDBConnectionString()
	{
		try
		{
			using MSSqlLocalDBApi mSSqlLocalDBApi = new MSSqlLocalDBApi();
			// Each non-null LocalDB version string becomes an int through the callback.
			IEnumerable<int> versions = mSSqlLocalDBApi.GetVersions().IgnoreNulls().Select(new Func<string, int>(IndexerCallbacks.Instance.ParseLeadingNumber2), true);
			if (versions.Any())
			{
				int num = versions.Max();
				// A highest version above 11 (say 13) uses the MSSQLLocalDB instance and attaches
				// Elledex.mdf from the local cache. Exactly 11 uses the v11.0 instance and
				// attaches no file.
				if (num > 11)
				{
					return StringExtensions.FormatWith("data source=(localdb)\\MSSQLLocalDB;initial catalog=elledex;integrated security=True;pooling=false;multipleactiveresultsets=True;connection timeout=15;AttachDbFilename=\"{0}\";", Path.Combine(Common.LocalCachePath, "Elledex.mdf"));
				}
				if (num == 11)
				{
					return "data source=(localdb)\\v11.0;initial catalog=elledex;integrated security=True;pooling=false;multipleactiveresultsets=True";
				}
			}
		}
		catch (Exception ex)
		{
			ProjectData.SetProjectError(ex);
			ProjectData.ClearProjectError();
		}
		// Also reached when no version is installed, when the highest is below 11, or after any
		// exception.
		return string.Empty;
	}

	private static IDataStore DetachLocalDB(string conn, string instanceName)
	{
		// An empty conn returns null without contacting the server.
		if (!conn.IsEmpty())
		{
			// Keeps only the first segment, e.g. "data source=(localdb)\MSSQLLocalDB", plus
			// integrated security, dropping the catalog and AttachDbFilename so the connection
			// does not itself hold the elledex database it detaches.
			conn = conn.Split(";").First() + ";integrated security=True";
			using (System.Data.SqlClient.SqlConnection sqlConnection = new System.Data.SqlClient.SqlConnection(conn))
			{
				// Open sits outside the try, so a failure to connect reaches the caller.
				sqlConnection.Open();
				using System.Data.SqlClient.SqlCommand sqlCommand = sqlConnection.CreateCommand();
				// The 'true' argument skips the statistics update that sp_detach_db would
				// otherwise run.
				sqlCommand.CommandText = "EXEC sp_detach_db 'elledex', 'true'";
				try
				{
					sqlCommand.ExecuteNonQuery();
				}
				catch (Exception ex)
				{
					ProjectData.SetProjectError(ex);
					// If the detach fails, the LocalDB instance is recreated under instanceName,
					// or under "MSSQLLocalDB" when no name is given.
					RecreateLocalDBInstance(StringExtensions.IfEmptyOrWhiteSpace(instanceName, "MSSQLLocalDB"));
					ProjectData.ClearProjectError();
				}
			}
			return _store;
		}
		return null;
	}
}
