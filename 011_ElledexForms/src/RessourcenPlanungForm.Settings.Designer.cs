using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.Linq;
using Elledex.Core;
using Elledex.Contracts;

namespace Elledex.Forms
{
    public partial class RessourcenPlanungForm : global::DevExpress.XtraBars.Ribbon.RibbonForm
    {
        internal virtual global::DevExpress.XtraBars.Docking.DockManager DockManager1 { get; set; }

        private void SaveSettings()
        {
            try
            {
                string path = global::System.IO.Path.Combine(FormSettingsExtensions.GetFormSettingsFolderPath(), Name + "ActiveView.xml");
                var currentView = default(CurrentView);
                var view = SchedulerControl1.ActiveView as global::DevExpress.XtraScheduler.DayView;
                if (view.IsNotNull())
                {
                    TimeSpan timeScale = view.TimeScale;
                    currentView.ActiveViewSelectedIntervalInMin = Conversions.ToInteger(Math.Round(timeScale.TotalMinutes));
                    currentView.ShowWorkTimeOnly = view.ShowWorkTimeOnly;
                }
                var timelineView = SchedulerControl1.ActiveView as global::DevExpress.XtraScheduler.TimelineView;
                if (timelineView.IsNotNull())
                {
                    currentView.ActiveViewSelectedIntervalsTimeLine = timelineView.Scales.Where(a => a.Enabled).Select(a => a.TimeSpan.Ticks.ToString()).ConcatWith(";");
                }
                currentView.ActiveViewType = Conversions.ToInteger(SchedulerControl1.ActiveViewType);
                currentView.SnapToCellsMode = Conversions.ToInteger(SchedulerControl1.ActiveView.AppointmentDisplayOptions.SnapToCellsMode);
                currentView.SaveToFile(path);
            }
            catch (Exception ex)
            {
                ex.Save();
                ProjectData.ClearProjectError();
            }
        }

        private void LoadSettings()
        {
            try
            {
                DockManager1.RestoreLayoutFromXml();
                string xmlPath = global::System.IO.Path.Combine(FormSettingsExtensions.GetFormSettingsFolderPath(), Name + "ActiveView.xml");
                if (global::System.IO.File.Exists(xmlPath))
                {
                    var currentView = default(CurrentView);
                    currentView.LoadFromFile(xmlPath);
                    SchedulerControl1.ActiveViewType = (global::DevExpress.XtraScheduler.SchedulerViewType)currentView.ActiveViewType;
                    SchedulerControl1.ActiveView.AppointmentDisplayOptions.SnapToCellsMode = (global::DevExpress.XtraScheduler.AppointmentSnapToCellsMode)currentView.SnapToCellsMode;
                    var view = SchedulerControl1.ActiveView as global::DevExpress.XtraScheduler.DayView;
                    if (view.IsNotNull() & currentView.ActiveViewSelectedIntervalInMin > 0)
                    {
                        view.TimeScale = new TimeSpan(0, currentView.ActiveViewSelectedIntervalInMin, 0);
                        view.ShowWorkTimeOnly = currentView.ShowWorkTimeOnly;
                    }
                    var timelineView = SchedulerControl1.ActiveView as global::DevExpress.XtraScheduler.TimelineView;
                    if (timelineView.IsNotNull())
                    {
                        timelineView.Scales.ForEach(a => a.Enabled = currentView.ActiveViewSelectedIntervalsTimeLine.IfEmpty("").Split(';').Contains(a.TimeSpan.Ticks.ToString()));
                    }
                }
            }
            catch (Exception ex)
            {
                ex.Save();
                ProjectData.ClearProjectError();
            }
        }

        private void BarButtonItemShowMasterData_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            FormConnector.GetInstance().ShowMDB();
        }

        private void BarButtonItemShowUserConfig_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            FormConnector.GetInstance().ShowUserConfig();
        }
    }
}
