using System;
using DevExpress.XtraEditors;
using DevExpress.XtraEditors.Controls;
using Elledex.Helpers;

namespace Elledex.Forms
{
    /// <summary>
    /// Keeps a due-date editor off the days the configuration blocks for due dates (Saturdays, Sundays,
    /// the user's public holidays): a blocked date typed or picked in DueDateDateEdit is refused.
    /// FillListDueDateEdit sets the user whose days count.
    /// </summary>
    public class DateEditDueDateController
    {
        DateEdit dueDateDateEdit;

        public DateEditDueDateController(string user)
        {
            FillListDueDateEdit(user, false);
        }

        public string User { get; private set; }

        public DateEdit DueDateDateEdit
        {
            get => dueDateDateEdit;
            set
            {
                if (dueDateDateEdit != null) dueDateDateEdit.EditValueChanging -= DueDateDateEdit_EditValueChanging;
                dueDateDateEdit = value;
                if (dueDateDateEdit != null) dueDateDateEdit.EditValueChanging += DueDateDateEdit_EditValueChanging;
            }
        }

        /// <summary>Sets the user whose blocked days count; refresh re-checks the editor's current date.</summary>
        public void FillListDueDateEdit(string user, bool refresh)
        {
            User = user ?? "";
            if (refresh && dueDateDateEdit?.EditValue is DateTime d && IsBlocked(d))
                dueDateDateEdit.EditValue = NextFreeDay(d);
        }

        public bool IsBlocked(DateTime date)
        {
            var config = Elledex.Core.Common.OIConfig;
            if (config == null) return false;
            if (config.ActivityDueDateBlockSaturdays && date.DayOfWeek == DayOfWeek.Saturday) return true;
            if (config.ActivityDueDateBlockSundays && date.DayOfWeek == DayOfWeek.Sunday) return true;
            return config.ActivityDueDateBlockPublicHolidays && Feiertage.IsFeiertag(date, Feiertage.GetBundeslandByUserName(User));
        }

        public DateTime NextFreeDay(DateTime date)
        {
            for (int i = 0; i < 366 && IsBlocked(date); i++) date = date.AddDays(1);
            return date;
        }

        void DueDateDateEdit_EditValueChanging(object sender, ChangingEventArgs e)
        {
            if (e.NewValue is DateTime d && IsBlocked(d)) e.Cancel = true;
        }
    }
}
