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
				Exception ex2 = ex;
				Common.ShowError(ex2, false, "");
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
				Exception ex2 = ex;
				Common.ShowError(ex2, false, "");
				ProjectData.ClearProjectError();
			}
		}

		private void SetDateFilterCurrentQuartal()
		{
			ClearDateFilter();
			try
			{
				double num = (double)DateTime.Now.Month / 3.0;
				int num2 = 0;
				try
				{
					// The integer part is read from the text before a comma, plus one, which
					// equals the ceiling when the current culture writes decimals with a comma and
					// the month is not a multiple of three. For months 3, 6, 9 and 12, or with
					// another decimal separator, IndexOf returns -1 and Substring throws.
					num2 = Conversions.ToInteger(num.ToString().Substring(0, num.ToString().IndexOf(",")));
					num2 = checked(num2 + 1);
				}
				catch (Exception ex4)
				{
					ProjectData.SetProjectError(ex4);
					// This fallback gives the same quarter number, 1 to 4. For example, month 5
					// gives 1.67, which rounds up to 2.
					num2 = checked((int)Math.Ceiling(num));
					ProjectData.ClearProjectError();
				}
				// This is the first month of the quarter: quarter 2 gives 2*3-2 = 4, which is
				// April. Since the quarter is at least 1, the result is at least 1.
				num2 = checked(num2 * 3 - 2);
				if (num2.ToString().StartsWith("-"))
				{
					num2 = checked(num2 + 12);
					// The end date uses the month two after the start and that month's own day
					// count.
					BarEditItemEnd.EditValue = new DateTime(checked(DateTime.Now.Year - 1), checked(num2 + 2), checked(DateTime.DaysInMonth(checked(DateTime.Now.Year - 1), checked(num2 + 2))));
					BarEditItemStart.EditValue = new DateTime(checked(DateTime.Now.Year - 1), num2, 1);
				}
				else
				{
					BarEditItemEnd.EditValue = new DateTime(DateTime.Now.Year, checked(num2 + 2), DateTime.DaysInMonth(DateTime.Now.Year, checked(num2 + 2)));
					BarEditItemStart.EditValue = new DateTime(DateTime.Now.Year, num2, 1);
				}
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				Exception ex2 = ex;
				MiscellaneousExtension.Save(ex2, "");
				ProjectData.ClearProjectError();
			}
		}

		private void SetDateFilterLastQuartal()
		{
			ClearDateFilter();
			try
			{
				double num = (double)DateTime.Now.Month / 3.0;
				int num2 = 0;
				try
				{
					num2 = Conversions.ToInteger(num.ToString().Substring(0, num.ToString().IndexOf(",")));
					num2 = checked(num2 + 1);
				}
				catch (Exception ex4)
				{
					ProjectData.SetProjectError(ex4);
					num2 = checked((int)Math.Ceiling(num));
					ProjectData.ClearProjectError();
				}
				// This is the first month of the previous quarter. In quarter 1 it gives 1*3-5 =
				// -2, which rolls back to 10, so the range is October to December of last year.
				num2 = checked(num2 * 3 - 5);
				if (num2.ToString().StartsWith("-"))
				{
					num2 = checked(num2 + 12);
					BarEditItemEnd.EditValue = new DateTime(checked(DateTime.Now.Year - 1), checked(num2 + 2), checked(DateTime.DaysInMonth(checked(DateTime.Now.Year - 1), checked(num2 + 2))));
					BarEditItemStart.EditValue = new DateTime(checked(DateTime.Now.Year - 1), num2, 1);
				}
				else
				{
					BarEditItemEnd.EditValue = new DateTime(DateTime.Now.Year, checked(num2 + 2), DateTime.DaysInMonth(DateTime.Now.Year, checked(num2 + 2)));
					BarEditItemStart.EditValue = new DateTime(DateTime.Now.Year, num2, 1);
				}
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				Exception ex2 = ex;
				MiscellaneousExtension.Save(ex2, "");
				ProjectData.ClearProjectError();
			}
		}
	}

}
