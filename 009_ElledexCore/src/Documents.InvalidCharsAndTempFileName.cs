using System;
using System.Linq;
using System.IO;

using Microsoft.VisualBasic;
using PGK.Extensions;

namespace Elledex.Core;
// Class: Documents

public partial class Documents
{
	public static string StripSigns(string DocPath)
	{

		try {
			if (DocPath.IsEmpty())
				return "";

			// The file name and the directory are each cleaned by their own rules, then taken from
			// the cleaned string.
			var fileName = Path.GetFileName(RemoveInvalidFileNameChars(DocPath));
			var strPath = Path.GetDirectoryName(RemoveInvalidDirectoryNameChars(DocPath));

			if (Common.OIConfig.Documents.SharePointReplaceUnd) {
				if (strPath.IsNotEmptyOrWhiteSpace()) {
					strPath = strPath.ReplaceAll(new[] { "~", "%", "&", "{", "}", "." }, "-");
				}


				if (fileName.IsNotEmptyOrWhiteSpace()) {
					// Only the name part is changed, so the extension dot stays: "a.b.txt" becomes
					// "a-b.txt".
					fileName = Path.GetFileNameWithoutExtension(fileName).ReplaceAll(new[] { "~", "%", "&", "{", "}", "." }, "-") + Path.GetExtension(fileName);
				}
			}

			if (string.IsNullOrEmpty(fileName)) {
				DocPath = strPath;
			} else if (string.IsNullOrEmpty(strPath)) {
				DocPath = fileName;
			} else {
				// A colon in the file name is replaced only when both a directory and a file name
				// are present.
				DocPath = Path.Combine(strPath, fileName.Replace(":", "-"));
			}

			// Besondere Zeichen korrigieren (not the system's separator: under Mono the folder above is joined by "/")
			DocPath = DocPath.ReplaceAll(new[] { "/", "#", "//", ";", "\"", "|", "*", "<", ">", "?" }.Where(sign => !sign.Contains(Path.DirectorySeparatorChar)).ToArray(), "-");
			if (Common.OIConfig.Documents.AllowSpaceInDocPath == false) {
				DocPath = DocPath.Replace("  ", "_");
				DocPath = DocPath.Replace(" ", "_");
			}

			// Collapsing "\\" would turn a UNC prefix "\\server" into "\server", so one backslash
			// is added back to keep it a UNC path.
			if (DocPath.StartsWith(@"\\")) {
				DocPath = @"\" + DocPath.Replace(@"\\", @"\");
			} else {
				DocPath = DocPath.Replace(@"\\", @"\");
			}

			// Each Replace is a single pass, so "____" ends as "__".
			DocPath = DocPath.Replace("__", "_");
			DocPath = DocPath.Replace("___", "_");
			DocPath = DocPath.Replace("--", "-");

			if (Common.OIConfig.Documents.Linux) {
				DocPath = DocPath.ConvertUmlaute();
			}


		} catch (Exception ex) {
			// On an exception the partly processed path is returned.
			ex.Save("DocPath:  " + DocPath);
		}

		return DocPath;
	}
	public static string RemoveInvalidFileNameChars(string filePath)
	{
		try {
			if (string.IsNullOrEmpty(filePath)) {
				return filePath;
			}

			// Backslashes and the system's own separator ("/" under Mono) count as separators here; on Windows "/" is
			// replaced as an invalid character.
			filePath = filePath.Substring(filePath.LastIndexOfAny(new[] { '\\', Path.DirectorySeparatorChar }) + 1);

			// filename alleine ohne Pfad
			if ((filePath != "")) {
				// Array mit verbotenen Zeichen holen und durchlaufen
				var strChar = System.IO.Path.GetInvalidFileNameChars();
				foreach (var ch in strChar) {
					// Vorkommen von verbotenen Zeichen innerhalb der Datei/Ordner-Bezeichung durch Minus ersetzen
					// Befindet sich das fragliche Zeichen innerhalb des Dateinamens/Ordners
					filePath = filePath.Replace(ch.ToString(), "-");
				}
			}
		} catch(Exception ex) {
			Common.ShowError(ex, false, "FilePath: " + filePath);
		}

		return filePath;
	}
	public static string RemoveInvalidDirectoryNameChars(string filePath)
	{
		try {
			if (string.IsNullOrEmpty(filePath)) {
				return filePath;
			}

			if ((filePath != "")) {
				// Array mit verbotenen Zeichen holen und durchlaufen
				var strChar = System.IO.Path.GetInvalidFileNameChars();
				foreach (var ch in strChar) {
					if ((ch.ToString() != ":") && (ch.ToString() != "\\") && (ch.ToString() != "/")) {
						// Vorkommen von verbotenen Zeichen innerhalb der Datei/Ordner-Bezeichung durch Minus ersetzen
						// Befindet sich das fragliche Zeichen innerhalb des Dateinamens/Ordners
						filePath = filePath.Replace(ch.ToString(), "-");
					} else if ((ch.ToString() == ":") & (filePath.Length > 1)) {
						// The first two characters are kept so a drive colon such as "C:"
						// survives; every later colon becomes "-".
						filePath = filePath.Substring(0, 2) + filePath.Substring(2).Replace(ch.ToString(), "-");
					}
				}
			}
		} catch(Exception ex) {
			Common.ShowError(ex, false, "FilePath: " + filePath);
		}
		return filePath;
	}


	public static string GetTempFileName(string fileName, bool Ol2003Doc = false)
	{
		// The random name is not created on disk; the extension is then taken from fileName.
		var tempFileName = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName());
		if (Ol2003Doc)
			tempFileName = Path.Combine(Path.GetTempPath(), "#IP#" + Path.GetRandomFileName());

		var newTempFileName = Path.ChangeExtension(tempFileName, Path.GetExtension(fileName));
		return newTempFileName;
	}

}
