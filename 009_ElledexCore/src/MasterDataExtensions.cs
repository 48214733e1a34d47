/*
 * Extension methods for the master data object. SavePublic serializes it to a temporary file and
 * keeps only output of at least 600 bytes. In SharePoint mode it sends the old local copy and then
 * the temp file to the configured path through APIOI and refreshes the local copy. Otherwise it
 * backs up the target as .bak and copies the temp file over it. Reload reads from the same path,
 * and ThrowExceptionIfNotCanWrite checks the path before editing.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Windows.Forms;
using System.Xml.Serialization;
using DevExpress.Utils;
using DevExpress.XtraGrid;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraGrid.Views.Base;
using DevExpress.XtraGrid.Views.Grid;
using Microsoft.VisualBasic.CompilerServices;
using Elledex.Core.Items;
using static Elledex.Core.Common;

namespace Elledex.Core
{
    public static class MasterDataExtensions
    {

        public static bool SavePublic(this MasterData masterData)
        {
            FileInfo file = null;
            try
            {
                FileInfo temp = new FileInfo(Path.Combine(LocalWorkingPath, "MasterDataTemp.xml"));
                masterData.Save(temp.FullName);
                // Counts re-saves; output under 600 bytes is treated as incomplete and saved
                // again, up to ten times.
                int fsize = 0;
                while (temp.Length < 600 & fsize < 10)
                {
                    masterData.Save(temp.FullName);
                    // FileInfo caches Length, so without Refresh the loop would keep testing the
                    // size it first read.
                    temp.Refresh();
                    fsize += 1;
                }
                // Only reached as 10 when every retry ran, so the save is abandoned without
                // touching the target.
                if (fsize == 10)
                {
                    return false;
                }
                if (APIOI.IsSharepointOnlineModus)
                {
                    // The current local copy goes to the target path with a .bak extension first;
                    // if that fails nothing new is sent.
                    APIOI.MoveToAPIResult result = APIOI.MoveToAPI(source: GetLocalPath("Masterdata.xml"), destination: Path.ChangeExtension(OIConfig.MasterDataPath, "bak"));
                    if (result.Succsess == false)
                    {
                        return false;
                    }

                    result = APIOI.MoveToAPI(source: temp.FullName, destination: OIConfig.MasterDataPath);
                    if (result.Succsess == false)
                    {
                        return false;
                    }

                    // After both transfers succeed, the local Masterdata.xml is replaced by the
                    // temp file so it matches what was sent.
                    System.IO.File.Delete(path: GetLocalPath("Masterdata.xml"));
                    System.IO.File.Copy(sourceFileName: temp.FullName, destFileName: GetLocalPath("Masterdata.xml"));
                    return true;
                }
                else
                {
                    file = new FileInfo(OIConfig.MasterDataPath);
                    if (file.Exists)
                    {
                        // Read-only is cleared so the overwrite at the end of the method does not
                        // fail.
                        file.IsReadOnly = false;
                        if (File.Exists(Path.ChangeExtension(OIConfig.MasterDataPath, "bak")))
                        {
                            var backup = new FileInfo(Path.ChangeExtension(OIConfig.MasterDataPath, "bak"));
                            // An existing read-only backup would make the overwriting copy below
                            // fail.
                            backup.IsReadOnly = false;
                        }
                        file.CopyTo(Path.ChangeExtension(OIConfig.MasterDataPath, "bak"), overwrite: true);
                    }
                    temp.IsReadOnly = false;
                }
                temp.CopyTo(OIConfig.MasterDataPath, overwrite: true);
                return true;
            }
            catch (Exception ex)
            {
                // The error is recorded and passed to Show, then the method falls through to
                // return false.
                ProjectData.SetProjectError(ex);
                ex.Show("");
                ProjectData.ClearProjectError();
            }
            finally
            {
                // file stays null in SharePoint mode or when an exception comes before it is set.
                if (APIOI.IsSharepointOnlineModus == false && file.IsNotNull())
                    if (file.Exists == true)
                        file.IsReadOnly = false;

            }
            return default(bool);
        }

        public static MasterData Reload(ref MasterData mdb)
        {
            var returnValue = SerializationExtension.LoadFromFile<MasterData>(ref mdb, OIConfig.MasterDataPath);
            return returnValue;
        }



        /// <summary> Prüft, ob die Stammdaten bereits schreibgeschützt geöffnet sind </summary>
        public static void ThrowExceptionIfNotCanWrite(this MasterData obj)
        {
            FileInfo file;
            if (APIOI.IsSharepointOnlineModus)
            {
                throw new Exception("Stammdaten bitte über Datei -> Stammdaten editieren");
            }

            file = new FileInfo(OIConfig.MasterDataPath);
            // Opening for write throws if the file is missing, read-only or held by another
            // process; the empty block only probes and closes at once.
            using (FileStream fileStream = new FileStream(file.FullName, FileMode.Open, FileAccess.Write))
            {
            }
            // A lock of type MDB means another session is editing the master data.
            if (FileLock.GetLock(FileLock.LockTyp.MDB).IsNotNull())
            {
                throw new Exception("Stammdaten werden gerade bearbeitet!");
            }
        }
    }
}
