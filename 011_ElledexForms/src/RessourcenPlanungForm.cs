/*
 * Releases the form's component container on disposal and, once per type, builds the German error
 * text for a failed indexing run.
 */
using System;
using System.Windows.Forms;
using Elledex.Core;
using Microsoft.VisualBasic.CompilerServices;
using PGK.Extensions;
using System.Linq.Expressions;
using System.Diagnostics;
using Application = System.Windows.Forms.Application;
using DevExpress.Utils;
using Microsoft.SqlServer.Server;
using DevExpress.Compression;
using DevExpress.XtraPrinting.Export.Pdf;
using DevExpress.XtraPrinting;

namespace Elledex.Forms;

public partial class RessourcenPlanungForm : DevExpress.XtraBars.Ribbon.RibbonForm
{

    [DebuggerNonUserCode]
    protected override void Dispose(bool disposing)
    {
        // Designer components are freed only on an explicit dispose; when disposing is false,
        // managed objects are left alone.
        if (disposing && components != null)
        {
            components.Dispose();
        }

        base.Dispose(disposing);
    }

    static RessourcenPlanungForm()
    {
        // Repeating the newline twice leaves an empty line between the warning and the request to
        // reopen the window.
        indexingItemErrorTXT = $"Ein Fehler ist bei der Indizierung aufgetreten. Es werden u.U. nicht alle ressourcengeplanten Vorgänge / Termine angezeigt.{StringExtensions.Repeat(Environment.NewLine, 2)}" +
                                $"Bitte öffnen Sie das Fenster neu um alle ressourcengeplante Vorgänge / Termine anzeigen zu lassen!";
    }
}
