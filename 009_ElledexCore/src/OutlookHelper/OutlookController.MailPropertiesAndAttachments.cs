/*
 * Creates and saves a fixed company contact, writes null to one MAPI property of a mail item
 * through Redemption, and opens a named attachment of an Outlook item from a fresh temp folder.
 * Each method catches its own exceptions through the Visual Basic error record, so callers never
 * see a throw. Only attachment opening reports the error to the user. COM objects obtained here
 * are released in finally blocks.
 */
using Elledex.Core.Items;
using Microsoft.Office.Interop.Outlook;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using PostSharp.Patterns.Diagnostics;
using System;
using System.Collections;
using System.IO;
using static Elledex.Core.OutlookExtension;
using ContactItem = Elledex.Core.Items.ContactItem;

namespace Elledex.Core.OutlookHelper;

public static partial class OutlookController
{
    [Log]
    public static void CreatePelnenixSoftwareConatct()
    {
        try
        {
            var test = new ContactItem();

            // Properties are set between BeginEdit and SaveContactItem, which stores the contact
            // in the folder path taken from configuration.
            test.BeginEdit();
            test.CompanyName = "Pelnenix Software GmbH & Co. KG";
            test.ContactTelephonePhoneNumbers.BusinessTelephoneNumber = "+49 (30) 000 000 - 10";
            test.ContactTelephonePhoneNumbers.BusinessFaxNumber = "+49 (30) 000 000 - 11";
            test.Email1Address = "info@pelnenixsoftware.example";
            test.BusinessAddress.AddressCity = "Musterstadt";
            test.BusinessAddress.AddressPostalCode = "12345";
            test.BusinessAddress.AddressStreet = "Musterstrasse 1";
            test.SelectedMailingAddress = ContactItem.MailingAddressSelection.Business;
            test.Body = "\r\nDie Adresse wurde automatisch von Outlook Elledex angelegt";
            test.WebPage = "www.pelnenixsoftware.example";
            test.SetLetterProperties(false);
            test.FolderPath = Common.OIConfig.Outlook.Adresse.FolderPath;
            SaveContactItem(test);
        }
        catch (Exception ex)
        {
            // The error is recorded and cleared at once, so a failed contact creation passes
            // silently.
            ProjectData.SetProjectError(ex);
            ProjectData.ClearProjectError();
        }
    }

    [Log]
    public static int GetAppointmentLabelValue(object item)
    {
        return 0;
    }

    [Log]
    public static void RemoveMailProperty(object mail)
    {
        Redemption.MAPIUtils oMapiUtils = null;
        try
        {
            oMapiUtils = RDOLoader.CreateMAPIUtils();
            // Writes null to the property with this raw numeric tag on the passed item.
            oMapiUtils.HrSetOneProp(mail, 0x0E29001E, null, true);
        }
        catch (Exception ex)
        {
            ProjectData.SetProjectError(ex);
            ProjectData.ClearProjectError();
        }
        finally
        {
            if (ObjectExtensions.IsNotNull(oMapiUtils))
            {
                oMapiUtils.Cleanup();
                // The release helper takes an object by ref, so the reference goes through an
                // object local and is cast back afterwards.
                object obj = oMapiUtils;
                ReleaseComObject(ref obj);
                oMapiUtils = (Redemption.MAPIUtils)obj;
            }
        }
    }

    [Log]
    public static void OpenAttachmentFromOlItem(string eid, string attachmentFileName)
    {
        object item = null;
        try
        {
            item = Common.GetOlItem(eid, "", false);
            // Attachments are read by late binding on an untyped item. Every attachment whose file
            // name matches exactly, case included, is handled, so duplicates are each saved and
            // opened.
            foreach (Attachment? attachment in (IEnumerable)NewLateBinding.LateGet(item, null, "Attachments", new object[0], null, null, null))
            {
                if (Operators.CompareString(attachment.FileName, attachmentFileName, false) == 0)
                {
                    // A random folder name keeps each saved copy apart from earlier ones.
                    var attachmentDirectory = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName());
                    var attachmentFileInfo =
                        new FileInfo(Path.Combine(attachmentDirectory,
                            Path.GetFileName(attachmentFileName)));
                    // Path.GetFileName strips directory parts, but a name such as ".." still
                    // resolves outside the new folder; any file whose folder is not exactly the
                    // temp folder is skipped.
                    if (!string.Equals(attachmentFileInfo.DirectoryName, Path.GetFullPath(attachmentDirectory),
                            StringComparison.OrdinalIgnoreCase))
                    {
                        continue;
                    }
                    Directory.CreateDirectory(attachmentFileInfo.DirectoryName);
                    attachment.SaveAsFile(attachmentFileInfo.FullName);
                    // The copy is made read-only before the shell opens it with its associated
                    // program.
                    attachmentFileInfo.IsReadOnly = true;
                    System.Diagnostics.Process.Start(attachmentFileInfo.FullName);
                }
            }
        }
        catch (Exception ex)
        {
            ProjectData.SetProjectError(ex);
            // Unlike the other methods, failures here are shown to the user.
            Common.ShowError(ex, true, "");
            ProjectData.ClearProjectError();
        }
        finally
        {
            // The item is released whether or not the lookup or opening succeeded.
            ReleaseComObject(ref item);
        }
    }
}
