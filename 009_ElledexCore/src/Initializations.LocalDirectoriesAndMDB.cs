/*
 * Sets up the local working folder tree and brings the configured master data file into a local
 * MasterData.xml, which is then loaded into Common.MDB. ReadMDB checks whether the configured
 * file's write time differs from the local copy's, copies it through CopyFile if so, and then
 * loads the local file. CopyFile and ReadMDB retry by calling themselves with a counter that goes
 * up by one on each retry. The static isReadingMDB flag turns away a fresh ReadMDB call while a
 * load is running.
 */
using PostSharp.Patterns.Diagnostics;
using System;
using System.IO;
using System.Threading;

namespace Elledex.Core;

public partial class Initializations
{
  [Log]
  public static void CreateLocalDirectories()
  {
    string path = Common.LocalWorkingPath;
    // Directory.CreateDirectory does nothing for folders that already exist, so this can run on
    // every start.
    Directory.CreateDirectory(System.IO.Path.Combine(path, "Cache"));
    Directory.CreateDirectory(System.IO.Path.Combine(path, "FormSettings"));
    Directory.CreateDirectory(System.IO.Path.Combine(path, "StatusMails"));
    Directory.CreateDirectory(System.IO.Path.Combine(path, "Views"));
    Directory.CreateDirectory(Common.LocalFormDesignContactPath);
    Directory.CreateDirectory(Common.LocalFormDesignTaskPath);
    Directory.CreateDirectory(Common.LocalReportsPath);
    Directory.CreateDirectory(Common.LocalReportsPathAppointments);
    Directory.CreateDirectory(Common.LocalReportsPathContact);
    Directory.CreateDirectory(Common.LocalSignaturePath);
    Directory.CreateDirectory(Common.LocalPicturesPath);
  }

  [Log]
  private static void CopyFile(string source, string dest, int copyFileZähler = 0)
  {
    // Identical paths, with null counted as empty, skip all work, so a file is never opened onto
    // itself.
    if (string.CompareOrdinal(source ?? "", dest ?? "") != 0)
    {
      try
      {
        if (File.Exists(source))
        {
          int attempt;

          Action dateTimeIdentical = delegate()
          {
            Common.SetCreationFileTime(dest, File.GetCreationTime(source));
          };

          Action dateTimeDifferent = delegate
            {
              // The source is shared for read and write so it can be read while another process
              // holds it open, but the destination is opened exclusively.
              FileStream sourceStream = File.Open(source, FileMode.Open, FileAccess.Read, FileShare.ReadWrite);
              FileStream destStream = File.Open(dest, FileMode.Create, FileAccess.Write, FileShare.None);

              sourceStream.CopyTo(destStream);
              sourceStream.Close();
              destStream.Close();
              File.SetCreationTime(dest, File.GetCreationTime(source));
            };

          if (File.Exists(dest))
          {
            dateTimeIdentical();

            // Outside a FormSettings folder any difference in write time triggers a copy. Inside
            // FormSettings only a newer source is copied, so newer local settings are kept.
            if ((!Path.GetDirectoryName(source).EndsWith(@"\FormSettings") && DateTime.Compare(File.GetLastWriteTime(source), File.GetLastWriteTime(dest)) != 0) ||
                 DateTime.Compare(File.GetLastWriteTime(source), File.GetLastWriteTime(dest)) > 0)
            {
              dateTimeDifferent();
            }
          }
          else
          {
            dateTimeDifferent();
          }

          attempt = 0;

          // A zero-length result counts as a failed copy and starts another attempt.
          if (new FileInfo(dest).Length == 0L)
          {
            // attempt is reset to 0 just above, so the attempt < 100 test always passes; copyFileZähler
            // alone limits the retries.
            attempt++;

            if (attempt < 100 && copyFileZähler < 21)
            {
              CopyFile(source, dest, copyFileZähler + 1);
            }
          }
        }
      }
      catch (IOException)
      {
        try
        {
          // Waits briefly before retrying after an I/O error such as a locked file. With counters
          // 0 through 20 allowed, there is one call plus at most 21 retries.
          Thread.Sleep(100);
        }
        catch (Exception)
        {
        }

        if (copyFileZähler < 21)
        {
          CopyFile(source, dest, copyFileZähler + 1);
        }
      }
      catch (Exception ex)
      {
        ex.SaveIfDebugmodus("");
      }
    }
  }

  [Log]
  public static void ReadMDB(int mdbZähler = 0, bool delay = false)
  {
    try
    {
      // Only a first call (counter 0) is turned away while a load runs; retries pass a nonzero
      // counter and get through.
      if (isReadingMDB & mdbZähler == 0)
      {
        return;
      }

      isReadingMDB = true;

      // If no master data path is set, ConvertMasterData decides whether loading can go ahead.
      if (!Common.OIConfig.MasterDataPath.IsEmpty() || ConvertMasterData(Common.OIConfig))
      {
        string path = System.IO.Path.Combine(Common.LocalWorkingPath, "MasterData.xml");

        // When offline, or when the source is missing or has the same write time, the existing
        // local copy is loaded without copying.
        if (!Common.IsOffline && File.Exists(Common.OIConfig.MasterDataPath) && DateTime.Compare(File.GetLastWriteTime(Common.OIConfig.MasterDataPath), File.GetLastWriteTime(path)) != 0)
        {
          CopyFile(Common.OIConfig.MasterDataPath, path);
          if (delay)
          {
            try
            {
              Thread.Sleep(2000);
            }
            catch (Exception)
            {
            }
          }
        }

        Common.MDB = Elledex.Core.Items.MasterData.LoadMasterData(path);
      }
      else
      {
        ControlExtension.ShowMsgBox("Die Stammdaten konnten nicht ins XML-Format (MasterData.xml) konvertiert werden. Eventuell haben Sie keine Berechtigung die Konfiguration zu ändern. Setzen Sie sich mit Ihrem Elledex Administrator in Verbindung!");
        isReadingMDB = false;
        return;
      }
    }
    catch (InvalidOperationException ex)
    {
      int num = mdbZähler;
      if (num < 21)
      {
        Thread.Sleep(300);
        // The retry does not pass delay, so retries never sleep after copying. After 300 ms it
        // tries again, up to counter 21, then reports the error.
        ReadMDB(++num);
      }
      else
      {
        Common.ShowError("Es gab ein Problem beim Laden der 'MasterData.xml'!{0}{0}{1}".FormatWith("\r\n", ex.Message), ex);
      }
    }
    catch (Exception ex)
    {
      Common.ShowError("Es gab ein Problem beim Laden der 'MasterData.xml'!{0}{0}{1}".FormatWith("\r\n", ex.Message), ex);
    }

    // Reached on every path except the two early returns: a call while a load runs leaves
    // isReadingMDB as it was, a failed conversion clears it before it returns.
    isReadingMDB = false;
  }
}
