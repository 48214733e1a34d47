/*
 * Puts a hand-drawn signature and a work-done mark into the report open in the designer. Pressing
 * the mouse on the signature box sets the start point, and dragging with the left button draws
 * lines from that point onto the signature bitmap. The handlers share the lastPoint, points and
 * signature fields. The OK button copies the signature box's image into the report's "Signature"
 * picture box, flips the two marks in the work cell, then saves the report and shows its preview.
 */
using DevExpress.Utils.Menu;
using DevExpress.XtraBars.Ribbon;
using DevExpress.XtraEditors;
using DevExpress.XtraReports.Design;
using DevExpress.XtraReports.UI;
using DevExpress.XtraReports.UserDesigner;
using DevExpress.XtraTreeList;
using PGK.Extensions;
using System;
using System.Diagnostics.CodeAnalysis;
using System.Drawing;
using System.Text.RegularExpressions;
using System.Windows.Forms;
namespace Elledex.Forms
{
    public partial class ReportDesignerForm : RibbonForm
    {
        private void SimpleButtonSignatureOK_Click(object sender, EventArgs e)
        {
            try
            {
                XtraReport xtraReport = XrDesignMdiController1.ActiveDesignPanel.Report;
                // The true argument also searches nested controls, such as bands and table cells.
                // If no control has this name, or it is not a picture box, the signature step is
                // skipped.
                XRControl xrControl = xtraReport.FindControl("Signature", true);
                if (xrControl.IsNotNull())
                {
                    XRPictureBox xrPictureBox = xrControl as XRPictureBox;
                    if (xrPictureBox.IsNotNull())
                    {
                        xrPictureBox.Image = PictureEditSignature.Image;
                    }
                }
                XRControl tablecellWork = xtraReport.FindControl("tableCellWork", true);
                if (tablecellWork.IsNull())
                {
                    // If no "tableCellWork" control exists, the code tries "Work" instead.
                    tablecellWork = xtraReport.FindControl("Work", true);
                }
                if (tablecellWork.IsNotNull())
                {
                    string unselected = "O";
                    string selected = "X";
                    if (tablecellWork.IsNotNull())
                    {
                        // The pattern expects text, a mark ("O" or "X"), more text, a second mark,
                        // then the rest. If it does not match, the cell text is left as it is.
                        Match match = new Regex(string.Format("(?'a'[^{0}]+)({0}|{1})(?'b'[^{0}{1}]+)({0}|{1})(?'c'.*)", unselected, selected)).Match(tablecellWork.Text);

                        // Example: with the text "Yes X, no O.", a is "Yes ", b is ", no " and c
                        // is ".". If checked, the text becomes "Yes X, no O."; if unchecked, "Yes
                        // O, no X.".
                        if (match.Success)
                            tablecellWork.Text = match.Groups["a"].Value + (CheckEditWorkOK.Checked == true ? selected : unselected) + match.Groups["b"].Value + (CheckEditWorkOK.Checked == true ? unselected : selected) + match.Groups["c"].Value;
                    }
                }
                // Saving comes before showing the preview, so the preview shows the edited report.
                XrDesignMdiController1.ActiveDesignPanel.ExecCommand(ReportCommand.SaveFile);
                XrDesignMdiController1.ActiveDesignPanel.ExecCommand(ReportCommand.ShowPreviewTab);
            }
            catch (Exception ex)
            {
                throw;
            }
        }
        private void PictureEditSignature_MouseDown(object sender, MouseEventArgs e)
        {
            try
            {
                // Each press starts a new stroke, so the first drag line starts here and does not
                // join the last stroke.
                this.lastPoint = new Point(e.X, e.Y);
                this.points.Add(this.lastPoint);
            }
            catch (Exception ex)
            {
                throw;
            }
        }

        private void PictureEditSignature_MouseMove(object sender, MouseEventArgs e)
        {
            try
            {
                var currentPoint = new Point(e.X, e.Y);
                if (e.Button == MouseButtons.Left && Distance(this.lastPoint, currentPoint) > 0.01)
                {
                    try
                    {
                        // SetPixel throws for a point outside the bitmap. The empty catch below
                        // drops that move and leaves lastPoint as it was.
                        this.signature.SetPixel(currentPoint.X, currentPoint.Y, Color.Black);
                        Graphics.FromImage(this.signature).DrawLine(Pens.Black, this.lastPoint, currentPoint);
                        this.lastPoint = currentPoint;
                        this.PictureEditSignature.Refresh();
                    }
                    catch (Exception)
                    {
                    }
                }
            }
            catch (Exception ex)
            {
                throw;
            }
        }
        /// <summary>
        /// Returns the straight-line distance. For example, (0,0) to (3,4) gives 5. The points are
        /// whole numbers, so a result above 0.01 means the mouse moved at least one pixel.
        /// </summary>
        public static double Distance(Point a, Point b)
        {
            try
            {
                double distance = Math.Sqrt(Math.Pow(b.X - a.X, 2) + Math.Pow(b.Y - a.Y, 2));
                return distance;
            }
            catch (Exception ex)
            {
                throw;
            }
        }
    }
}
