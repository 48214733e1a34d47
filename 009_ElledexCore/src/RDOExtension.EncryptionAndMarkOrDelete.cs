/*
 * Classifies Redemption mail items by encryption state and stamps processed mail. IsEncrypted and
 * IsClearSigned check whether the item is an RDOEncryptedMessage and read its EncryptionKind.
 * MarkOrDelete flags the item, adds two yes/no user properties, marks it read, saves it and can
 * then move it to Deleted Items. Each failure is caught and cleared through the Visual Basic
 * ProjectData calls, so callers get false or a silent return instead of an exception.
 */
using System;
using Elledex.Core.Items;
using Microsoft.VisualBasic.CompilerServices;
using PostSharp.Patterns.Diagnostics;
using Redemption;

namespace Elledex.Core;

public static partial class RDOExtension
{
    /// <summary>
    /// Without ignoreIsSigned, any RDOEncryptedMessage counts whatever its kind. A clear-signed
    /// message, for example, returns true in both modes, since ecClearSigned is not ecUnknown.
    /// </summary>
    public static bool IsEncrypted(RDOMail mail, bool ignoreIsSigned = false)
    {


        try
        {
            // With ignoreIsSigned, a message whose EncryptionKind is ecUnknown (0) counts as not encrypted.
            if (ignoreIsSigned && mail is RDOEncryptedMessage rdoEncryptedMessage)
                return rdoEncryptedMessage.EncryptionKind != rdoEncryptionKind.ecUnknown;

            return mail is RDOEncryptedMessage;
        }
        catch (Exception exception)
        {
            ProjectData.SetProjectError(exception);
            ProjectData.ClearProjectError();
        }

        // Reached only when the type check or the EncryptionKind read threw.
        return false;
    }

    /// <summary>
    /// True only for an RDOEncryptedMessage whose EncryptionKind is ecClearSigned; any other mail,
    /// or a thrown error, gives false.
    /// </summary>
    public static bool IsClearSigned(RDOMail mail)
    {


        try
        {
            if (mail is RDOEncryptedMessage rdoEncryptedMessage)
                return rdoEncryptedMessage.EncryptionKind == rdoEncryptionKind.ecClearSigned;
        }
        catch (Exception exception)
        {
            ProjectData.SetProjectError(exception);
            ProjectData.ClearProjectError();
        }

        return false;
    }

    public static void MarkOrDelete(RDOMail mail, bool deleteMail = false, bool disableSetFlagStatus = false,
        bool enableSetUPs = true)
    {


        try
        {
            // A null mail makes the whole method do nothing.
            if (mail is not null)
            {


                try
                {
                    // When a read receipt is requested, Common.SetOutlookApplicationFocus runs
                    // before UnRead is cleared further down.
                    if (mail.ReadReceiptRequested) Common.SetOutlookApplicationFocus();
                }
                catch (Exception ex)
                {
                    ProjectData.SetProjectError(ex);
                    ProjectData.ClearProjectError();
                }

                // Built once so every failing step below passes the same subject-bearing text to
                // Save. Reading Subject here is covered only by the outer catch.
                string exMessage = $"Setzen der Markierung fehlgeschlagen. Betreff: {mail.Subject}";


                // Each step has its own try, so one failure does not skip the later steps.
                try
                {
                    if (!disableSetFlagStatus) mail.FlagStatus = 1;
                }
                catch (Exception ex)
                {
                    ProjectData.SetProjectError(ex);
                    ex.Save(exMessage);
                    ProjectData.ClearProjectError();
                }

                if (enableSetUPs)
                {
                    try
                    {
                        // Adds a yes/no user property and sets it to true; the next block repeats
                        // this with the name OI.
                        mail.UserProperties.Add("ElledexMail", rdoUserPropertyType.olYesNo, Type.Missing, Type.Missing)
                            .Value = true;
                    }
                    catch (Exception ex)
                    {
                        ProjectData.SetProjectError(ex);
                        ex.Save(exMessage);
                        ProjectData.ClearProjectError();
                    }


                    try
                    {
                        mail.UserProperties.Add("OI", rdoUserPropertyType.olYesNo, Type.Missing, Type.Missing)
                            .Value = true;
                    }
                    catch (Exception ex)
                    {
                        ProjectData.SetProjectError(ex);
                        ex.Save(exMessage);
                        ProjectData.ClearProjectError();
                    }
                }


                try
                {
                    mail.UnRead = false;
                }
                catch (Exception ex)
                {
                    ProjectData.SetProjectError(ex);
                    ProjectData.ClearProjectError();
                }


                try
                {
                    // Saving before the delete persists the flag, the properties and the read
                    // state on the item that is then moved.
                    mail.Save();
                }
                catch (Exception ex)
                {
                    ProjectData.SetProjectError(ex);
                    ex.Save(exMessage);
                    ProjectData.ClearProjectError();
                }

                // This has no try of its own, so a failing delete falls to the outer catch, which
                // passes an empty message to Save.
                if (deleteMail) mail.Delete(redDeleteFlags.dfMoveToDeletedItems);
            }
        }
        catch (Exception ex)
        {
            ProjectData.SetProjectError(ex);
            ex.Save("");
            ProjectData.ClearProjectError();
        }
    }

    public static ActivityEntries GetActivityEntries(RDOMail mail)
    {
        // Passes false as the second argument, and the item is passed on unchanged as an RDOMail.
        return ActivityEntriesController.GetActivityEntriesFromOlTaskItem(mail, false);
    }
}
