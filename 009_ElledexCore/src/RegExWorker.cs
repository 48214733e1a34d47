using System;
using System.IO;
using System.Linq;
using System.Runtime.InteropServices;
using System.Text.RegularExpressions;
using Microsoft.VisualBasic.CompilerServices;
using PostSharp.Patterns.Diagnostics;


/// <summary>
/// ''' Baut einen regulären Ausdruck anhand einer Zeichenfolge.
/// ''' </summary>
/// ''' <remarks>
/// ''' </remarks>

namespace Elledex.Core
{
	public class RegExWorker
	{
		/// <summary>
		/// Case is ignored, so [A-z] also matches lower case; that range includes the punctuation
		/// between Z and a.
		/// </summary>
		public const RegexOptions OptStandard = RegexOptions.IgnoreCase | RegexOptions.Multiline | RegexOptions.CultureInvariant;

		/// <summary>
		/// ''' Stores the text to work on
		/// ''' </summary>
		/// ''' <param name="txt"></param>
		/// ''' <remarks></remarks>
		public RegExWorker(string txt)
		{
			_txt = txt;
		}

		private string _txt;

		/// <summary>
		/// ''' Extracts the first EMailaddress from the text in lower case
		/// ''' </summary>
		/// ''' <param name="txt"></param>
		/// ''' <returns></returns>
		/// ''' <remarks></remarks>
		public static string CheckEmailAddressAndFormat(string txt)
		{
			string checkEmailAddressAndFormatRet = default;
			Regex mRegEx;

			// Suchmuster für Email
			mRegEx = new Regex(@"\b[A-z0-9._%+-]+@[A-z0-9.-]+\.[A-z]{2,4}\b", OptStandard);

			// Suchen und Ersetzen - Match ist Case Sensitive standardmässig auf False setzen
			checkEmailAddressAndFormatRet = mRegEx.Match(txt).Value.ToLower();
			// With no match the whole trimmed input is returned with apostrophes removed, so the
			// result may not be an address and is not lower-cased.
			if (StringExtensions.IsEmptyOrWhiteSpace(checkEmailAddressAndFormatRet))
			{
				// Manchmal verstecken sich hier Steuerzeichen mit drin
				checkEmailAddressAndFormatRet = txt.Trim().Replace("'", "");
			}
			return checkEmailAddressAndFormatRet;
		}

		public string CheckEmailAddressAndFormatWithHighKomata()
		{
			Regex mRegEx;
			string mEMailAddress;

			// Suchmuster für Email
			mRegEx = new Regex("\\b[A-z0-9._%+-]+@[A-z0-9.-]+\\.[A-z]{2,4}\\b", OptStandard);
			mEMailAddress = _txt;

			// Suchen und Ersetzen - Match ist Case Sensitive standardmässig auf False setzen
			try
			{
				// Any exception leaves the text unchanged, because mEMailAddress still holds _txt.
				mEMailAddress = mRegEx.Replace(_txt, new MatchEvaluator(FormatMatchEmailAddress));
			}
			catch (Exception)
			{
			}

			return mEMailAddress;
		}

		private string FormatMatchEmailAddress(Match m)
		{
			try
			{
				// Htm kann zu falschem Ersetzungen führen
				if (m.Index > 0 && Operators.CompareString(_txt.Substring(m.Index - 1, 1), "'", false) == 0)
				{
					// Einfache Komata, also schon gut formatiert
					return m.ToString();
				}
				else
				{
					// NICHT gut formatiert, also eigene Komatas hinzufügen
					return string.Format("'{0}'", m.ToString());
				}

			}
			catch (Exception)
			{
			}
			return m.ToString();
		}

		///// <summary>
		///// Removes hyperlink remnants around email addresses
		///// </summary>
		///// <param name="input"></param>
		///// <returns></returns>
		///// <remarks></remarks>
		public static string ReplaceEmailHyperlinks(string input)
		{
			// Suchen nach Hyperlinks  die mailto haben oder mit CAPITAL LETTERS enden
			Regex mRegEx = new Regex("HYPERLINK[\\s]*\"[<|']*" + "(mailto:|File://|http://)*" + @"\b" + "[A-Z0-9._%+-]+@*" + "[A-Z0-9.-]*\\." + "[A-Z]{2,4}" + @"\b" + "[>|']*[\\\\|/]*\"", OptStandard);

			// Suchen und Ersetzen - Match ist Case Sensitive standardmässig auf False setzen
			try
			{
				//Entferne alle hyperlinks
				input = mRegEx.Replace(input, "");


				// Nun entferne die remnants von alten hyperlinks wo mailto übrigbleibt und vorher kein HyperLink steht
				mRegEx = new Regex("mailto:HYPERLINK ", OptStandard);
				input = mRegEx.Replace(input, "");

				//These are remnants where File:// is in place and the dilimiters instead  mailto: http:
				mRegEx = new Regex("(File://mailto:File://(mailto:)*)|(File://http:File://)|(File://http://)", OptStandard);
				input = mRegEx.Replace(input, "");

			}
			catch (Exception)
			{
			}
			return input;
		}





		///// <summary>
		///// Maskiert die Sonderzeichen einer Zeichenfolge für einen regulären Ausdruck
		///// </summary>
		///// <remarks></remarks>
		public static string GetRegexPatternFromString(string input)
		{
			string c;

			// Backslash is escaped first so the backslashes added by later replacements are not
			// doubled. Dot, hyphen and whitespace are left unescaped.
			c = input.Replace("\\", "\\\\").Replace("/", "\\/").Replace("$", "\\$").Replace("^", "\\^").Replace("{", "\\{").Replace("[", "\\[").Replace("(", "\\(").Replace("|", "\\|").Replace(")", "\\)").Replace("*", "\\*").Replace("+", "\\+").Replace("?", "\\?").Replace("}", "\\}").Replace("]", "\\]");
			return c;
		}

		/// <summary>
		/// Liefert UNC-Pfad für gemappte Netzlaufwerke
		/// </summary>
		/// <param name="driveLetter"></param>
		/// <returns></returns>
		private static string GetUncPathFromNetworkdevice(string driveLetter)
		{
			string functionReturnValue = "";

			int Size = 260;

			// The buffer is pre-filled because VBByRefStr marshals the string content itself as
			// the output area, sized by Size.
			string sb = new string(' ', Size);

			try
			{
				// Only the first character is used, so "Z", "Z:" and "Z:\" all become "Z:"; an
				// empty string throws and yields "".
				string drive = driveLetter.Substring(0, 1) + ":";
				WNetGetConnection(ref drive, ref sb, ref Size);

				// WNetGetConnection writes a NUL-terminated name into the padded buffer; if no NUL
				// is present IndexOf returns -1, Substring throws and the catch leaves the result
				// empty.
				functionReturnValue = sb.Substring(0, sb.IndexOf('\0'));
			}
			catch (Exception)
			{
			}
			return functionReturnValue;
		}
		public static string ConvertUNCPathToPathDirectMatch(string uncPath)
		{
			// Only the blanks around the path go; those inside a folder or file name stay.
			uncPath = uncPath.Trim();

			if (string.IsNullOrWhiteSpace(uncPath))
			{
				return "";
			}

			try
			{
				uncPath = uncPath.Replace("/", @"\");

				// Removing backslashes and the File prefix lets a drive colon land at index 1 even
				// when written as "File:\\C:\x", so the leading backslashes are kept outside the
				// Path group.
				if (uncPath.Replace("\\", "").Replace("File:", "").Replace("File", "").IndexOf(":") == 1)
				{
					// This is the part after the File:
					uncPath = Regex.Match(uncPath, @"(File:)*(\\)*(?'Path'.+[\w\d]+)", RegexOptions.IgnoreCase | RegexOptions.Multiline | RegexOptions.CultureInvariant).Groups["Path"].Value;
				}
				else
				{
					// This is the part after the File:
					uncPath = Regex.Match(uncPath, @"(File:)*(?'Path'(\\)*.+[\w\d]+)", RegexOptions.IgnoreCase | RegexOptions.Multiline | RegexOptions.CultureInvariant).Groups["Path"].Value;
				}


				// A colon at index 1 means a drive path such as "c:\x", returned as "C:\x".
				if (uncPath.IndexOf(":") == 1)
				{
					// no network path, so return first letter uppercase
					return StringExtensions.ToUpperFirstLetter(uncPath);
				}

				// Neither a drive nor a UNC path, so it is returned as extracted.
				if (!uncPath.StartsWith(@"\\"))
				{
					// weder Laufwerk noch UNC
					return uncPath;
				}

				// replace unc path back to local
				DriveInfo[] driveInfo = DriveInfo.GetDrives();
				foreach (DriveInfo driveInfo_loopVariable in driveInfo)
				{
					DriveInfo DI = driveInfo_loopVariable;

					if (DI.DriveType == DriveType.Network)
					{
						string driveUnc = GetUncPathFromNetworkdevice(DI.Name.Substring(0, 2));
						// An empty driveUnc from a failed lookup is skipped; the + 1 skips the
						// backslash after the share name.
						if (driveUnc.Length > 0 && uncPath.ToLower().StartsWith(driveUnc.ToLower()))
						{
							// we got a match
							return DI.Name + uncPath.Substring(driveUnc.Length + 1);
						}
					}
				}

			}
			catch (Exception)
			{
			}
			return uncPath;
		}




		/// <summary>
		///     '
		///     ''' Liefert den UNC-Pfad für gemappte Netzlaufwerke
		///     ''' </summary>
		///     ''' <param name="lpszLocalName"></param>
		///     ''' <param name="lpszRemoteName"></param>
		///     ''' <param name="cbRemoteName"></param>
		///     ''' <returns></returns>
		///     ''' <remarks></remarks>
		[DllImport("mpr.dll", EntryPoint = "WNetGetConnectionA", ExactSpelling = true, CharSet = CharSet.Ansi, SetLastError = true)]
		private static extern int WNetGetConnection([MarshalAs(UnmanagedType.VBByRefStr)] ref string lpszLocalName, [MarshalAs(UnmanagedType.VBByRefStr)] ref string lpszRemoteName, ref int cbRemoteName);
	}
}
