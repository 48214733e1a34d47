using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using DevExpress.Pdf;
using Elledex.Core.Items;

namespace Elledex.Core
{
    public partial class Documents
    {
        /// <summary>
        /// A PDF form template with its fields filled from the property list (a field takes the value
        /// of the property of its name), saved at docPath with the activity's ids; moveDocument
        /// consumes the template. True when the document is there.
        /// </summary>
        public static bool CreatePDFDocument(string templatePath, string docPath, Dictionary<string, object> props, bool openDocument = true, ActivityItem activity = null, bool moveDocument = false)
        {
            using (var processor = new PdfDocumentProcessor())
            {
                processor.LoadDocument(templatePath);
                PdfFormData formData = processor.GetFormData();
                foreach (string name in formData.GetFieldNames())
                {
                    if (props.TryGetValue(name, out object value) && value != null)
                        formData[name].Value = Convert.ToString(value);
                }
                processor.ApplyFormData(formData);
                processor.SaveDocument(docPath);
            }

            if (activity != null)
                ElledexIDs.SetElledexIDs(docPath, ElledexIDs.GetElledexIDs(activity));
            if (moveDocument)
                File.Delete(templatePath);
            if (openDocument)
                Process.Start(docPath);
            return File.Exists(docPath);
        }
    }
}
