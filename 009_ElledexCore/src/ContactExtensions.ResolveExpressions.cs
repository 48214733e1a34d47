/*
 * Turns letter expression templates into text for a contact. Title conditions of the form {$...$}
 * are chosen by the contact's title. Then {Key} placeholders are filled from user properties or
 * same-named properties, and the spacing and leftover punctuation of the result are tidied.
 * Separate helpers pass keys to a title state when the title says Herr but the UPTitle user
 * property says Frau, and correct German salutations so the adjective agrees with Herr or falls
 * back to a general greeting. Those two helpers swallow their errors.
 */
using System;
using System.Linq;
using System.Runtime.CompilerServices;
using Microsoft.VisualBasic.CompilerServices;
using System.Text.RegularExpressions;
using Elledex.Core.Items;

namespace Elledex.Core
{
    public static partial class ContactExtensions
    {
		private static string CheckLetterTitleFrauFirst(ContactItem obj, string expression)
		{
			string result = default;
			var titleState = new TitleExpressionState();
			titleState.Expression = expression;
			try
			{
				// Only a contact whose Title holds Herr while its UPTitle user property holds
				// Frau, and whose expression uses {UPTitle}, reaches the key handling.
				if (obj.Title?.ContainsAny("Herr", "herr") == true && obj.GetUserpropertyValueByName("UPTitle")?.ToString().ContainsAny("Frau", "frau") == true)
				{
					if (titleState.Expression.Contains("{UPTitle}"))
					{
						// Each title and name key, names in both casings, goes to the state's
						// ReplaceKey, which works on the titleState.Expression returned below.
						var replaceKey = new VariableAction<string>(titleState.ReplaceKey);
						replaceKey.Invoke("Title");
						replaceKey.Invoke("TitleAcademic");
						replaceKey.Invoke("LastName");
						replaceKey.Invoke("Lastname");
						replaceKey.Invoke("FirstName");
						replaceKey.Invoke("Firstname");
					}
				}
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				// The exception is saved and swallowed, so the caller gets whatever Expression
				// holds at that point.
				ex.Save();
				ProjectData.ClearProjectError();
			}

			result = titleState.Expression;
			return result;
		}

		private static void UpdateLetterTitleAfterTryResolveExpression(ref string value)
		{
		    try
		    {
				// Makes the adjective agree with Herr, so "Sehr geehrte Herr Meier" becomes "Sehr
				// geehrter Herr Meier"; text already reading "geehrter Herr" does not match.
				if (value.Contains("geehrte Herr"))
				{
					value = value.Replace("geehrte Herr", "geehrter Herr");
				}
				if (value.Contains("Liebe Herr"))
				{
					value = value.Replace("Liebe Herr", "Lieber Herr");
				}
				// A salutation ending in lowercase "sehr geehrte", which is 12 characters, loses
				// that ending.
				if (value.Trim().EndsWith("sehr geehrte"))
				{
					value = value.Trim().Substring(0, value.Trim().Length - 12);
				}
				if (value.Trim().EndsWith(","))
				{
					value = value.Trim().Substring(0, value.Trim().Length - 1).Trim();
				}
				// An empty result, or one reading only "Sehr geehrte", falls back to the general
				// greeting.
				if (value.IsEmptyOrWhiteSpace() || string.CompareOrdinal(value.Trim(), "Sehr geehrte") == 0)
				{
					value = "Sehr geehrte Damen und Herren";
				}
			}
			catch (Exception ex)
			{
				// A null value throws inside the try and stays null; unlike the other helper, the
				// error is not saved.
				ProjectData.SetProjectError(ex);
				ProjectData.ClearProjectError();
			}
		}

		/// <summary>
		/// Each {Key} of the expression replaced by the contact's value: a UP… key by its user
		/// property, any other by the property of that name in either casing ({LastName} or
		/// {Lastname}); a key the contact has no value for stays as written.
		/// </summary>
		internal static string TryResolveValueExpressions(ContactItem obj, string expression)
		{
			if (expression.IsEmptyOrWhiteSpace())
				return expression;
			return Regex.Replace(expression, @"\{(?<key>\w+)\}", match =>
			{
				string key = match.Groups["key"].Value;
				// Keys with the UP prefix, such as {UPTitle}, are read as user properties rather
				// than as properties of the contact.
				object value = key.StartsWith("UP")
					? obj.GetUserpropertyValueByName(key)
					: obj.GetType().GetProperty(key, System.Reflection.BindingFlags.Public | System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.IgnoreCase)?.GetValue(obj);
				return value == null ? match.Value : Convert.ToString(value);
			});
		}

		/// <summary>
		/// Each title condition {$"Herr"|"Mr";"r";""$} replaced by its second part when the contact's
		/// title is one of the quoted values of the first (case ignored), else by its third: "Sehr
		/// geehrte{$"Herr"|"Mr";"r";""$}" gives "Sehr geehrter" for Herr.
		/// </summary>
		internal static string TryResolveTitleConditionExpressions(ContactItem obj, string expression)
		{
			if (expression.IsEmptyOrWhiteSpace())
				return expression;
			return Regex.Replace(expression, @"\{\$(?<titles>[^;]*);""(?<then>[^""]*)"";""(?<else>[^""]*)""\$\}", match =>
			{
				// A missing title counts as empty, so a quoted "" among the titles matches a
				// contact that has no title.
				var title = (obj.Title ?? "").Trim();
				bool isTitle = Regex.Matches(match.Groups["titles"].Value, @"""(?<title>[^""]*)""").Cast<Match>()
					.Any(m => string.Equals(m.Groups["title"].Value, title, StringComparison.OrdinalIgnoreCase));
				return match.Groups[isTitle ? "then" : "else"].Value;
			});
		}

		private static string TryResolveExpressions(ContactItem obj, string expression)
		{
			string result = default;
			// Conditions are resolved first so that {Key} placeholders inside a chosen then or
			// else part are filled by the next pass.
			expression = ContactExtensions.TryResolveTitleConditionExpressions(obj, expression);
			expression = ContactExtensions.TryResolveValueExpressions(obj, expression);

			if (expression.IsNotEmptyOrWhiteSpace())
			{
				// Runs of spaces left by empty values shrink to one, so "Herr  Meier" becomes
				// "Herr Meier".
				expression = Regex.Replace(expression, @"[ ]{2,100}", " ");
				// A newline followed by spaces becomes a bare CRLF, which drops the indentation
				// left by an empty value at the start of a line.
				expression = Regex.Replace(expression, @"\n[ ]+", "\r\n");
				// Runs of two or more other characters, such as leftover punctuation or line
				// breaks, become one CRLF.
				expression = Regex.Replace(expression, @"[^\w\d- ]{2,100}", "\r\n");
				expression = expression.Trim();

				// An expression reduced to the bare word "und", as when the values around it were
				// empty, yields an empty string.
				if (string.CompareOrdinal(expression, "und") == 0) 
				{
					expression = "";
				}
			}
			result = expression;
			return result;
		}
	}
}
