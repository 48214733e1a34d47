using System;
using System.Linq;
using System.Windows.Forms;
using DevExpress.DashboardCommon;
using DevExpress.DashboardWin;
using DevExpress.Data;
using DevExpress.XtraEditors;
using DevExpress.XtraEditors.Controls;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraGrid.Views.Grid;
using DevExpress.XtraGrid.Views.Grid.Customization;
using DevExpress.XtraReports.UI;
using Elledex.Core;
using Elledex.Enums;
using PGK.Extensions;
using DevExpress.XtraBars.Helpers;
using DevExpress.XtraGrid.Registrator;
using DevExpress.Xpo;
using Microsoft.VisualBasic;

using PostSharp.Patterns.Diagnostics;

namespace Elledex.Forms
{
    /// <summary>
    /// Ein Formular, das für die Anzeige von Terminen und deren Ansichten verwendet wird.
    /// </summary>
    public partial class AppointmentViewsForm
    {
        /// <summary>
        /// Handler für das KeyDown-Ereignis des GridView, der standardmäßig im Appointment-Grid aktiv ist.
        /// </summary>
        /// <param name="sender">Quelle des Ereignisses.</param>
        /// <param name="e">Tastaturereignisdaten.</param>
        /// <remarks>
        /// Wenn die Return-Taste gedrückt wird, wird die Funktion OpenAppointmentGridViewTermine aufgerufen.
        /// </remarks>

        private void GridViewTermine_KeyDown(object sender, KeyEventArgs e)
        {
            // Only Return opens the appointment; other keys keep the grid's default handling.
            if (e.KeyCode == Keys.Return)
            {
                OpenAppointmentGridViewTermine();
            }
        }


        #region Funktionen zum Setzen aktiver Filter
        /// <summary>
        /// Setzt einen aktiven Filter für das Termin-Grid.
        /// </summary>
        /// <param name="filter">Der Filterausdruck, der auf das Grid angewendet werden soll.</param>
        /// <remarks>
        /// Diese Routine entfernt alle bisherigen Filter und setzt den übergebenen Filter für das Appointment-Grid.
        /// </remarks>
        /// <example>
        /// appointmentViewsForm.SetActiveFilter("UserId = '123'");
        /// </example>

        public void SetActiveFilter(string filter)
        {
            // Earlier filters are cleared first so the new expression replaces them instead of
            // being combined with them.
            ClearAllFilter();

            // The expression is kept in the form's property as well as on the grid, so both hold
            // the same filter.
            ActiveFilterString = filter;
            GridViewTermine.ActiveFilterString = ActiveFilterString;
        }

        #endregion
        #region Grid Rechtsklick Menü defintion =========================================================

        /// <summary>
        /// Handler für das ShowCustomizationForm-Ereignis des Grids.
        /// </summary>
        /// <param name="sender"><see cref="GridView"/></param>
        /// <param name="e">Ereignisdaten.</param>
        /// <remarks>
        /// Das Anpassungsformular wird an der Mausposition angezeigt und das Suchfeld darin erhält den Fokus.
        /// </remarks>

        private void gridView1_ShowCustomizationForm(object sender, EventArgs e)
        {
            try
            {
                // Lookup the Customization Form
                var gridView = sender as GridView;
                // The customization form belongs to the view that raised the event; a non-GridView
                // sender would throw here and end up in the catch below.
                var cform = (sender as GridView).CustomizationForm;
                // Offset by 75 pixels up and left so the form opens with the mouse pointer over it
                // rather than at its top-left corner, e.g. a pointer at (500, 400) places the form
                // at (425, 325).
                cform.SetDesktopLocation(Control.MousePosition.X - 75, Control.MousePosition.Y - 75);
                gridView.CustomizationForm.Select();

                // The search box is found among the form's direct child controls only; if there is
                // none, the form itself keeps the focus from the Select call above.
                var searchControl = cform.Controls.OfType<SearchControl>().FirstOrDefault();
                if (searchControl is not null)
                {
                    searchControl.Select();
                }
            }
            catch (Exception ex)
            {
                // Errors are only logged, so a failure here never keeps the customization form
                // from opening.
                MiscellaneousExtension.Save(ex, "");
            }
        }

        #endregion


        /// <summary>
        /// Aktiviert oder deaktiviert die Schaltflächen des Menübands.
        /// </summary>
        /// <param name="enabled">Gibt an, ob die Schaltflächen aktiviert werden sollen.</param>
        /// <remarks>
        /// Ist das Zeitmodul nicht verfügbar, bleiben alle Schaltflächen deaktiviert.
        /// </remarks>
        /// <example>
        /// <code>
        /// SetBarButtonItemRefreshAndCoEnabled(false);
        /// </code>
        /// </example>
        private void SetBarButtonItemRefreshAndCoEnabled(bool enabled)
        {
            // Disabling is always passed through, but enabling is downgraded to false without the
            // time module, so these buttons can never become active unlicensed.
            if (enabled && !Common.ModulElledexTime)
            {
                enabled = false;
            }

            BarButtonItemAuswertung.Enabled = enabled;
            BarButtonItemRefresh.Enabled = enabled;
            BarButtonItemOpenReport.Enabled = enabled;
            BarButtonItemOpenReport.Enabled = enabled;
            BarButtonItemAddUnboundCollumn.Enabled = enabled;
            BarButtonItemExportExcel.Enabled = enabled;
        }
    }
}
