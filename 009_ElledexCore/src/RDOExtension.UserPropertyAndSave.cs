/*
 * Extension helpers for Redemption mail items set or create a named user property, retry saving,
 * stamp change time and user fields, and export a message to PDF. The export writes the message as
 * MHTML, loads it into a DevExpress rich-edit server and exports that to PDF/A-3a. The COM objects
 * these methods obtain are released in finally blocks.
 */
using DevExpress.XtraPrinting;
using DevExpress.XtraRichEdit;
using PostSharp.Patterns.Diagnostics;
using Redemption;
using System;
using System.IO;
using System.Windows.Forms;

namespace Elledex.Core;

public static partial class RDOExtension
{

    [Log]
    public static void SetOutlookUserProperty<T>(this T obj, string upName, object upValue, rdoUserPropertyType upType = rdoUserPropertyType.olText) where T : IRDOMail
  {
    RDOUserProperties props = default;
    RDOUserProperty up = default;

    try
    {
      props = obj.UserProperties;
      // An existing property keeps its own type even when upType differs; only a missing one is
      // added with upType.
      up = (RDOUserProperty)props.Find(upName);
      if (up.IsNull())
      {
        up = (RDOUserProperty)props.Add(upName, upType);
      }

      up.Value = upValue;
    }
    catch (Exception exc)
    {
      // Exceptions are passed to Save and swallowed, so the caller gets no sign of failure.
      exc.Save();
    }
    finally
    {
      OutlookExtension.ReleaseCom(ref up);
      OutlookExtension.ReleaseCom(ref props);
    }

  }

  [Log]
  public static void TrySave<T>(T obj) where T : IRDOMail
  {
    int i = 0;
    // A false result from WrapFunc counts as a failed attempt; after the 21st failure i reaches 21
    // and the loop stops without reporting it.
    while (!obj.WrapFunc(() => { obj.Save(); return true;  }))
    {
      i++;
      if (i > 20) break;
    }
  }

  [Log]
  public static void SetOIChangedProperties<T>(this T obj, string user) where T : IRDOMail
  {
    // The change time is stored in UTC.
    SetFieldValue((_MAPIProp)(object)obj, "OIChangedTime", DateTime.UtcNow, TagTypes.TypeSysTime);
    SetFieldValue((_MAPIProp)(object)obj, "OIChangedBy", user, TagTypes.TypeUnicode);
  }

  [Log]
  public static string SaveAsPdf(RDOMail obj, string path)
  {
    RDOMail eml;

    // Clear-signed messages are exported from their decrypted copy, which the finally block
    // releases; obj itself is never released here.
    if (IsClearSigned(obj))
      eml = Decrypt(obj);
    else
      eml = obj;
    try
    {
      // For "x.pdf" the MHTML goes to "x.mht" and stays on disk; CreateNew then throws if "x.pdf"
      // already exists.
      path = Path.ChangeExtension(path, "mht");
      eml.SaveAs(path, rdoSaveAsType.olMHTMLWithAddresses);

      using (var doc = new RichEditDocumentServer())
      {
        doc.LoadDocument(path);
        path = Path.ChangeExtension(path, "pdf");

        using (var strm = new FileStream(path, FileMode.CreateNew))
        {
          // Pdf Metadata
          var pdfOpts = new PdfExportOptions();
          pdfOpts.PdfACompatibility = PdfACompatibility.PdfA3a;
          pdfOpts.DocumentOptions.Application = "Outlook Elledex";
          pdfOpts.DocumentOptions.Author = Common.Benutzer;
          // The metadata is taken from obj, not from the decrypted copy.
          pdfOpts.DocumentOptions.Subject = obj.Subject;
          pdfOpts.DocumentOptions.Title = obj.Subject;
          pdfOpts.ImageQuality = PdfJpegImageQuality.Highest;
          doc.ExportToPdf(strm, pdfOpts);
          strm.Flush();
        }
      }
    }
    finally
    {
      if (eml != obj)
        OutlookExtension.ReleaseCom(ref eml);
    }

    return path;
  }
}
