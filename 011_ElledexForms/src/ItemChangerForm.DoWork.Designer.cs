using PGK.Extensions;
using System;
using System.Linq;
using System.Windows.Forms;
using DevExpress.Data.Filtering;
using Elledex.Core;
using Elledex.Core.Items;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace Elledex.Forms
{
	public partial class ItemChangerForm : DevExpress.XtraBars.Ribbon.RibbonForm
	{
#region Messages
		public void DoWork()
		{
			try
			{
				if ((LayoutControl1.Controls.OfType<DevExpress.XtraEditors.GridLookUpEdit>().Any() == true || string.IsNullOrWhiteSpace(CatsToAdd) == false || string.IsNullOrWhiteSpace(CatsToRemove) == false) || (SearchLookUpEditContactSelection.EditValue != null && string.IsNullOrWhiteSpace(SearchLookUpEditContactSelection.EditValue.ToString()) == false) || TimeSpanEditTotalWorkTarget.EditValue != null && ((TimeSpan)TimeSpanEditTotalWorkTarget.EditValue).TotalMinutes > 0d)
				{
				}
				else
				{
					this.ShowMsgBox("Sie haben noch keine Werte zum Bearbeiten eingeben!");
					return;
				}

				bool withActivities = (BarCheckItemWithActivitiesCategories1.Checked == true && (string.IsNullOrWhiteSpace(CatsToAdd) == false || string.IsNullOrWhiteSpace(CatsToRemove) == false));
				bool withOnlyChangeAdrActivities = (BarCheckItemWithActivities.Checked == true && adrFields.Any() == true);

				using (var unitOfWork = UnitOfWorkExtensions.CreateUnitOfWork())
				{
					var contactList = unitOfWork.GetObjectsByKey(unitOfWork.GetClassInfo<XPOContact>(), ContactIDs, true);

					string msg = "Sind Sie sicher, dass sie {0} Kontakte und alle dazu gehörigen Vorgänge bearbeiten möchten?{1}{1}Je nach Einstellung werden ggf. nur die Kategorien in den Vorgängen gesetzt.{1}{1}Es werden keine Statusmails versendet!";

					if (withOnlyChangeAdrActivities == false && withActivities == false)
					{
						msg = "Sind Sie sicher, dass sie {0} Kontakte OHNE alle dazu gehörigen Vorgänge bearbeiten möchten?{1}";
					}

					var ds = this.ShowMsgBox(msg.FormatWith(contactList.Count, Constants.vbCrLf), MessageBoxButtons.YesNo, MessageBoxIcon.Question);

					if (ds == DialogResult.No)
					{
						return;
					}

					bool cancel = false;
					int selectedProgress = 0;
					DevExpress.XtraSplashScreen.SplashScreenManager.ShowForm(this, typeof(ProgressWaitForm), false, true, false);
					DevExpress.XtraSplashScreen.SplashScreenManager.Default?.SendCommand(ProgressWaitForm.WaitFormCommand.ResetProgressBar, null);

					using (var oxaCollection = new DevExpress.Xpo.XPCollection<XPOActivity>())
					{
						foreach (XPOContact item in contactList)
						{
							selectedProgress += 1;
							DevExpress.XtraSplashScreen.SplashScreenManager.ShowForm(this, typeof(ProgressWaitForm), false, true, false);
							DevExpress.XtraSplashScreen.SplashScreenManager.Default?.SendCommand(ProgressWaitForm.WaitFormCommand.SetProgressBarMaxValue, contactList.Count);
							DevExpress.XtraSplashScreen.SplashScreenManager.Default?.SendCommand(ProgressWaitForm.WaitFormCommand.SetProgressBarValue, selectedProgress);
							DevExpress.XtraSplashScreen.SplashScreenManager.Default?.SendCommand(ProgressWaitForm.WaitFormCommand.SetCancelAction, new Action(delegate()
						   {
							   errorDuringOperation = true;
							   cancel = true;
						   }));
							DevExpress.XtraSplashScreen.SplashScreenManager.Default?.SetWaitFormCaption("Kontakte werden bearbeitet...");
							DevExpress.XtraSplashScreen.SplashScreenManager.Default?.SendCommand(ProgressWaitForm.WaitFormCommand.PerformStepProgressBar, 1);

							if (cancel == true)
							{
								break;
							}

							ChangeContactItem(item);

							if (item.OIContactID.IsNotEmpty())
							{
								if (withActivities == true || withOnlyChangeAdrActivities == true)
								{
									oxaCollection.Criteria = CriteriaOperator.Parse("[OIContactID] = ?", item.OIContactID);
									WriteLog(" Vorgänge: {0}".FormatWith(oxaCollection.Count));

									foreach (XPOActivity oxa in oxaCollection)
									{
										if (cancel == true)
										{
											return;
										}

										ChangeActivityItem(oxa, withActivities, true, null, false);
									}
								}
							}
						}
					}
				}
			}
			catch (Exception ex)
			{
				ex.Show();
			}
			finally
			{
				this.CatsToAdd = "";
				this.CatsToRemove = "";
				DevExpress.XtraSplashScreen.SplashScreenManager.CloseForm(false);

				Indexer.StartIndexAll();

				if (errorDuringOperation == true)
				{
					this.ShowMsgBox("Operation beendet!");
				}
				else
				{
					this.Close();
				}

			}

		}

		public void DoWorkActivities()
		{
			try
			{
				// Check whether anything to do
				if ((LayoutControl1.Controls.OfType<DevExpress.XtraEditors.BaseEdit>().Any() == true
					|| string.IsNullOrWhiteSpace(GridLookUpEditDuedate.EditValue.ToString()) == false
					|| string.IsNullOrWhiteSpace(GridLookUpEditDeadLine.EditValue.ToString()) == false
					|| string.IsNullOrWhiteSpace(CatsToAdd) == false
					|| string.IsNullOrWhiteSpace(CatsToRemove) == false
					|| BarCheckItemAPIUpload.Checked == true)
					|| (SearchLookUpEditContactSelection.EditValue != null && string.IsNullOrWhiteSpace(SearchLookUpEditContactSelection.EditValue.ToString()) == false)
					|| TimeSpanEditTotalWorkTarget.EditValue != null && ((TimeSpan)TimeSpanEditTotalWorkTarget.EditValue).TotalMinutes > 0d)
				{
				}
				else
				{
					this.ShowMsgBox("Sie haben noch keine Werte zum Bearbeiten eingeben!");
					return;
				}

				using (var unitOfWork = UnitOfWorkExtensions.CreateUnitOfWork())
				{
					if (this.ShowMsgBox("Sind Sie sicher, dass sie {0} Vorgänge bearbeiten möchten?{1}{1}Es werden keine Statusmails versendet!".FormatWith(OITaskIDs.Count, Constants.vbCrLf), MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.No)
					{
						return;
					}

					bool cancel = false;

					int selectedProgress = 0;

					var contactToChange = XPOExtension.TryGetContactItemByContactID(Conversions.ToString(SearchLookUpEditContactSelection.EditValue));

					DevExpress.XtraSplashScreen.SplashScreenManager.ShowForm(this, typeof(ProgressWaitForm), false, true, false);
					DevExpress.XtraSplashScreen.SplashScreenManager.Default?.SendCommand(ProgressWaitForm.WaitFormCommand.ResetProgressBar, null);

					bool updateUserVariables = false;

					if (contactToChange.IsNotNull())
					{
						if (Elledex.Core.Common.OIConfig.UserPage.RefreshOption == Elledex.Core.Configuration.Config.UserPageOptions.RefreshOptions.Ask
							&& this.ShowMsgBox("Möchten Sie die benutzerdefinierten Variablen der Kontakte in den Vorgang übernehmen?", MessageBoxButtons.YesNo, MessageBoxIcon.Asterisk) == DialogResult.Yes)
						{
							updateUserVariables = true;
						}
						else if (Elledex.Core.Common.OIConfig.UserPage.RefreshOption == Elledex.Core.Configuration.Config.UserPageOptions.RefreshOptions.Always)
						{
							updateUserVariables = true;
						}
					}
					

					using (var oxaCollection = new DevExpress.Xpo.XPCollection<XPOActivity>())
					{
						foreach (var item in OITaskIDs)
						{
							selectedProgress += 1;
							DevExpress.XtraSplashScreen.SplashScreenManager.ShowForm(this, typeof(ProgressWaitForm), false, true, false);
							DevExpress.XtraSplashScreen.SplashScreenManager.Default?.SendCommand(ProgressWaitForm.WaitFormCommand.SetProgressBarMaxValue, OITaskIDs.Count);
							DevExpress.XtraSplashScreen.SplashScreenManager.Default?.SendCommand(ProgressWaitForm.WaitFormCommand.SetProgressBarValue, selectedProgress);
							DevExpress.XtraSplashScreen.SplashScreenManager.Default?.SendCommand(ProgressWaitForm.WaitFormCommand.SetCancelAction, new Action(delegate()
						   {
							   errorDuringOperation = true;
							   cancel = true;
						   }));
							DevExpress.XtraSplashScreen.SplashScreenManager.Default?.SetWaitFormCaption("Vorgänge werden bearbeitet...");
							DevExpress.XtraSplashScreen.SplashScreenManager.Default?.SendCommand(ProgressWaitForm.WaitFormCommand.PerformStepProgressBar, 1);

							if (cancel == true)
							{
								break;
							}

							var oxa = unitOfWork.GetActivityByTaskID(item);
							ChangeActivityItem(oxa, true, false, contactToChange, updateUserVariables);
						}
					}
				}
			}
			catch (Exception ex)
			{
				ex.Show();
			}
			finally
			{
				this.CatsToAdd = "";
				this.CatsToRemove = "";
				DevExpress.XtraSplashScreen.SplashScreenManager.CloseForm(false);

				Indexer.StartIndexAll();

				if (errorDuringOperation == true)
				{
					this.ShowMsgBox("Operation beendet!");
				}
				else
				{
					this.Close();
				}

			}
		}
		#endregion
	}
}
