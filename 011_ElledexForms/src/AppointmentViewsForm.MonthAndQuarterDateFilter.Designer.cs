using System;
using System.Reactive.Linq;
using System.Resources;
using System.Runtime.CompilerServices;
using DevExpress.Utils;
using DevExpress.XtraBars;
using DevExpress.XtraScheduler;
using DevExpress.XtraScheduler.Localization;
using Elledex.Core;
using Elledex.Core.Items;
using Microsoft.VisualBasic.CompilerServices;
using PGK.Extensions;

namespace Elledex.Forms
{
	public partial class AppointmentViewsForm : DevExpress.XtraBars.Ribbon.RibbonForm
	{
		private void SetDateFilterCurrentMonth()
		{
			ClearDateFilter();
			try
			{
				// The end date is the last day of the month, so leap-year Februaries end on the
				// 29th.
				BarEditItemEnd.EditValue = new DateTime(DateTime.Now.Year, DateTime.Now.Month, DateTime.DaysInMonth(DateTime.Now.Year, DateTime.Now.Month));
				BarEditItemStart.EditValue = new DateTime(DateTime.Now.Year, DateTime.Now.Month, 1);
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				Common.ShowError(ex, false, "");
				ProjectData.ClearProjectError();
			}
		}

		private void SetDateFilterLastMonth()
		{
			ClearDateFilter();
			try
			{
				// In January, the previous month is December of the prior year.
				if (DateTime.Now.Month == 1)
				{
					BarEditItemEnd.EditValue = new DateTime(checked(DateTime.Now.Year - 1), 12, DateTime.DaysInMonth(checked(DateTime.Now.Year - 1), 12));
					BarEditItemStart.EditValue = new DateTime(checked(DateTime.Now.Year - 1), 12, 1);
				}
				else
				{
					BarEditItemEnd.EditValue = new DateTime(DateTime.Now.Year, checked(DateTime.Now.Month - 1), DateTime.DaysInMonth(DateTime.Now.Year, checked(DateTime.Now.Month - 1)));
					BarEditItemStart.EditValue = new DateTime(DateTime.Now.Year, checked(DateTime.Now.Month - 1), 1);
				}
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				Common.ShowError(ex, false, "");
				ProjectData.ClearProjectError();
			}
		}

		private void SetDateFilterCurrentQuartal()
		{
			ClearDateFilter();
			try
			{
				double quarterFraction = DateTime.Now.Month / 3.0;
				int startMonth = 0;
				try
				{
					// The integer part is read from the text before a comma, plus one, which
					// equals the ceiling when the current culture writes decimals with a comma and
					// the month is not a multiple of three. For months 3, 6, 9 and 12, or with
					// another decimal separator, IndexOf returns -1 and Substring throws.
					startMonth = Conversions.ToInteger(quarterFraction.ToString().Substring(0, quarterFraction.ToString().IndexOf(",")));
					startMonth = checked(startMonth + 1);
				}
				catch (Exception ex)
				{
					ProjectData.SetProjectError(ex);
					// This fallback gives the same quarter number, 1 to 4. For example, month 5
					// gives 1.67, which rounds up to 2.
					startMonth = checked((int)Math.Ceiling(quarterFraction));
					ProjectData.ClearProjectError();
				}
				// This is the first month of the quarter: quarter 2 gives 2*3-2 = 4, which is
				// April. Since the quarter is at least 1, the result is at least 1.
				startMonth = checked(startMonth * 3 - 2);
				if (startMonth.ToString().StartsWith("-"))
				{
					startMonth = checked(startMonth + 12);
					// The end date uses the month two after the start and that month's own day
					// count.
					BarEditItemEnd.EditValue = new DateTime(checked(DateTime.Now.Year - 1), checked(startMonth + 2), checked(DateTime.DaysInMonth(checked(DateTime.Now.Year - 1), checked(startMonth + 2))));
					BarEditItemStart.EditValue = new DateTime(checked(DateTime.Now.Year - 1), startMonth, 1);
				}
				else
				{
					BarEditItemEnd.EditValue = new DateTime(DateTime.Now.Year, checked(startMonth + 2), DateTime.DaysInMonth(DateTime.Now.Year, checked(startMonth + 2)));
					BarEditItemStart.EditValue = new DateTime(DateTime.Now.Year, startMonth, 1);
				}
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				MiscellaneousExtension.Save(ex, "");
				ProjectData.ClearProjectError();
			}
		}

		private void SetDateFilterLastQuartal()
		{
			ClearDateFilter();
			try
			{
				double quarterFraction = DateTime.Now.Month / 3.0;
				int startMonth = 0;
				try
				{
					startMonth = Conversions.ToInteger(quarterFraction.ToString().Substring(0, quarterFraction.ToString().IndexOf(",")));
					startMonth = checked(startMonth + 1);
				}
				catch (Exception ex)
				{
					ProjectData.SetProjectError(ex);
					startMonth = checked((int)Math.Ceiling(quarterFraction));
					ProjectData.ClearProjectError();
				}
				// This is the first month of the previous quarter. In quarter 1 it gives 1*3-5 =
				// -2, which rolls back to 10, so the range is October to December of last year.
				startMonth = checked(startMonth * 3 - 5);
				if (startMonth.ToString().StartsWith("-"))
				{
					startMonth = checked(startMonth + 12);
					BarEditItemEnd.EditValue = new DateTime(checked(DateTime.Now.Year - 1), checked(startMonth + 2), checked(DateTime.DaysInMonth(checked(DateTime.Now.Year - 1), checked(startMonth + 2))));
					BarEditItemStart.EditValue = new DateTime(checked(DateTime.Now.Year - 1), startMonth, 1);
				}
				else
				{
					BarEditItemEnd.EditValue = new DateTime(DateTime.Now.Year, checked(startMonth + 2), DateTime.DaysInMonth(DateTime.Now.Year, checked(startMonth + 2)));
					BarEditItemStart.EditValue = new DateTime(DateTime.Now.Year, startMonth, 1);
				}
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				MiscellaneousExtension.Save(ex, "");
				ProjectData.ClearProjectError();
			}
		}
	}

}
