/*
 * Runs mail import profiles, either manually for a set folder path or automatically against the
 * inbox of each store in a Redemption session. Both routes lead into ReadProfiles, which loads the
 * profile settings from a local XML file, picks the profiles to run, imports each one, saves the
 * status mails gathered along the way and then raises the completion event. The RDO session is
 * created lazily and shares Outlook's MAPI session.
 */
using Elledex.Core.Items;
using Elledex.Core;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using Microsoft.VisualBasic.FileIO;
using PGK.Extensions;
using Redemption;
using System;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Runtime.CompilerServices;
using System.Threading;
using System.Windows.Forms;
namespace Elledex.Core
{
public partial class Importer : IDisposable
{
	public static string GetLocalImportFilePath()
	{
		return Path.Combine(Common.LocalWorkingPath, "ElledexImport.xml");
	}

	private void InitRDOSession()
	{
		// The session is created only once; later calls reuse it.
		if (ObjectExtensions.IsNull(session))
		{
			session = RDOLoader.CreateRDOSession();
			// Handing over Outlook's MAPI object makes the RDO session work on the profile the
			// running Outlook instance is logged on to.
			session.MAPIOBJECT = RuntimeHelpers.GetObjectValue(Common.OutlookInstance.Session.MAPIOBJECT);
		}
	}

	public void StartImport(string emailFolderPath)
	{
		EMailFolderPath = emailFolderPath;
		// A manual run uses every profile and passes no import folder.
		ReadProfiles(false);
	}

	/// <summary>Runs the user's automatic profiles over the inbox of each store, with the given duplicate check.</summary>
	public void StartAutoImport(Action<DuplicateCheckerItem> duplicateChecker)
	{
		duplicateCheckerAction = duplicateChecker;
		InitRDOSession();
		foreach (RDOStore store in session.Stores)
		{
			// ReadProfiles runs once per store, so the settings are reloaded and the completion
			// event may be raised once for each store.
			ReadProfiles(true, (RDOFolder2)store.GetDefaultFolder(rdoDefaultFolders.olFolderInbox));
		}
	}

	private void ReadProfiles(bool auto)
	{
		ReadProfiles(auto, null);
	}

	private void ReadProfiles(bool auto, RDOFolder2 importFolder)
	{
		try
		{
			if (!CheckImportFileExists())
			{
				NewStatusEvent?.Invoke("Keine Profile definiert!");
				return;
			}
			ElledexImportSettings elledexImportSettings = ElledexImportSettings.Load(GetLocalImportFilePath());
			if (ObjectExtensions.IsNull(elledexImportSettings))
			{
				return;
			}
			IEnumerable<ElledexImportSettings.Profile> profileen;
			if (auto)
			{
				profileen = elledexImportSettings.GetRunAutomaticProfiles(Common.Benutzer);
			}
			else
			{
				profileen = elledexImportSettings.Profiles;
			}
			if (ObjectExtensions.IsNull(profileen) || !profileen.Any())
			{
				return;
			}
			foreach (ElledexImportSettings.Profile profil in profileen)
			{
				ImportProfile(profil, importFolder);
			}
			// Status mails built up across all profiles are saved together, then cleared so the
			// next run starts empty.
			foreach (KeyValuePair<string, StatusMail> statusMail in statusMails)
			{
				statusMail.Value.Save();
			}
			statusMails.Clear();
		}
		catch (ThreadAbortException ex)
		{
			ProjectData.SetProjectError(ex);
			ProjectData.ClearProjectError();
		}
		catch (Exception ex)
		{
			ProjectData.SetProjectError(ex);
			ex.Show("");
			ProjectData.ClearProjectError();
		}
		// Reached after the profile loop or a caught exception, but not after the early returns
		// above.
		ImportCompleteEvent?.Invoke(this, EventArgs.Empty);
	}
}
}
