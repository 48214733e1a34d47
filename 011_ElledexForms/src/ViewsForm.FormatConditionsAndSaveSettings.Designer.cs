namespace Elledex.Forms
{
	using System;
	using System.Drawing;
	using global::Elledex.Core;
	using static global::Elledex.Core.Common;
	using global::Elledex.Core.Configuration;
	using global::Elledex.Forms.My;
    using Microsoft.VisualBasic.CompilerServices;

	public partial class ViewsForm : DevExpress.XtraBars.Ribbon.RibbonForm
	{
		private void CheckProcessStartVisibility()
		{
			Config.ProcessStartConfig processStart = null;
			switch (FormViewType)
			{
				case var @case when @case.ToString().ToLower().Contains("task"):
					{
						processStart = OIConfig.ProcessStartActivity;
						break;
					}
				case var case1 when case1.ToString().ToLower().Contains("contact"):
					{
						processStart = OIConfig.ProcessStartContact;
						break;
					}
			}
			RibbonPageGroupProcessStart.Visible = processStart.FilePath.IsNotEmptyOrWhiteSpace();

			BarButtonItemProcessStart.SetVisibility(processStart.FilePath.IsNotEmptyOrWhiteSpace());
			BarButtonItemProcessStart.Caption = processStart.Caption.IfEmpty("-");
		}

		private void LoadFormatConditionsForActivityEntries()
		{
			try
			{
				ActivityEntriesGridView.FormatConditions.Clear();
				ActivityEntriesGridView.FormatRules.Clear();

				MDB.ActivityButtons.ForEach(button =>
				{
					var condition = new DevExpress.XtraGrid.GridFormatRule()
					{
						ApplyToRow = true,
						Rule = new DevExpress.XtraEditors.FormatConditionRuleExpression()
						{
							PredefinedName = "Gray, Fill",
							Appearance =
							{
								BackColor = Color.FromArgb(button.Cheader, button.Centry, button.Cfooter),
								ForeColor = Color.Black,
								Options = { UseBackColor = true, UseForeColor = true },
							},
							// An entry made with a text button carries the button's name as its text (the reports colour it the same way).
							Expression = $"[{nameof(Core.Items.ActivityEntry.SimpleText)}] = '{button.Name?.Replace("'", "''")}'",
						},
					};

					ActivityEntriesGridView.FormatRules.Add(condition);
				});
			}
			catch (Exception)
			{
			}
		}

		private void SaveSettings()
		{
			try
			{
				if (!dontSaveFormsettings)
				{
					RibbonControl1.Toolbar?.SaveLayoutToXml();

					ActivityEntriesGridView.SaveLayoutToXml(fullSave: true);

					if (Conversions.ToBoolean(restoreGridControlSearchDone) || !APIOI.SearchIsActive)
						((DevExpress.XtraGrid.Views.Grid.GridView)GridControlSearch.MainView).SaveLayoutToXml(fullSave: true);

					switch (FormViewType)
					{
						case ViewType.Contacts:
							if (currentView is not null)
								MySettingsProperty.Settings.Views_CurrentViewNameContacts = NavBarControl1.SelectedLink.ItemName;

							MySettingsProperty.Settings.NavGroupAnsichtenCollapsed = !NavBarGroupAnsichten.Expanded;
							MySettingsProperty.Settings.Save();
							break;

						case ViewType.Tasks:
							if (currentView is not null)
								MySettingsProperty.Settings.Views_CurrentViewNameTasks = NavBarControl1.SelectedLink.ItemName;

							MySettingsProperty.Settings.NavGroupAnsichtenCollapsed = !NavBarGroupAnsichten.Expanded;
							MySettingsProperty.Settings.Save();
							break;

						case ViewType.TasksWV:
							if (currentView is not null)
								MySettingsProperty.Settings.Views_CurrentViewNameWVTasks = NavBarControl1.SelectedLink.ItemName;

							MySettingsProperty.Settings.NavGroupAnsichtenCollapsed = !NavBarGroupAnsichten.Expanded;
							MySettingsProperty.Settings.Save();
							break;
					}
				}
			}
			catch (Exception ex)
			{
				ex.Save();
			}
		}
	}
}
