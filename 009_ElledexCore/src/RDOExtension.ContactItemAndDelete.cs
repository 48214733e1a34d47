using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using Redemption;
using System;
using System.IO;
using System.Reflection;
using System.Runtime.CompilerServices;
using Folders = Elledex.Core.Configuration.Config.OutlookConfig.OLFolderConfig;
using PGK.Extensions;
using PostSharp.Patterns.Diagnostics;
using Elledex.Core.Items;

namespace Elledex.Core
{
    public static partial class RDOExtension
    {
        [Log]
        public static RDOContactItem CreateContactItem(this RDOSession session, string folderPath = "")
        {
            // The user picks the target contact folder in a dialog, starting from folderPath when
            // one is given.
            var olFolderConfig = OlFolderSelectionForm.ShowOlFolderSelectionForm(OlFolderSelectionForm.OlFolderType.Contact, false, folderPath);
            // The cast to a contact item relies on the chosen folder being a contact folder.
            RDOContactItem RDOContactItemTemp = (RDOContactItem)CreateRDOItem(session, olFolderConfig);

            return RDOContactItemTemp;
        }
        /// <summary>
        /// Lösche RDOMail anhand der EntryID
        /// </summary>
        /// <param name="obj"></param>
        /// <param name="entryID">Die EntryID des RDO.Mail</param>
        /// <param name="deleteOption">Das Verhalten beim Löschen</param>
        /// <returns></returns>
        /// <remarks>https://www.dimastr.com/redemption/rdo.htm#RDOItem_Delete.htm</remarks>
        /// <remarks>BSP dim s = Outlook.Application
        ///  dim item, session
        ///  s.GetNamespace("MAPI").Logon
        ///  Set session = s.Session
        ///  Set item = session.GetItemFromID(id)
        ///  item.Delete
        ///
        /// Neu dim s,i
        ///  Set s = CreateObject("Redemption.RDOSession")
        ///  s.Logon
        ///  Set i = s.GetMessageFromID(id)
        ///  i.Delete
        /// </remarks>
        [Log]
        public static void DeleteRDOMail(RDOSession obj, string entryID, redDeleteFlags deleteOption = redDeleteFlags.dfSoftDelete)
        {
            RDOMail message = null;

            try
            {
                // An empty EntryID means nothing is looked up or deleted.
                if (StringExtensions.IsNotEmpty(entryID))
                {
                    message = obj.GetMessageFromID(entryID, Missing.Value, Missing.Value);
                    // Soft delete is the default unless the caller passes another flag.
                    message.Delete(deleteOption);
                }
            }
            catch (Exception ex)
            {
                // Failures are swallowed and the project error state is cleared straight away, so
                // a bad or unknown EntryID leaves the caller with no exception and no result.
                ProjectData.SetProjectError(ex);
                ProjectData.ClearProjectError();
            }
            finally
            {
                // The release helper takes an object by ref, so the message goes through a local
                // object variable and the result is written back.
                object _oRDOMail = message;
                OutlookExtension.ReleaseComObject(ref _oRDOMail);
                message = (RDOMail)_oRDOMail;
            }
        }
        /// <summary>
        /// Wandelt als externe Links eingebundene Bilder in interne Bilder um
        /// </summary>
        /// <param name="obj"></param>
        /// <param name="msgfile">Pfad der Mailnachricht Msgdatei</param>
        [Log]
        public static void ConvertPictureLinksToEmbedded(this RDOSession obj, string msgfile)
        {
            RDOMail? msg = null;

            try
            {
                if (!msgfile.IsEmpty())
                {
                    FileInfo fileInfo = new(msgfile);
                    // Only files with a .msg extension are processed, in any letter case; other
                    // paths are skipped without an error.
                    if (fileInfo.Extension.Equals(".msg", StringComparison.CurrentCultureIgnoreCase))
                    {
                        // The read-only flag is cleared before opening because the message is
                        // saved back into the same file.
                        fileInfo.IsReadOnly = false;
                        msg = obj.GetMessageFromMsgFile(msgfile, false);
                        ConvertPictureLinksToEmbedded(msg);
                        msg.Save();
                    }
                }
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                ex?.Save("");
                ProjectData.ClearProjectError();
            }
            finally
            {
                // Runs even when loading or saving failed, so the message is released whether or
                // not it was opened; msg may still be null here.
                OutlookExtension.ReleaseCom(ref msg);
            }
        }
        /// <summary>
        /// Elledex Item in Outlook schreiben
        /// </summary>
        /// <param name="item"></param>
        /// <param name="writeAll"></param>
        /// <param name="obj"></param>
        [Log]
        public static void SaveElledexItem(RDOSession obj, ContactItem item, bool writeAll = false)
        {
            OutlookHelper.OutlookController.SaveContactItem(item, writeAll, obj);
        }
    }
}
