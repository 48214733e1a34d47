/*
 * Both constructors hook the Shown and FormClosed handlers, create a 450 by 150 signature bitmap
 * with an empty point list, build a temp directory path, create a 500 ms timer and only then call
 * InitializeComponent. The parameterless one then enables the save-to-task ribbon group from a
 * module flag; the report constructor stores the preview-only flag, may take a task id and adds
 * the given report.
 */
using Elledex.Core;

namespace Elledex.Forms;
using System;
using System.Drawing;
using System.IO;
using System.Windows.Forms;
using DevExpress.XtraBars.Ribbon;
using DevExpress.XtraPivotGrid;
using DevExpress.XtraPrinting;
using DevExpress.XtraReports.UI;
using Elledex.Transfer;
using DevExpress.Snap.Core.API;
using DevExpress.Snap.Core.Export;
using DevExpress.Snap.Core.Sources;
using DevExpress.DataAccess.Sql;
using DevExpress.DataAccess.ConnectionParameters;
using Elledex.Contracts;
using System.Collections.Generic;
using System.Linq;
using DevExpress.XtraPrintingLinks;
using PGK.Extensions;

[PostSharp.Patterns.Diagnostics.Log(AttributePriority = 4)]
public partial class ReportDesignerForm
{

    /// <summary>
    /// Point array
    /// </summary>
    List<Point> points;
    /// <summary>
    /// variable for storage of image
    /// </summary>
    Bitmap signature;



    public ReportDesignerForm()
    {
        Shown += OnStartRequested;
        FormClosed += ReportDesignerForm_FormClosed;
        flagDoNotDeletTempDirPath = false;

        signature = new Bitmap(450, 150);     //Create Image
        points = new List<Point>();     // Create point array


        tmpDirPath = Path.Combine(System.IO.Path.GetTempPath(), "ElledexStundenNachweisImport");

        previewStateTimer = new Timer { Interval = 500 };

        // Runs after the fields above are set, and before any line that touches designer-created
        // controls such as the ribbon groups.
        InitializeComponent();


        RibbonPageGroupSaveToTask.Enabled = Common.ModulElledexTime;

    }





    public ReportDesignerForm(XtraReport report, bool ShowPreviewOnly = false, string oiTaskIds = default, Page[] reportPagesToAdd = default)
    {
        Shown += OnStartRequestedSecond;
        FormClosed += ReportDesignerForm_FormClosed;
        flagDoNotDeletTempDirPath = false;


        signature = new Bitmap(450, 150);     //Create Image
        points = new List<Point>();     // Create point array


        tmpDirPath = Path.Combine(System.IO.Path.GetTempPath(), "ElledexStundenNachweisImport");

        previewStateTimer = new Timer { Interval = 500 };

        InitializeComponent();



        this.ShowPreviewOnly = ShowPreviewOnly;


        // A value containing a semicolon, such as "12;34", leaves OITaskID as it was.
        if (!oiTaskIds.IfEmpty("").Contains(";"))
        {
            // An empty or whitespace-only id keeps the current OITaskID.
            OITaskID = oiTaskIds.IfEmptyOrWhiteSpace(OITaskID);
        }

        // Called last, so ShowPreviewOnly and OITaskID are already set when the report is added.
        AddReport(report, reportPagesToAdd);

    }




    // -- Property --
    /// <summary>
    /// Directory where is the report stored
    /// </summary>
    public static string Savedir
    {
        // Static, so one value is shared by every form instance.
        get { return _Savedir; }
        set { _Savedir = value; }
    }
    /// <summary>
    /// OI.Task ID; only for file export
    /// </summary>
    public string OITaskID
    {
        get { return _OITaskID; }
        set { _OITaskID = value; }
    }


    /// <summary>
    /// Verzeichnis, wo der Report im Dateisystem gespeichert ist
    /// </summary>
    public string Filepath
    {
        get { return _filepath; }
        set
        {
            // The path is stored before the panel update, so it is kept even if the panel is
            // missing or setting FileName throws, since that exception is swallowed.
            _filepath = value;
            try
            {
                if (this.XrDesignRibbonController1?.XRDesignPanel != null)
                {
                    this.XrDesignRibbonController1.XRDesignPanel.FileName = this.Filepath;

                }
            }
            catch (Exception)
            {
            }

        }//set
    }





    private bool ShowPreviewOnly = false;
    private object flagDoNotDeletTempDirPath;
    private object tmpDirPath;
    private string _filepath;
    private string _OITaskID;
    private static string _Savedir;
}
