using System.Collections.Generic;
using System.IO;
using System.Linq;
using Redemption;

namespace Elledex.Core
{
    public partial class Importer
    {
        public static bool CheckImportFileExists() => File.Exists(GetLocalImportFilePath());

        /// <summary>
        /// Takes the imported mails (those whose EntryID the run kept) out of the import folder: into
        /// the profile's folder for imported mails, else into the deleted items.
        /// </summary>
        private void DeleteMails(ElledexImportSettings.Profile profile, List<MailInfo> mailInfos)
        {
            InitRDOSession();
            RDOFolder target = string.IsNullOrEmpty(profile.DeletedItemsFolderPath) ? null : session.GetFolderFromPath(profile.DeletedItemsFolderPath);
            foreach (var mailInfo in mailInfos.Where(m => !string.IsNullOrEmpty(m.EntryID)))
            {
                try
                {
                    RDOMail mail = session.GetMessageFromID(mailInfo.EntryID);
                    if (target != null)
                        mail.Move(target);
                    else
                        mail.Delete(redDeleteFlags.dfMoveToDeletedItems);
                }
                catch (System.Exception ex)
                {
                    ex.Save();
                }
            }
        }
    }
}
