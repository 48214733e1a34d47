/*
 * Reads properties from Redemption mail items and answers three questions about them: whether a
 * mail was sent, whether it has attachments, and whether any attachment looks hidden. IsSentMail
 * tries a series of checks in order and releases the COM objects it obtains before returning. The
 * attachment checks return false when an exception occurs.
 */
using System;
using System.Linq;
using Elledex.Core;
using Redemption;
using static Elledex.Core.OutlookExtension;

/// <summary>
/// Represents a class RDOExtension
/// </summary>
namespace Elledex.Core
{
    public static partial class RDOExtension
    {
        /// <summary>
        /// Gets the value by mapping item.
        /// </summary>
        /// <param name="obj">The object.</param>
        /// <param name="item">The item.</param>
        /// <returns></returns>
        public static object GetValueByMappingItem(RDOMail obj, MappingItem item)
        {
            // A null mapping item returns null without reading the mail.
            if (item.IsNull())
            {
                return null;
            }
            else
            {
                // The value read by the item's tag is also stored on the item, so the caller's
                // item holds the last value read.
                item.Value = obj[item.GetTag()];
                return item.Value;
            }
        }

        public static bool IsSentMail(this RDOMail mail)
        {
            RDOFolder parentFolder = null;
            RDOStore store = null;
            RDOFolder sentMailsFolder = null;

            try
            {
                try
                {
                    store = mail.Store;
                    parentFolder = (RDOFolder)mail.Parent;

                    // Business Contact Manager, public folder and unknown stores skip the Sent
                    // Items lookup and fall through to the checks below.
                    if (!store.StoreKind.EqualsAny(TxStoreKind.skBCM, TxStoreKind.skPublicFolders, TxStoreKind.skUnknown))
                    {
                        sentMailsFolder = store.GetDefaultFolder(rdoDefaultFolders.olFolderSentMail);
                        // A match on the parent folder's EntryID returns true at once; any failure
                        // in this block is ignored.
                        if (parentFolder.EntryID.Equals(sentMailsFolder.EntryID))
                        {
                            return true;
                        }
                    }
                }
                catch (Exception ex)
                {
                }

                try
                {
                    // A parent folder name containing "eingang", compared case-insensitively in
                    // the current culture, means not sent; a null parent skips this check.
                    if (parentFolder?.Name.Contains("eingang", StringComparison.CurrentCultureIgnoreCase) == true)
                    {
                        return false;
                    }
                }
                catch (Exception ex)
                {
                }

                // Last fallback: a mail with no ReceivedBy entry ID counts as sent.
                return mail.ReceivedByEntryID.IsEmptyOrWhiteSpace();
            }
            catch (Exception ex)
            {
                ex.Save("");
            }
            finally
            {
                // This runs on every exit, including the early returns, and releases the three COM
                // references.
                ReleaseCom(ref parentFolder);
                ReleaseCom(ref sentMailsFolder);
                ReleaseCom(ref store);
            }

            // Reached only after the outer catch has logged an exception.
            return false;
        }

        /// <summary>
        /// Determines whether [has non hidden attachments] [the specified mail].
        /// </summary>
        /// <param name="mail">The mail.</param>
        /// <returns></returns>
        public static bool HasAttachments(RDOMail mail, bool excludeHiddenAttachments = true)
        {
            bool hasAttachments = false;

            try
            {
                // If PR_HASATTACH is missing or can't be parsed, TryParse leaves the value false.
                bool.TryParse(mail[MAPITags.PR_HASATTACH]?.ToString(), out hasAttachments);

                if (excludeHiddenAttachments)
                {
                    if (hasAttachments)
                    {
                        // A true value in this named property makes the result false; if it is
                        // missing, the result is true.
                        bool.TryParse(mail["http://schemas.microsoft.com/mapi/id/{00062008-0000-0000-C000-000000000046}/8514000B"]?.ToString(), out bool allAttachmentsHidden);
                        return !allAttachmentsHidden;
                    }
                }
            }
            catch (Exception ex)
            {
            }

            // After an exception, the value parsed before the failure is returned.
            return hasAttachments;
        }

        public static bool HasHiddenAttachments(RDOMail mail)
        {
            try
            {
                // An attachment counts as hidden if its Hidden flag is set, its file name starts
                // with "InboxRuleCondition_", or its ContentID contains an underscore.
                return GetAttachments(mail, false).Any(attachment =>
                 {
                     return attachment.Hidden || attachment.FileName.StartsWith("InboxRuleCondition_") || attachment.ContentID.Contains("_");
                 });
            }
            catch (Exception ex)
            {
            }

            return false;
        }
    }
}
