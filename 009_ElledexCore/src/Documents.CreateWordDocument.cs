/*
 * Fills a Word document's properties from a dictionary: one method creates a document at a given
 * path and reports success, the other opens it in a visible, focused Word window and releases its
 * COM objects afterwards.
 */
using System;
using System.Collections.Generic;
using Elledex.Core;
using Microsoft.Office.Interop.Word;
using System.IO;
using PGK.Extensions;
using Microsoft.Win32;
using System.Reflection;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using DevExpress.Xpo;
using PostSharp.Patterns.Diagnostics;

namespace Elledex.Core
{
    public partial class Documents
	{
		[Log]
		public static bool CreateWordDocument(string templatePath, string docPath, Dictionary<string, object> props, bool openDocument = true)
		{
			try
			{
				var documentExists = GetWordDocument(templatePath, docPath, props, openDocument);

				// When the document is not opened, an existing file at docPath counts as success
				// even if no document object came back.
				return openDocument ? documentExists.IsNotNull() : (File.Exists(docPath) ? true : documentExists.IsNotNull());
			}
			catch (Exception exe)
			{
				throw exe.ErrorDetails();
			}
		}
	
		[Log]
		public static void CreateAndOpenWordDocument(string templatePath, Dictionary<string, object> props)
		{
			Application wordApplication = null;
			Document wordDocument = null;
		
			try
			{
				wordDocument = templatePath.GetWordDocument();
				wordApplication = wordDocument.Application;
				// The same property dictionary fills both the custom properties and the built-in
				// keywords.
				wordDocument.SetCustomDocumentProperties(props);
				wordDocument.SetBuiltinDocumentPropertyKeywords(props);
				wordApplication.Visible = true;
				wordApplication.Activate();
				Common.SetWordApplicationFocus();
			}
			catch (Exception exe)
			{
				exe.Show();
				
				// After the error is shown, Word is asked to quit; any failure there is recorded
				// and cleared as a project error, so it is not rethrown.
				try
				{
					((_Application)wordApplication).Quit(Missing.Value, Missing.Value, Missing.Value);
				}
				catch (Exception exf)
				{
					ProjectData.SetProjectError(exf);
					ProjectData.ClearProjectError();
				}
			}
			finally
			{
				// Runs on both success and failure, releasing the document before its application.
				OutlookExtension.ReleaseCom<Document>(ref wordDocument);
				OutlookExtension.ReleaseCom<Application>(ref wordApplication);
			}
		}
	}
}
