using System;
using DevExpress.Xpo;
using DevExpress.XtraEditors;
using DevExpress.XtraGrid.Views.Grid;
using Elledex.Core.Items;

namespace Elledex.Forms
{
    // The task list's handlers and calls that no piece held: its rows come from TaskXpInstantFeedbackSource
    // (a unit of work per session), narrowed by a fixed filter and a user filter; a double click opens the task.
    public partial class TaskViewControl
    {
        /// <summary>The filter the rows are always narrowed by (e.g. the contact's tasks).</summary>
        public void SetFixedFilter(string filter)
        {
            TaskXpInstantFeedbackSource.FixedFilterString = filter;
            TaskGridControl.DataSource = TaskXpInstantFeedbackSource;
            TaskGridControl.RefreshDataSource();
        }

        /// <summary>The user's filter on the view; with applyFilter false it is set but stays switched off.</summary>
        public void SetFilter(string filter, bool applyFilter)
        {
            TaskGridView.ActiveFilterString = filter;
            TaskGridView.ActiveFilterEnabled = applyFilter;
        }

        /// <summary>Shows no tasks (an empty collection instead of the feedback source).</summary>
        public void SetEmptyCollection()
        {
            TaskGridControl.DataSource = EmptyTaskXpCollection;
        }

        private void TaskXpInstantFeedbackSource_ResolveSession(object sender, ResolveSessionEventArgs e)
        {
            e.Session = UnitOfWorkExtensions.CreateUnitOfWork();
        }

        private void TaskXpInstantFeedbackSource_DismissSession(object sender, ResolveSessionEventArgs e)
        {
            (e.Session as IDisposable)?.Dispose();
        }

        private void TaskViewControl_HandleCreated(object sender, EventArgs e)
        {
            if (DesignMode) return;
            TaskXpInstantFeedbackSource.ObjectType ??= typeof(XPOActivity);
            dispColl.Add(RxGridViewHelperComponent1.RegisterDoubleClickEvent(TaskGridView).Subscribe(OpenFocusedTask));
        }

        private void TaskViewControl_Enter(object sender, EventArgs e)
        {
            // Coming back to the list shows what changed meanwhile.
            if (TaskGridControl.DataSource != null) TaskGridControl.RefreshDataSource();
        }

        private void TaskViewControl_StyleChanged(object sender, EventArgs e)
        {
            // Touch mode gets taller rows, as the other lists do.
            TaskGridView.RowHeight = WindowsFormsSettings.TouchUIMode == DevExpress.LookAndFeel.TouchUIMode.True ? 40 : -1;
        }

        private void gridView1_ShowCustomizationForm(object sender, EventArgs e)
        {
            var form = (sender as GridView)?.CustomizationForm;
            if (form != null) form.Location = PointToScreen(new System.Drawing.Point(0, 0));
        }

        private void OpenFocusedTask(GridView view)
        {
            try
            {
                var entryID = Convert.ToString(view.GetFocusedRowCellValue("EntryID"));
                if (!string.IsNullOrEmpty(entryID)) ActivityFormController.ShowForm(entryID);
            }
            catch (Exception ex)
            {
                PGK.Extensions.MiscellaneousExtension.Show(ex, "");
            }
        }
    }
}
