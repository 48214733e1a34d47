using System;
using Word = Microsoft.Office.Interop.Word;
using Microsoft.Office.Interop.Outlook;
using static Elledex.Core.Documents;
using NLog;
using Elledex.Core.Configuration;
using System.Windows.Forms;
using Microsoft.Office.Core;
using Microsoft.Win32;
using Exception = System.Exception;
using App = System.Windows.Forms.Application;

namespace Elledex.Core
{
    /// <summary>
    /// sendet eine E-Mail aus dem Vorgang heraus
    /// </summary>
    public partial class MailSender
    {
        /// <summary>
        ///  legt die ausgehende E-Mail im Vorgang ab und
        ///  legt die ausgehende E- Mail im OI Vorgangspostausgang zur Bearbeitung ab
        /// </summary>
        private void SaveMailItem(bool saveAsDraft = false)
        {

            try
            {
                // Non-short-circuit | and &: & binds tighter, so this returns when olMail is null,
                // or when there are no FileNameOptions and no draft path at the same time. Both
                // sides are always evaluated.
                if (olMail.IsNull() | mailWorkerItem.FileNameOptions.IsNull() & mailWorkerItem.DraftMailPath.IsEmpty())
                {
                    return;
                }
                olMail.Mileage = null;

                // falls diese Option im Outlook aktiv ist muss dir sie ausgestellt werden
                if (olMail.DeleteAfterSubmit)
                {
                    olMail.DeleteAfterSubmit = false;
                }
                // OI eigene Felder zufuegen.
                MailItemController.SetMailTempleteProperties(olMail, itemPropList);
                // Die Vorgangsnummer in der Signatur des E-Mails setzen
                if (mailWorkerItem.DraftMailPath.IsEmpty())
                {
                    var addInfo = "<VorgangID:{0}>".FormatWith(activity.OITaskID);
                    // Fax, web and NotutMail types get no tag. With an empty addInfo, Contains
                    // matches, so the whole tagging block is skipped.
                    if (mailWorkerItem.MailType == Elledex.Core.Items.MailItem.MailType.Fax || mailWorkerItem.MailType == Core.Items.MailItem.MailType.WebMail || mailWorkerItem.MailType == Items.MailItem.MailType.NotutMail)
                        addInfo = "";

                    var body = olMail.Body;
                    // The tag is only added when the body is non-empty and does not already
                    // contain it, ignoring case, so repeated saves do not add it twice.
                    if (body.IsNotEmpty() && !body.Contains(addInfo, StringComparison.CurrentCultureIgnoreCase))
                    {
                        // Wird fuer HTML-E-Mails benoetigt

                        Word.Document oDoc = default;
                        try
                        {
                            // The Word editor is only available when an inspector exists. A
                            // failure is logged and oDoc stays null, which makes the code fall
                            // through to the plain-text or raw HTML branch.
                            oDoc = (Word.Document)olMail.GetInspector.WordEditor;
                        }
                        catch (Exception ex)
                        {
                            ex.Save();
                        }
                        if (olMail.BodyFormat == OlBodyFormat.olFormatPlain)
                        {
                            body += "\r\n\r\n\r\n" + addInfo;
                            olMail.Body = body;
                        }
                        else if (oDoc.IsNotNull())
                        {
                            Word.Range rng = default;
                            Word.Paragraph newParagraph = default;
                            try
                            {
                                rng = oDoc.Range(System.Reflection.Missing.Value, System.Reflection.Missing.Value);
                                rng.InsertParagraphAfter();
                                newParagraph = rng.Paragraphs.Last;
                                newParagraph.Range.InsertAfter(addInfo);
                                // If the new paragraph spans fewer characters than the tag plus
                                // two, the text did not land as plain text. It is then hidden by
                                // matching the font colour to the paragraph shading and shrinking
                                // it to 7pt.
                                if ((newParagraph.Range.End - newParagraph.Range.Start) < addInfo.Length + 2)
                                {
                                    // It could be attached in an image or shape
                                    var lastParaFont = newParagraph.Range.Font;
                                    lastParaFont.ColorIndex = newParagraph.Format.Shading.BackgroundPatternColorIndex;
                                    // wdAuto shading gives no usable colour, so the tag falls back
                                    // to white to stay invisible on a default background.
                                    if (lastParaFont.ColorIndex == Word.WdColorIndex.wdAuto)
                                    {
                                        lastParaFont.ColorIndex = Word.WdColorIndex.wdWhite;
                                    }
                                    lastParaFont.Size = 7;
                                    lastParaFont = null;
                                }

                            }
                            catch (Exception ex)
                            {
                                ex.Save();
                            }
                            finally
                            {
                                // The paragraph and range are released even when insertion failed.
                                // Both may still be null at that point.
                                object comObject = newParagraph;
                                OutlookExtension.ReleaseComObject(ref comObject);
                                comObject = rng;
                                OutlookExtension.ReleaseComObject(ref comObject);
                            }
                        }
                        else if (olMail.BodyFormat != OlBodyFormat.olFormatPlain && olMail.HTMLBody.IsNotEmpty())
                        {
                            // In der letzten Zeile der HTML E-Mail wird die ObjectID eingefuegt
                            olMail.HTMLBody = olMail.HTMLBody.Replace("</body>", @"<br><br><br><p class=MsoNormal><span style='font-size:1.0pt'><a href=:ID:{0}:ID:>:ID:{0}:ID:</a><o:p></o:p></span></p></body>".FormatWith(activity.OITaskID));
                        }

                        // The Word editor is released on every path through the tagging block,
                        // including the plain-text branch.
                        object editor = oDoc;
                        OutlookExtension.ReleaseComObject(ref editor);
                    }
                }
                if (saveAsDraft)
                {
                    //----------------------------eine E-Mail als OI Draft(im Vorgang) ablegen -----------------------------
                    SaveMailItemAsDraft();
                }
                else
                {
                    //----------------------------den Draft per OI ready2Outbox ablegen------------------------------
                    // ausgehende neue E-Mail zur Verarbeitung in den Vorgangspostausgang legen

                    CommandBars cmbs = null;
                    try
                    {
                        cmbs = olInsp.CommandBars;
                        // Only a mail whose Encrypt button is pressed gets a SaveFormat. Any error
                        // reading the ribbon state is swallowed, so the mail is queued with its
                        // existing SaveFormat.
                        if (cmbs.GetPressedMso("EncryptMessage"))
                        {
                            if(Common.OIConfig.Documents.SaveFormatDecryptedMSG == Config.DocumentConfig.SaveFormatDecryptedMessage.Ask)
                            {
                                string pMessage = "Möchten Sie die E-Mail entschlüsselt im Vorgang ablegen?";
                                // Without an owner window handle the prompt is shown unparented.
                                // Otherwise it is shown modal to the Outlook window.
                                if (hwnd == IntPtr.Zero)
                                {
                                    if (pMessage.ShowMsgBox(MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.Yes)
                                    {
                                        mailWorkerItem.SaveFormat = Config.DocumentConfig.SaveFormatDecryptedMessage.Decrypted;
                                    }
                                    else
                                    {
                                        mailWorkerItem.SaveFormat = Config.DocumentConfig.SaveFormatDecryptedMessage.Encrypted;
                                    }
                                }
                                else
                                {
                                    if (ControlExtension.ShowMsgBox(new OutlookWin32Window(hwnd), pMessage, MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.Yes)
                                    {
                                        mailWorkerItem.SaveFormat = Config.DocumentConfig.SaveFormatDecryptedMessage.Decrypted;
                                    }
                                    else
                                    {
                                        mailWorkerItem.SaveFormat = Config.DocumentConfig.SaveFormatDecryptedMessage.Encrypted;
                                    }
                                }
                            }
                            else
                            {
                                mailWorkerItem.SaveFormat = Common.OIConfig.Documents.SaveFormatDecryptedMSG;
                            }
                        }
                    }
                    catch (Exception)
                    {
                    }
                    finally
                    {
                        OutlookExtension.ReleaseCom(ref cmbs);
                    }
                    

                    // Search key, folder path, time and subject must be set before MailWorker.Add,
                    // because the queued item carries them for later filing.
                    mailWorkerItem.SearchKey = olMail.Searchkey();
                    // When no sent folder is set, the default Sent Items of the sending account's
                    // store is used, so SaveSentMessageFolderPath below is never read from a null
                    // folder.
                    if (olMail.SaveSentMessageFolder.IsNull())
                    {
                        olMail.SaveSentMessageFolder = olMail.SendUsingAccount.DeliveryStore.GetDefaultFolder(OlDefaultFolders.olFolderSentMail);
                    }
                    mailWorkerItem.SaveSentMessageFolderPath = olMail.SaveSentMessageFolder.FolderPath;
                    mailWorkerItem.CreationTime = DateTime.Now;
                    if (mailWorkerItem.FileNameOptions.IsNotNull())
                    {
                        mailWorkerItem.FileNameOptions.DocumentSubject = olMail.Subject;
                    }

                    mailWorkerItem.Subject = olMail.Subject;

                    MailWorker.Add(mailWorkerItem);
                }


                return;
            }
            catch (Exception ex)
            {
                ex.Show();
            }
            finally
            {
                // Cleanup runs whether saving succeeded or not. The handler is unhooked, and the
                // released mail and inspector are written back to the fields.
                MailItemController.SetMailTemplatePropertiesEvent -= SetMailTemplatePropertiesHandler;
                MailItem mail = olMail;
                OutlookExtension.ReleaseCom(ref mail);
                olMail = mail;
                Inspector insp = olInsp;
                OutlookExtension.ReleaseCom(ref insp);
                olInsp = insp;

                // Only a draft save reopens the mail, and only when the document folder is online.
                if (saveAsDraft && !Common.IsDocFolderOffline)
                {
                    // neuen Draft wieder oeffnen
                    OpenMailForRelease();
                }
            }
        }


        /// <summary>  legt die neue ausgehende E-Mail im Vorgangspostausgang ab
        ///  ' um eine E-Mail cloud-safe im Vorgang abzulegen muss Outlook die E-Mail nach dem Prinzip "Forms - Published" by Outlook Security State only publish mail items, compose mode ins Draft Ordner ablegen
        ///  ' die E-Mail kann dann die Schliessen wenn noch ungespeicherte Aenderung vorhanden sind. Es kommt kein Fenster
        ///  ' 1. Erst die Draft E-Mail im  Vorgang  per SaveAs ablegen 2. Dann per sendItem Event darauf reagieren und die Draftmail wieder oeffnen und per OI Ready2Outbox -Klickt -simulieren</summary>
        private void SaveMailItemAsDraft()
        {
            try
            {

                // -----------Draft anlegen und den Draft im Vorgangsadressbuch zur weiteren Bearbeitung ablegen

                // Wenn E-Mail als neue ausgehende E-Mail im Vorgang abgelegt und enwurf.msg im vorgangsspezifischen Outlook Profil Ordner geoeffnet wurde
                // wird diese Mail als Draft im Vorgang gespeichert
                // https://support.microsoft.com/en-us/kb/911838
                // The Drafts mail folder added to the Mail folder in every profile created in Outlook 2003 and later.
                // The nonportability issue is related to the Drafts mail folder and is due to a change in the way Outlook 2003 and later versions of Outlook store information about where the Drafts mail folder is located.
                // In Outlook 2000 and earlier versions of Outlook, the Drafts mail folder and the Outbox are one and the same folder.
                // In programming terms, the olFolderDrafts and olFolderOutbox are both represented by the number 16.

                // Fax  11
                // OceFax 15
                // E-Mail 0
                // Brief 10
                // Web E-Mail 16

                if (mailWorkerItem.MailType == Elledex.Core.Items.MailItem.MailType.Fax)
                {
                    // Categories are separated by semicolons, so "Fax" is appended to existing
                    // ones instead of replacing them.
                    if (olMail.Categories.IsEmptyOrWhiteSpace())
                        olMail.Categories = "Fax";
                    else
                        olMail.Categories += ";Fax";
                }

                // 1. die Draft E-Mail im  Vorgang  per SaveAs ablegen
                olMail.Save();// es wird ein Draft File angelegt und wird geladen

                var newMail = MailItemController.GetMailItemFromEntryID(olMail.EntryID, true);
                // MinValue dates together with IsDraft mark the loaded item as never sent or
                // received.
                newMail.RecieveDate = DateTime.MinValue;
                newMail.IsDraft = true;
                newMail.SendDate = DateTime.MinValue;
                //  wenn Default Body Format ist HTML dann wird mit der folgend Option der Bug mit EMBeded Images (dass sie im TextBody angezeigt werden nach altem Kozept)  vermieden Bug MS 4013621
                RegistryKey myKey = null;
                try
                {
                    myKey = Registry.CurrentUser.OpenSubKey(@"Software\Outlook Elledex");
                    // The conversion runs only when the per-user value
                    // ConvertPictureLinksToEmbedded is true. Registry errors are ignored and the
                    // key is always closed.
                    if (myKey.IsNotNull() && Microsoft.VisualBasic.CompilerServices.Operators.ConditionalCompareObjectEqual(myKey.GetValue("ConvertPictureLinksToEmbedded", false), true, false))
                    {
                        Common.RDOSession.ConvertPictureLinksToEmbedded(newMail.Path);
                    }

                }
                catch (Exception)
                {
                }
                finally
                {
                    if (myKey.IsNotNull()) { myKey.Close(); }
                }

                Documents.FileNameOptions fnoNewDraft = default;
                // fnoNewDraft is the same object as mailWorkerItem.FileNameOptions, so the new
                // FileName is seen in createAdress below. If FileNameOptions is null, the outer
                // catch logs the error and no address entry is made.
                fnoNewDraft = mailWorkerItem.FileNameOptions;
                fnoNewDraft.DocumentSubject = olMail.Subject;
                fnoNewDraft.Template = olMail.Subject;
                fnoNewDraft.TemplatePath = newMail.Path;
                fnoNewDraft.FileName = fnoNewDraft.CreateFileName();
                // im Adressbuch ablegen
                Common.MainForm.RunInUIThread(() =>
                {
                    Func<MAPIFolderWrapper, AddressItemWrapper> createAdress = delegate (MAPIFolderWrapper fld) { AddressItemWrapper ai = activity.CreateAdress(mailWorkerItem.BPOrgClientAddress, System.IO.Path.GetFileNameWithoutExtension(mailWorkerItem.FileNameOptions.FileName), fld, mailWorkerItem.CreationTime); ai.AddIsDraft(true); return ai; };

                    try
                    {
                        // An entry is written for each configured folder, the document folder and
                        // the decrypted folder, so one draft can appear twice.
                        if (mailWorkerItem.FileNameOptions.RelativeDocFolder.IsNotEmpty())
                        {
                            MAPIFolderWrapper foDoc = activity.GetFolder(mailWorkerItem.FileNameOptions.RelativeDocFolder);
                            if (foDoc.IsNotNull())
                            {var ai = createAdress(foDoc);  }
                        }

                        if (mailWorkerItem.FileNameOptions.RelativeDecryptedDocFolder.IsNotEmpty())
                        {
                            MAPIFolderWrapper foDocEnc = activity.GetFolder(mailWorkerItem.FileNameOptions.RelativeDecryptedDocFolder);
                            if (foDocEnc.IsNotNull())
                            {
                                var ai = createAdress(foDocEnc);

                                AddressItem aiNew = ai.AddADIXML();
                                // Pending window messages are processed before the RTF text is
                                // read from the newly created item.
                                App.DoEvents();
                                aiNew.RTFAsMailText = aiNew._AddressItemWrapper.GetRTFASMailText;


                            }
                        }
                        // The add-mail button is enabled again only after the address entries were
                        // attempted.
                        if(button!=null)
                            button.btnAddNewMail.Enabled = true;
                    }
                    catch (Exception ex)
                    {
                        ex.Save();
                    }

                });
            }
            catch (Exception ex)
            {
                ex.Save();
            }
        }

        /// <summary>
        /// Operation Cancel-- hier Cancel = false
        /// Cancel=Wenn set to TRUE Der Sendevorgang der E- Mail wird abgebrochen
        ///  ein Mailitem kann ohne direkte userinteraktion abgeschickt werden die mail.send-event wird ausgeloest
        /// </summary>
        private void mail_Send(ref bool Cancel)
        {
            // Cancel is never set, so sending always continues after the mail has been queued.
            SaveMailItem();
        }
    }
}
