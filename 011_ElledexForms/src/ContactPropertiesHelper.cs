using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using PGK.Extensions;

namespace Elledex.Core
{
    /// <summary>
    /// Cleans up the contact IDs of many contacts in the background (the views' "Kontakt-IDs bereinigen"):
    /// each contact is read from the mail store, its Elledex contact ID and letter properties are set anew
    /// and it is saved back. MessageSaved is raised for each saved contact, Completed at the end;
    /// AbortNextItem stops before the next contact.
    /// </summary>
    public class ContactPropertiesHelper
    {
        public event EventHandler Completed;
        public event EventHandler MessageSaved;

        public bool Finished { get; private set; }
        public bool AbortNextItem { get; set; }

        public Task CleanUpOIContactIDsAsync(ICollection<string> oiContactIDs)
        {
            Finished = false;
            var ids = oiContactIDs.Where(id => id.IsNotEmpty()).Distinct().ToList();
            return Task.Run(() =>
            {
                try
                {
                    foreach (var id in ids)
                    {
                        if (AbortNextItem) break;
                        try
                        {
                            var contact = XPOExtension.TryGetContactItemByContactID(id);
                            if (contact != null && contact.TrySetOIContactIDAndLetterProperties())
                                MessageSaved?.Invoke(this, EventArgs.Empty);
                        }
                        catch (Exception ex)
                        {
                            MiscellaneousExtension.Save(ex, id);
                        }
                    }
                }
                finally
                {
                    Finished = true;
                    Completed?.Invoke(this, EventArgs.Empty);
                }
            });
        }
    }
}
