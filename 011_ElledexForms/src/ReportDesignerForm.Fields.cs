/*
 * Holds the fields and one command that the designer code and handlers of ReportDesignerForm use.
 * The underscored fields back properties used elsewhere; for example, _previewStateTimer backs
 * previewStateTimer, whose setter moves the tick handler onto the new timer. lastReport and
 * ShowPreviewOnly together decide whether ApplyPreviewState marks the open report as saved.
 * PrintPreviewBarItem2 builds its button on first read, and InitializeComponent puts that same
 * button into the ribbon's report group.
 */
using DevExpress.DataAccess.ConnectionParameters;
using DevExpress.DataAccess.Sql;
using DevExpress.Snap.Core.API;
using DevExpress.Snap.Core.Export;
using DevExpress.Snap.Core.Sources;
using DevExpress.Utils.Menu;
using DevExpress.XtraBars.Docking;
using DevExpress.XtraBars.Helpers;
using DevExpress.XtraBars.Ribbon;
using DevExpress.XtraBars;
using DevExpress.XtraEditors;
using DevExpress.XtraPivotGrid;
using DevExpress.XtraPrinting;
using DevExpress.XtraPrintingLinks;
using DevExpress.XtraReports.Design;
using DevExpress.XtraReports.UI;
using DevExpress.XtraReports.UserDesigner;
using DevExpress.XtraTreeList;
using Elledex.Contracts;
using Elledex.Core;
using Elledex.Enums;
using Elledex.Forms;
using Elledex.Transfer;
using Microsoft.VisualBasic.CompilerServices;
using Microsoft.VisualBasic;
using PGK.Extensions;
using System.Collections.Generic;
using System.Diagnostics.CodeAnalysis;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Runtime.CompilerServices;
using System.Text.RegularExpressions;
using System.Windows.Forms;
using System;

namespace Elledex.Forms
{
    // Fields that the designer code of ReportDesignerForm uses and no piece declared.
    public partial class ReportDesignerForm
    {
        private DevExpress.XtraBars.BarButtonItem _BarButtonItemSaveToTask;
        private DevExpress.XtraEditors.CheckEdit _CheckEditWorkNotOK;
        private DevExpress.XtraEditors.CheckEdit _CheckEditWorkOK;
        private DevExpress.XtraEditors.PictureEdit _PictureEditSignature;
        private DevExpress.XtraEditors.SimpleButton _SimpleButtonSignatureOK;
        /// <summary>
        /// Change this only through previewStateTimer; assigning the field directly skips the
        /// setter that moves OnPreviewStateTimerTick onto the new timer.
        /// </summary>
        private System.Windows.Forms.Timer _previewStateTimer;
        private System.ComponentModel.IContainer components;
        /// <summary>
        /// The end of the current signature stroke: MouseDown sets it to the press point, and
        /// MouseMove draws from it and then moves it forward.
        /// </summary>
        internal Point lastPoint;
        /// <summary>The report last opened; the signature and preview-only mode check it.</summary>
        private XtraReport lastReport;
        /// <summary>The save-to-task caption of a mass billing run, where nothing is exported.</summary>
        private const string MassenAbrechnung = ReportGenerator.MassenAbrechnungStarten;
        /// <summary>The designer's print preview command: shows the open report's preview.</summary>
        internal DevExpress.XtraBars.BarButtonItem PrintPreviewBarItem2
        {
            get
            {
                // The button is created only on first read, so every reader gets the same instance
                // with the click handler attached once.
                if (_PrintPreviewBarItem2 == null)
                {
                    _PrintPreviewBarItem2 = new DevExpress.XtraBars.BarButtonItem { Caption = "Vorschau" };
                    // With no active design panel, the null-conditional call does nothing, so a
                    // click before any report is open has no effect.
                    _PrintPreviewBarItem2.ItemClick += (s, e) => XrDesignMdiController1.ActiveDesignPanel?.ExecCommand(ReportCommand.ShowPreviewTab);
                }
                return _PrintPreviewBarItem2;
            }
        }
        private DevExpress.XtraBars.BarButtonItem _PrintPreviewBarItem2;
    }
}
