/*
 * Inserts a salutation line ("letter title") at the top of an Outlook mail being composed. When
 * the mail has no Word editor it edits the HTML text, and when it has one it writes into the Word
 * document and places the cursor after the title. In the HTML path it replaces a known placeholder
 * or salutation, or types a marker with SendKeys and swaps it for the title, or else prepends a
 * DIV. Afterwards, RTF mails get their attachments repositioned: by default past the end of the
 * body, and for one licence after the sender's department or last name. Word COM references are
 * released at the end, and errors in the editing steps are logged and swallowed.
 */
using System;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.Drawing;
using System.Reflection;
using System.Runtime.CompilerServices;
using System.Windows.Forms;
using Elledex.Core.My;
using Elledex.Enums;
using Microsoft.Office.Interop.Outlook;
using Microsoft.Office.Interop.Word;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using PGK.Extensions;
using PostSharp.Patterns.Diagnostics;
using Application = Microsoft.Office.Interop.Word.Application;
using Selection = Microsoft.Office.Interop.Word.Selection;
using Attachment = Microsoft.Office.Interop.Outlook.Attachment;
using Clipboard = System.Windows.Forms.Clipboard;
using Exception = System.Exception;
using Object = System.Object;

namespace Elledex.Core;

internal static class MailItemExtension
{
    /// <summary>The Word document of the mail's editor; null when the mail has no Word editor.</summary>
    public static Document GetWordDocumentBody(this MailItem olMailItem) => olMailItem.GetInspector?.WordEditor as Document;

    /// <summary>The Word document of the appointment's editor; null when it has no Word editor.</summary>
    public static Document GetWordDocumentBody(this AppointmentItem olAppointmentItem) => olAppointmentItem.GetInspector?.WordEditor as Document;

    /// <summary>The mail's search key (PR_SEARCH_KEY) as hex text; it stays the same when the mail is sent and moved.</summary>
    public static string Searchkey(this MailItem olMailItem) =>
        olMailItem.PropertyAccessor.GetProperty("http://schemas.microsoft.com/mapi/proptag/0x300B0102") is byte[] key
            ? BitConverter.ToString(key).Replace("-", "") : "";

    /// <summary>
    /// Writes letterTitle followed by a comma at the top of the mail body; trennLinie adds a
    /// horizontal line below it, but only when the mail has a Word editor. The Word editor and the
    /// late-bound HtmlBody are both reached through the item's inspector.
    /// </summary>
    [Log]
    public static void SetLetterTitleMail(this MailItem olMailItem, string letterTitle, bool trennLinie = false)
    {
        // Configuration switch: when set, the mail is left untouched.
        if (Common.OIConfig.DisableAutoMailTitle)
        {
            return;
        }

        try
        {
            Document? wordDocumentBody = null;
            Application? applicationWord = null;
            Selection? selection = null;
            // An empty title falls back to a fixed default salutation, so the inserted line is not
            // just a comma.
            if (letterTitle.IsEmpty())
            {
                letterTitle = "Sehr geehrte Damen und Herren";
            }

            try
            {
                // Format captured before any change so the final step can restore it.
                var bodyFormat = olMailItem.BodyFormat;
                wordDocumentBody = olMailItem.GetWordDocumentBody();
                // No Word editor: work on the HTML text. The placeholders are tried in list order
                // and only the first one found is replaced.
                if (wordDocumentBody.IsNull())
                {
                    string htmlBody = olMailItem.HTMLBody;
                    List<string> list =
                    [
                        "{LetterTitle}"
                    ];
                    // For one specific licence name, the plain salutation words and each
                    // salutation from master data are matched too; the comma-bearing variants come
                    // before the bare name so an existing trailing comma is consumed, since the
                    // replacement supplies its own comma.
                    if (Operators.CompareString(Common.OIConfig.LizenzName, "Beispielkanzlei Nord", false) == 0)
                    {
                        list.Add("Sehr geehrte");
                        foreach (Elledex.Core.Items.MasterData.AdrField adrField in Common.MDB.Salutions)
                        {
                            list.Add(adrField.Name + " ,");
                            list.Add(adrField.Name + ",");
                            list.Add(adrField.Name);
                        }
                    }

                    bool titleInserted = false;
                    foreach (string listEntry in list)
                    {
                        string item = listEntry;
                        if (!htmlBody.Contains(item))
                        {
                            continue;
                        }

                        // The match position comes from a late-bound IndexOf on the inspector's
                        // current item HtmlBody; if the binder reports the argument as
                        // by-reference, its returned value is copied back into item.
                        var currentHtmlBody = Versioned.CallByName(olMailItem.GetInspector.CurrentItem, "HtmlBody", CallType.Get);
                        var originalHtmlBody = htmlBody;
                        object?[]? indexOfArguments = new object[1] { item };
                        bool[]? copyBack = new bool[1] { true };
                        object indexResult = NewLateBinding.LateGet(currentHtmlBody, null, "IndexOf", indexOfArguments, null, null, copyBack);
                        if (copyBack[0])
                        {
                            item = (string?)Conversions.ChangeType(RuntimeHelpers.GetObjectValue(indexOfArguments[0]), typeof(string));
                        }

                        object titleIndex = RuntimeHelpers.GetObjectValue(indexResult);
                        // Splices the title over the match. Example: body "<p>{LetterTitle}</p>"
                        // with the item at index 3 and length 13, and title "Dear Sir", gives
                        // "<p>Dear Sir,</p>".
                        htmlBody = $"{originalHtmlBody.Substring(0, Conversions.ToInteger(titleIndex))}{letterTitle},"
                                   + originalHtmlBody.Substring(Conversions.ToInteger(Operators.AddObject(titleIndex, item.Length)));
                        titleInserted = true;
                        break;
                    }

                    try
                    {
                        // Nothing matched: with the user option set and a non-empty body the title
                        // is typed into the live editor; otherwise a DIV with the title is
                        // prepended.
                        if (!titleInserted)
                        {
                            if (Common.OIConfigUser.AlternativeMailLetterTitle && htmlBody.IsNotEmpty())
                            {
                                // Keystrokes go to whichever window has focus: five Tabs are sent
                                // and Ctrl+Home moves to the start before the marker and a comma
                                // are typed.
                                SendKeys.SendWait("{TAB}");
                                SendKeys.SendWait("{TAB}");
                                SendKeys.SendWait("{TAB}");
                                SendKeys.SendWait("{TAB}");
                                SendKeys.SendWait("{TAB}");
                                SendKeys.SendWait("^{HOME}");
                                var marker = "¾¾¾¾¾¾¾¾¾¾";
                                SendKeys.SendWait("{0},".FormatWith(marker));
                                htmlBody = olMailItem.HTMLBody;
                                var markerLength = marker.Length;
                                // Searches the re-read HTML for the marker, then for ever shorter
                                // suffixes of it (10 characters, then 9, down to 1), so a marker
                                // whose first characters were lost is still found; the first
                                // suffix present is replaced by the title and a comma.
                                for (var position = 1; position <= markerLength; position++)
                                {
                                    var markerPart = marker.Substring(position - 1);
                                    if (htmlBody.Contains(markerPart))
                                    {
                                        htmlBody = htmlBody.Replace(markerPart, letterTitle + ",");
                                        titleInserted = true;
                                        break;
                                    }
                                }

                                // Strips any leftover marker characters, whether or not a suffix
                                // was replaced.
                                htmlBody = htmlBody.Replace("¾", "");
                                // Marker not found: prepend the title in a DIV followed by two
                                // line breaks, using Arial when the Outlook version number is
                                // below 2007 and Calibri otherwise.
                                if (!titleInserted)
                                {
                                    if ((int)Common.OutlookVersion < 2007)
                                    {
                                        htmlBody = $"<DIV><FONT size=2 face=Arial>{letterTitle},</FONT></DIV><BR><BR>{htmlBody}";
                                    }
                                    else
                                    {
                                        htmlBody = $"<DIV><FONT size=2 face=Calibri>{letterTitle},</FONT></DIV><BR><BR>{htmlBody}";
                                    }
                                }

                                olMailItem.HTMLBody = htmlBody;
                            }
                            else if ((int)Common.OutlookVersion < 2007)
                            {
                                // Without the option, or with an empty body, the DIV is prepended
                                // with no extra breaks, again choosing the font by version.
                                olMailItem.HTMLBody = $"<DIV><FONT size=2 face=Arial>{letterTitle},</FONT></DIV>{olMailItem.HTMLBody}";
                            }
                            else
                            {
                                olMailItem.HTMLBody = $"<DIV><FONT size=2 face=Calibri>{letterTitle},</FONT></DIV>{olMailItem.HTMLBody}";
                            }
                        }
                    }
                    catch (Exception ex)
                    {
                        ProjectData.SetProjectError(ex);
                        SendKeys.Send("{0},".FormatWith(letterTitle));
                        ProjectData.ClearProjectError();
                    }
                }
                else
                {
                    // Word editor path. Example: "Dear Sir" becomes "Dear Sir,\n\n" (10
                    // characters), inserted at the very start of the whole document range.
                    letterTitle = "{0},{1}{1}".FormatWith(letterTitle, "\n");
                    wordDocumentBody.Range(Missing.Value, Missing.Value).InsertBefore(letterTitle);
                    applicationWord = wordDocumentBody.Application;
                    selection = applicationWord.Selection;
                    if (selection.IsNotNull())
                    {
                        // Moving Start to 10 puts the selection right after the inserted block.
                        // With trennLinie, three newlines are added, the start moves to 13, a
                        // standard horizontal line is added there, two more newlines follow, and
                        // the start goes back to 10.
                        selection.Start = letterTitle.Length;
                        if (trennLinie)
                        {
                            selection.Range.InsertAfter("{0}{0}{0}".FormatWith("\n"));
                            selection.Start = letterTitle.Length + "{0}{0}{0}".FormatWith("\n").Length;
                            InlineShapes inlineShapes = selection.InlineShapes;
                            inlineShapes.AddHorizontalLineStandard();
                            selection.Range.InsertAfter("{0}{0}".FormatWith("\n"));
                            selection.Start = letterTitle.Length;
                        }

                        // Setting End to the same offset collapses the selection, leaving the
                        // caret just after the title block.
                        selection.End = letterTitle.Length;
                    }
                }

                // A non-HTML mail whose subject begins with the status-mail prefix is switched to
                // HTML, and the saved format is updated so the final step does not switch it back.
                // Otherwise only RTF mails get their attachments repositioned.
                if (olMailItem.BodyFormat != OlBodyFormat.olFormatHTML && Common.CheckIfStartsWithStatusMailPräfix(olMailItem.Subject))
                {
                    olMailItem.BodyFormat = OlBodyFormat.olFormatHTML;
                    bodyFormat = OlBodyFormat.olFormatHTML;
                }
                else if (bodyFormat == OlBodyFormat.olFormatRichText)
                {
                    var attachmentIndex = 0;
                    foreach (Attachment attachment in olMailItem.Attachments)
                    {
                        // Default position is just past the end of the plain body plus the
                        // attachment index. Example: a 120-character body puts the first
                        // attachment at 121 and the second at 122. If reading Body throws, the
                        // position stays 1 plus the index.
                        var attachmentPosition = 1 + attachmentIndex;
                        try
                        {
                            attachmentPosition += olMailItem.Body.Length;
                        }
                        catch (Exception ex)
                        {
                            ProjectData.SetProjectError(ex);
                            ProjectData.ClearProjectError();
                        }

                        // For one specific licence name each attachment is placed after the
                        // sender's department, when it is set and appears in the body, or else
                        // after the sender's last name.
                        if (Operators.CompareString(Common.OIConfig.LizenzName, "Beispielkanzlei Nord", false) == 0)
                        {
                            if (wordDocumentBody.IsNull())
                            {
                                var attachmentHtmlBody = olMailItem.HTMLBody;
                                // First attachment only: every occurrence of the title gets two
                                // <br> tags and two CRLFs in front of it.
                                if (attachmentIndex == 0)
                                {
                                    attachmentHtmlBody = attachmentHtmlBody.Replace(letterTitle, "<br><br>{0}{0}{1}".FormatWith("\r\n", letterTitle));
                                }

                                if (Common.BenutzerAbs.Department.IsNotEmptyOrWhiteSpace() && olMailItem.Body.Contains(Common.BenutzerAbs.Department))
                                {
                                    if (attachmentIndex != 0)
                                    {
                                        attachmentHtmlBody = attachmentHtmlBody.Replace(Common.BenutzerAbs.Department.Trim(), Common.BenutzerAbs.Department + "<br>");
                                        // Position is computed from the plain-text Body, not the
                                        // HTML. Example: a department found at 50 with length 10
                                        // gives 50+10+1+1-8 = 54 for the second attachment, and
                                        // the first attachment gets 50+10+1+0-11 = 50.
                                        attachmentPosition = olMailItem.Body.IndexOf(Common.BenutzerAbs.Department) + Common.BenutzerAbs.Department.Length + 1 + attachmentIndex - 8;
                                    }
                                    else
                                    {
                                        attachmentPosition = olMailItem.Body.IndexOf(Common.BenutzerAbs.Department) + Common.BenutzerAbs.Department.Length + 1 + attachmentIndex - 11;
                                    }
                                }
                                else if (attachmentIndex != 0)
                                {
                                    // For later attachments a <br> is added after every occurrence
                                    // of the trimmed last name; the position uses +2 instead of
                                    // +1, with the same -8 and -11 offsets as the department case.
                                    attachmentHtmlBody = attachmentHtmlBody.Replace(Common.BenutzerAbs.LastName.Trim(), Common.BenutzerAbs.LastName + "<br>");
                                    attachmentPosition = olMailItem.Body.IndexOf(Common.BenutzerAbs.LastName) + Common.BenutzerAbs.LastName.Length + 2 + attachmentIndex - 8;
                                }
                                else
                                {
                                    attachmentPosition = olMailItem.Body.IndexOf(Common.BenutzerAbs.LastName) + Common.BenutzerAbs.LastName.Length + 2 + attachmentIndex - 11;
                                }

                                // Written back before the next attachment, so later iterations
                                // read the already changed body.
                                olMailItem.HTMLBody = attachmentHtmlBody;
                            }
                            else
                            {
                                // Word path: the document's first inline shape is moved instead of
                                // setting Position. Indexing is 1-based and throws when the
                                // document has none, which the outer catch logs.
                                InlineShape inlineShape = wordDocumentBody.InlineShapes[1];
                                applicationWord = wordDocumentBody.Application;
                                selection = applicationWord.Selection;
                                Find find = selection.Find;
                                if (Common.BenutzerAbs.Department.IsNotEmptyOrWhiteSpace() && olMailItem.Body.Contains(Common.BenutzerAbs.Department))
                                {
                                    find.Text = Common.BenutzerAbs.Department;
                                }
                                else
                                {
                                    find.Text = Common.BenutzerAbs.LastName;
                                }

                                // Execute selects the found name, and InsertAfter extends that
                                // selection over the placeholder text. The placeholder is then
                                // found and selected on its own so the paste replaces it. The
                                // first attachment gets a blank line before the placeholder, later
                                // ones a single line break.
                                find.Execute();
                                find = null;
                                if (attachmentIndex == 0)
                                {
                                    selection.InsertAfter("\r\n\r\n%Attachment%");
                                }
                                else
                                {
                                    selection.InsertAfter("\r\n%Attachment%");
                                }

                                Find attachmentFind = selection.Find;
                                attachmentFind.Text = "%Attachment%";
                                attachmentFind.Execute();
                                // Copy and Paste go through the system clipboard, so its data
                                // object, audio, file list, image and text are saved first and
                                // restored afterwards.
                                var dataObject = Clipboard.GetDataObject();
                                var audioStream = Clipboard.GetAudioStream();
                                StringCollection? fileDropList = Clipboard.GetFileDropList();
                                Image image = Clipboard.GetImage();
                                string clipboardText = Clipboard.GetText();
                                // The copy is pasted over the placeholder, then the original shape
                                // is deleted, which completes the move.
                                inlineShape.Range.Copy();
                                selection.Range.Paste();
                                inlineShape.Delete();
                                try
                                {
                                    // Each restore has its own try, because setters such as
                                    // SetImage and SetText throw on null or empty values and one
                                    // failure should not skip the rest.
                                    Clipboard.SetDataObject(dataObject);
                                }
                                catch (Exception ex)
                                {
                                    ProjectData.SetProjectError(ex);
                                    ProjectData.ClearProjectError();
                                }

                                try
                                {
                                    Clipboard.SetAudio(audioStream);
                                }
                                catch (Exception ex)
                                {
                                    ProjectData.SetProjectError(ex);
                                    ProjectData.ClearProjectError();
                                }

                                try
                                {
                                    Clipboard.SetFileDropList(fileDropList);
                                }
                                catch (Exception ex)
                                {
                                    ProjectData.SetProjectError(ex);
                                    ProjectData.ClearProjectError();
                                }

                                try
                                {
                                    Clipboard.SetImage(image);
                                }
                                catch (Exception ex)
                                {
                                    ProjectData.SetProjectError(ex);
                                    ProjectData.ClearProjectError();
                                }

                                try
                                {
                                    Clipboard.SetText(clipboardText!);
                                }
                                catch (Exception ex)
                                {
                                    ProjectData.SetProjectError(ex);
                                    ProjectData.ClearProjectError();
                                }
                            }
                        }

                        // Position is set only when there is no Word editor; in the Word case the
                        // shape was already moved inside the document.
                        if (wordDocumentBody.IsNull())
                        {
                            attachment.Position = attachmentPosition;
                        }

                        attachmentIndex++;
                    }
                }

                // Restores the format read at the start if anything changed it.
                if (olMailItem.BodyFormat != bodyFormat)
                {
                    olMailItem.BodyFormat = bodyFormat;
                }
            }
            catch (Exception ex)
            {
                // Errors while editing are logged through Save and then swallowed here.
                ProjectData.SetProjectError(ex);
                ex.Save();
                ProjectData.ClearProjectError();
            }
            finally
            {
                // Releases the Word COM references held in the three locals; each goes through an
                // object local because the helper takes a ref object.
                object comObject = selection;
                OutlookExtension.ReleaseComObject(ref comObject);
                comObject = applicationWord;
                OutlookExtension.ReleaseComObject(ref comObject);
                comObject = wordDocumentBody;
                OutlookExtension.ReleaseComObject(ref comObject);
            }
        }
        catch (Exception)
        {
            throw;
        }
    }
}
