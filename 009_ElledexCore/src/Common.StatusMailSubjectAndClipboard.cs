/*
 * Gives the shared Common class helpers for mail subjects, clipboard links and activity lookups. A
 * subject is a status mail when it starts with any of five status prefixes. AddlinkToClipboard
 * builds a CF_HTML document, and FillHtmlClipboardOffsets writes the header byte offsets before it
 * goes to the clipboard. GetTätigkeitFromActivitySubject returns a known work name from a
 * subject's description, or an empty string.
 */
using System;
using System.Linq;
using System.Windows.Forms;
using Elledex.Core.Items;

namespace Elledex.Core;

public static partial class Common
{
	public static bool CheckIfStartsWithStatusMailPräfix(string subject)
	{
		var isStatusMail = (from prefix in new[]
		{
			StatusMailPräfixUpdate,
			StatusMailPräfixDone,
			StatusMailPräfixResponsible,
			StatusMailPräfixNotResponsible,
			StatusMailPräfixInfo
		}
		select prefix).Any((string prefix) => subject.StartsWith(prefix));
		return isStatusMail;
	}

	public static void AddlinkToClipboard(string address, string title = "")
	{
		if (!address.IsEmptyOrWhiteSpace())
		{
			try
			{
				// The <<<<<<<n markers stand in for the byte offsets the CF_HTML header expects;
				// they are replaced with the computed offsets below.
				var hTMLClipboard = FillHtmlClipboardOffsets($"Version:0.9\r\nStartHTML:<<<<<<<1\r\nEndHTML:<<<<<<<2\r\nStartFragment:<<<<<<<3\r\nEndFragment:<<<<<<<4\r\nSourceURL: {address}\r\n<html>\r\n<body>\r\n<!--StartFragment-->\r\n<a href='{address}'>{title.IfEmptyOrWhiteSpace(address)}</a>\r\n<!--EndFragment-->\r\n</body>\r\n</html>");
				// The user setting chooses between a clickable HTML link and the bare address as
				// plain text.
				if (OIConfigUser.UseActivityHyperlink)
				{
					Clipboard.SetText(hTMLClipboard, TextDataFormat.Html);
				}
				else
				{
					Clipboard.SetText(address);
				}
			}
			catch (Exception ex)
			{
				// Any failure is caught here and passed to SaveIfDebugmodus, so callers never see
				// it.
				ex.SaveIfDebugmodus("");
			}
		}
	}

	private static string FillHtmlClipboardOffsets(string html)
	{
		// Offsets count UTF-8 bytes, not chars, so an "ä" in the address or title adds 2 bytes.
		int BytesBefore(int index) => System.Text.Encoding.UTF8.GetByteCount(html.Substring(0, index));
		// The +2 skips the leading "\r\n", so StartHTML points at "<html>".
		var startHtml = BytesBefore(html.IndexOf("\r\n<html>\r\n<body>", StringComparison.Ordinal) + 2);
		var startFragment = BytesBefore(html.IndexOf("<!--StartFragment-->", StringComparison.Ordinal) + "<!--StartFragment-->".Length);
		var endFragment = BytesBefore(html.LastIndexOf("<!--EndFragment-->", StringComparison.Ordinal));
		var endHtml = System.Text.Encoding.UTF8.GetByteCount(html);
		// Each marker is 8 characters and D8 yields 8 digits, so replacing does not move any
		// computed offset; 120 becomes "00000120".
		return html.Replace("<<<<<<<1", startHtml.ToString("D8")).Replace("<<<<<<<2", endHtml.ToString("D8")).Replace("<<<<<<<3", startFragment.ToString("D8")).Replace("<<<<<<<4", endFragment.ToString("D8"));
	}

	public static string GetTätigkeitFromActivitySubject(string activitySubject)
	{
		string result;
		try
		{
			var subjectFromName = MDB.GetSubjectFromName(activitySubject);
			if (subjectFromName.IsNotNull() && subjectFromName.Description.IsNotEmptyOrWhiteSpace() && subjectFromName.Description.Contains("Tätigkeit:"))
			{
				// The capture runs to the end of the line and excludes any "\r", so the exact
				// Name comparison below also works for "\r\n" descriptions.
				var tmpTätigkeit = System.Text.RegularExpressions.Regex.Match(subjectFromName.Description, "Tätigkeit:\\s*(?'tätigkeit'[^\\r\\n]+)").Groups["tätigkeit"].Value;
				var work = MDB.Workings.FirstOrDefault((MasterData.Work work) => work.Name == tmpTätigkeit);
				if (work.IsNotNull())
				{
					return work.Name;
				}
			}
		}
		catch (Exception ex)
		{
			ex.Save("");
		}
		// Reached when there is no Tätigkeit line or no matching work, or after an exception.
		result = string.Empty;
		return result;
	}
}
