using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Reactive.Disposables;
using System.Reactive.Linq;
using Elledex.Core;
using static Elledex.Core.Items.MasterData;
using Elledex.Transfer;
using Elledex.Enums;
using PGK.Extensions;

using DevExpress.XtraMap;
using DevExpress.XtraMap.Native;

using DevExpress.XtraBars;
using DevExpress.XtraBars.Ribbon;
using DevExpress.Xpo;
using DevExpress.XtraEditors;
using DevExpress.XtraEditors.Controls;
using DevExpress.XtraEditors.Repository;
using DevExpress.XtraExport;
using DevExpress.XtraGrid;
using DevExpress.XtraGrid.Views.Grid;
using DevExpress.XtraGrid.Views.Layout;
using System.Diagnostics;
using DevExpress.XtraScheduler;
using DevExpress.Spreadsheet;
using PostSharp.Patterns.Diagnostics;
using Microsoft.VisualBasic;
using DevExpress.XtraBars.Docking;

namespace Elledex.Forms
{
    public partial class RessourcenPlanungForm : RibbonForm
    {
        private void RibbonControl1_CommandLayoutChanged(object sender, CommandLayoutChangedEventArgs e)
        {
            ControlExtensions.SaveRibbonStyle(RibbonControl1);
        }


        private void LoadPreSettings()
        {
            var users = new SortedList<string, User>();
            Common.MDB.Users.Where(user => user.Name.IsNotEmpty() && user.EMail.IsNotEmpty()).ForEach(user => users.Add(user.Name, user));
            users.ForEach(user => dispColl.Add(SchedulerDataStorage1.Resources.Add(user.Key, user.Key)));
            
            dispColl.Add(SchedulerDataStorage1.Resources.Add("_Unbekannt", "_Unbekannt"));

            if (!labelsCleared)
            {
                SchedulerDataStorage1.Labels.Clear();
                labelsCleared = true;
            }

            labelNow = SchedulerDataStorage1.Labels.Add(Color.Khaki, "Aktuell", "Aktuell");
            dispColl.Add(labelNow);

            labelActivityCurrent = SchedulerDataStorage1.Labels.Add(Color.Green, "Aktueller Vorgang", "Aktueller Vorgang");
            dispColl.Add(labelActivityCurrent);

            labelFuture = SchedulerDataStorage1.Labels.Add(Color.DarkSeaGreen, "Zukunft", "Zukunft");
            dispColl.Add(labelFuture);

            labelActivityActive = SchedulerDataStorage1.Labels.Add(Color.LightSteelBlue, "Vorgang (Aktiv)", "Vorgang (Aktiv)");
            dispColl.Add(labelActivityActive);

            labelNotInWorkTime = SchedulerDataStorage1.Labels.Add(Color.LightSalmon, "Außerhalb der Arbeitszeit", "Außerhalb der Arbeitszeit");
            dispColl.Add(labelNotInWorkTime);

            labelPast = SchedulerDataStorage1.Labels.Add(Color.LightGray, "Vergangenheit", "Vergangenheit");
            dispColl.Add(labelPast);

            labelNotInWorkTimePast = SchedulerDataStorage1.Labels.Add(Color.RosyBrown, "Außerhalb der Arbeitszeit (Vergangenheit)", "Außerhalb der Arbeitszeit (Vergangenheit)");
            dispColl.Add(labelNotInWorkTimePast);

            labelActivityInActive = SchedulerDataStorage1.Labels.Add(Color.Silver, "Vorgang (Erledigt)", "Vorgang (Erledigt)");
            dispColl.Add(labelActivityInActive);

            ImageListBoxControlLegend.Items.Clear();
            SchedulerDataStorage1.Labels.Items.ForEach(lbl => ImageListBoxControlLegend.Items.Add(new ImageListBoxItem(lbl, lbl.DisplayName)));

            if (activityAppointment != null)
            {
                SchedulerControl1.Start = activityAppointment.Start;
            }

            else
            {
                SchedulerControl1.Start = DateAndTime.Now;
            }

            // WorkTime einstellen
            var startWorkTimeTimeSpan = new TimeSpan(08, 00, 00);
            var endWorkTimeTimeSpan = new TimeSpan(17, 00, 00);

            SchedulerControl1.WorkWeekView.WorkTime.Start = startWorkTimeTimeSpan;
            SchedulerControl1.WorkWeekView.WorkTime.End = endWorkTimeTimeSpan;

            SchedulerControl1.TimelineView.WorkTime.Start = startWorkTimeTimeSpan;
            SchedulerControl1.TimelineView.WorkTime.End = endWorkTimeTimeSpan;

            SchedulerControl1.GanttView.WorkTime.Start = startWorkTimeTimeSpan;
            SchedulerControl1.GanttView.WorkTime.End = endWorkTimeTimeSpan;

            SchedulerControl1.FullWeekView.WorkTime.Start = startWorkTimeTimeSpan;
            SchedulerControl1.FullWeekView.WorkTime.End = endWorkTimeTimeSpan;

            SchedulerControl1.DayView.WorkTime.Start = startWorkTimeTimeSpan;
            SchedulerControl1.DayView.WorkTime.End = endWorkTimeTimeSpan;


            LoadSettings();

            if (Usernames.IsNotEmpty())
            {
                SetActiveUsers(Usernames);
            }
            else
            {
                SetActiveUsers(new[] { Common.Benutzer });
            }
        }


        private void LoadEvents()
        {
            Indexer.GetCurrentFolderPath().ObserveOn(this.GetCurrentSynchronizationContext()).Subscribe(path => BarEditItemMarquee.Caption = path).AddToCompositeDisposable(dispColl);

            BarEditItemProgressBar.EditValue = 0;
            var progressBarEdit = BarEditItemProgressBar.Edit as RepositoryItemProgressBar;
            if (progressBarEdit.IsNotNull())
            {
                Indexer.GetCurrentFolderItemsCount().ObserveOn(this.GetCurrentSynchronizationContext()).Subscribe(max => {  progressBarEdit.Minimum = 0;
                                                                                                                              progressBarEdit.Maximum = max;}).AddToCompositeDisposable(dispColl);

                Indexer.GetCurrentStep().ObserveOn(this.GetCurrentSynchronizationContext()).Subscribe(step => BarEditItemProgressBar.EditValue = step).AddToCompositeDisposable(dispColl);
            }

            Indexer.GetCurrentFolderCompleted().ObserveOn(this.GetCurrentSynchronizationContext()).Subscribe(path => BarEditItemMarquee.Caption = $"{path} ({(BarEditItemProgressBar.Edit as RepositoryItemProgressBar)?.Maximum})").AddToCompositeDisposable(dispColl);

            Indexer.GetIndexerIsCompleted().ObserveOn(this.GetCurrentSynchronizationContext()).Subscribe(isComplete => BarEditItemProgressBar.EditValue = 0).AddToCompositeDisposable(dispColl);

            Indexer.GetCurrentAppointmentFolderCompleted().Where(Indexer.IsAppointment).ObserveOn(this.GetCurrentSynchronizationContext()).Subscribe(path => BarEditItemMarquee.Caption = path).AddToCompositeDisposable(dispColl);

            Indexer.GetRefreshedActivityies().ObserveOn(this.GetCurrentSynchronizationContext()).Subscribe(x => LoadSettings()).AddToCompositeDisposable(dispColl);
        }

    }
}
