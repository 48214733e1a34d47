using System;
using System.Collections.Generic;
using System.Diagnostics.CodeAnalysis;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using DevExpress.Data.Filtering;
using DevExpress.Dashboard.Designer;
using DevExpress.Utils;
using DevExpress.Xpo;
using DevExpress.XtraBars;
using DevExpress.XtraBars.Ribbon;
using DevExpress.XtraEditors;
using DevExpress.XtraEditors.Container;
using DevExpress.XtraEditors.Repository;
using DevExpress.XtraEditors.ViewInfo;
using DevExpress.XtraGrid;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraGrid.Menu;
using DevExpress.XtraGrid.Views.Base;
using DevExpress.XtraGrid.Views.Grid;
using DevExpress.XtraNavBar;
using DevExpress.XtraTab;
using DevExpress.XtraTreeList;
using Elledex.Core;
using static Elledex.Core.Common;
using Elledex.Core.Configuration;
using View = Elledex.Core.Configuration.Views.View;
using static Elledex.Core.Documents;
using Elledex.Core.Items;
using Elledex.Enums;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using Elledex.Forms.My;
using static PGK.Extensions.StringExtensions;
using static Elledex.Forms.ViewsForm;

namespace Elledex.Forms
{
	public partial class ViewsForm
	{
		private void LadeAnsicht(View view, bool donotSetWVFilter = false)
		{
			try
			{
				if (!view.IsNull() && !view.XML.IsEmpty())
				{
					GridViewMain.ClearSorting();
					foreach (GridColumn column in GridViewMain.Columns)
						column.Visible = false;
					currentView = view;
					LoadColumns();


					if (view.XML.Contains("colUEXP"))
					{
						GridViewMain.RestoreLayoutFromXmlString(view.XML, true);
						GridViewMain.Columns.Where(c => c.FieldName.StartsWith("UEXP")).ToArray().ForEach(i => i.AppearanceHeader.BackColor = Color.LightGoldenrodYellow);
						GridViewMain.LoadFormatRules();
						GridViewMain.LoadAdrFeldCaptions();
						GridViewMain.OptionsCustomization.CustomizationFormSearchBoxVisible = true;
					}
					else
					{
						GridViewMain.RestoreLayoutFromXmlString(view.XML);
					}
					ActivityEntriesGridView.OptionsCustomization.CustomizationFormSearchBoxVisible = true;
					LoadColumns();
					GridViewMain.OptionsView.EnableAppearanceEvenRow = TaskViewCompany.GridView.OptionsView.EnableAppearanceEvenRow;
					if (FormViewType == ViewType.Tasks && OIConfig.DisableDataExport && !MDB.GetUserFromName(Benutzer).AdminModus)
						RibbonPageOutlookSync.Visible = false;
					if (FormViewType == ViewType.Tasks && ReferenceEquals(NavBarControl1.SelectedLink.Group, NavBarGroupAnsichtenUser) && (view.Name ?? "") == ("Kontakte-Sync-Lokal" ?? "") && !OIConfig.DisableDataExport)
					{
						contactExportView = view;
						RibbonPageOutlookSync.Visible = true;
						RibbonControl1.SelectedPage = RibbonPageOutlookSync;
						XpCollectionContacts.Filter = CriteriaOperator.Parse("Not IsNullOrEmpty([OIContactID]) And Not IsNullOrEmpty([FileAs])");
						CheckContactIDsEmpty();
					}
					else if (contactExportView.IsNotNull())
					{
						RibbonControl1.SelectedPage = RibbonPageStandard;
						contactExportView = null;
						XpCollectionContacts.Filter = null;
					}

					if (colStatusOL.FilterInfo.FilterString.IsEmpty())
					{
						BarCheckItemActiveTasks.Checked = false;
					}
					else if (colStatusOL.FilterInfo.FilterString.ToLower().Contains("<> 2"))
					{
						BarCheckItemActiveTasks.Checked = true;
					}

					GridViewMain.OptionsView.WaitAnimationOptions = DevExpress.XtraEditors.WaitAnimationOptions.Default;
					GridViewMain.OptionsView.ShowGroupedColumns = true;
					GridViewMain.OptionsDetail.AllowExpandEmptyDetails = false;
					GridViewMain.OptionsDetail.EnableMasterViewMode = false;
					if (!donotSetWVFilter && currentView.IsNotNull() && currentView.Name.IsNotEmpty() && currentView.Name.StartsWith("WV"))
					{
						SetDateWV(true);
					}

					GridViewMain.SetTouchUI();
					GridViewMain.OptionsBehavior.ReadOnly = true;
					CheckCtrlsViaViewName(view.Name);
					GridViewMain.OptionsBehavior.AutoExpandAllGroups = OIConfigUser.AutoExpandGroupsViewsForm;
					if (FormViewType == ViewType.Tasks)
					{
						colLastContactTime.OptionsColumn.ShowInCustomizationForm = true;
					}

					GridViewMain.OptionsFilter.FilterEditorAggregateEditing = DevExpress.XtraEditors.FilterControlAllowAggregateEditing.Aggregate;
					GridViewMain.OptionsFilter.FilterEditorUseMenuForOperandsAndOperators = false;
					GridViewMain.Columns.ForEach(c =>
					{
						if (c.ColumnEdit is RepositoryItemMemoExEdit && c.FieldName!=nameof(ContactItem.Body))
							c.ColumnEdit.Name = "ColumnEdit" + c.FieldName;
					});
					GridViewMain.LoadRowAppearance();
					GridViewMain.SetUseAdvancedCustomizationForm();
					if (XpCollectionContacts.IsLoaded)
					{
						XpCollectionContacts.CriteriaString = "";
					}

					if (!AddressbookSelection && !(FormViewType == ViewType.TasksEMail && Text =="Auswahl Vorgänge - Eintrag(e) hinzufügen") && FormViewType.ToString().Contains("Tasks") || FormViewType == ViewType.TasksEMail)
					{
						colSelection.Visible = true;
						colSelection.VisibleIndex = 0;
					}
					else
					{
						if (view.Name == "Kontakte-Sync-Lokal")
						{
							colSelection.Visible = false;
						}
					}
					if (ModulResources)
					{
						colDueDate.ColumnEdit = RepositoryItemDateEditdateAndTime;
						colStartDate.ColumnEdit = RepositoryItemDateEditdateAndTime;
						BarEditItemChangeDueDate.Edit = RepositoryItemDateEditdateAndTime;
					}
				}
			}
			catch (Exception ex)
			{
				MiscellaneousExtension.Show(ex);
			}
		}
		private void SpeicherAnsicht(string viewName, SimpleButton sender)
		{
			try
			{
				string xml = GridViewMain.SaveLayoutToXmlString(true);
				if (xml.IsEmptyOrWhiteSpace() || !xml.Contains("colUEXP"))
				{
					xml = GridViewMain.SaveLayoutToXmlString(false);
				}


				if (xml.IsNotEmpty())
				{
					bool masterUser = MDB.GetUserFromName(Benutzer).MasterDataUser;
					string prefix = "";
					NavBarGroup group = NavBarControl1.SelectedLink.Group;
					if (ReferenceEquals(sender, cmdNeueAnsicht))
					{
						if (masterUser && viewName != "Standard" && ControlExtension.ShowMsgBox(this, "Möchten Sie die Ansicht in den zentralen Ansichten speichern?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.Yes)
							group = NavBarGroupAnsichten;
						else
							group = NavBarGroupAnsichtenUser;
					}
					else if (!masterUser && ReferenceEquals(group, NavBarGroupAnsichten))
					{
						"Sie besitzen nicht die erforderliche Berechtigung, zentrale Ansichten zu ändern. Sie können nur Ihre persönlichen Ansichten bearbeiten."
							.ShowMsgBox();
						return;
					}


					Views viewLst;
					if (ReferenceEquals(group, NavBarGroupAnsichten))
					{
						viewLst = viewsAllUsers;
					}
					else
					{
						viewLst = viewsUser;
						group = NavBarGroupAnsichtenUser;
						prefix = "User";
					}

					string name = sender.Name;
					if (name == cmdNeueAnsicht.Name)
					{
						foreach (View current in viewLst.ViewList)
							if ((current.Name ?? "") == (viewName ?? ""))
							{
								ControlExtension.ShowMsgBox(this, "Eine Ansicht mit diesem Namen ist bereits vorhanden. Bitte klicken Sie erneut auf Speichern und wählen einen neuen Ansichten-Namen aus.");
								return;
							}

						currentView = viewLst.Add(viewName, xml);
						NavBarItemLink navBarItemLink = group.AddItem();
						navBarItemLink.Item.Name = "{0}{1}".FormatWith(currentView.Name, prefix);
						navBarItemLink.Item.Tag = currentView;
						navBarItemLink.Item.Caption = currentView.Name;
						LastCurrentViewName = viewName;
					}
					else if (name == cmdAnsichtLoeschen.Name)
					{
						if (ControlExtension.ShowMsgBox(this, "Möchten Sie diese Ansicht {0} wirklich löschen?".FormatWith(currentView.Name), MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) == DialogResult.Yes)
						{
							viewLst.ViewList.Remove(currentView);
							NavBarControl1.Items.Remove(NavBarControl1.SelectedLink.Item);
							SetView("Standard");
							LastCurrentViewName = "Standard";
						}
					}
					else if (name == cmdAktuelleAnsichSpeichern.Name)
					{
						viewLst.ViewList.FirstOrDefault(f => f.Name == currentView.Name && f.ID == currentView.ID).XML = xml;
						currentView.XML = xml;
						NavBarControl1.SelectedLink.Item.Tag = currentView;
						LastCurrentViewName = viewName;
					}
					else if (name == cmdAnsichtUmbennen.Name)
					{
						View renamedView = viewLst.ViewList.FirstOrDefault(f => f.Name == currentView.Name && f.ID == currentView.ID);
						if (renamedView != null)
							renamedView.Name = viewName;
						currentView.Name = viewName;
						NavBarControl1.SelectedLink.Item.Name = "{0}{1}".FormatWith(currentView.Name, prefix);
						NavBarControl1.SelectedLink.Item.Caption = viewName;
						LastCurrentViewName = viewName;
					}

					if (FormViewType.ToString().Contains("Tasks"))
					{
						if (FormViewType == ViewType.TasksWV)
						{
							MySettingsProperty.Settings.Views_CurrentViewNameWVTasks = LastCurrentViewName;
						}
						else
						{
							MySettingsProperty.Settings.Views_CurrentViewNameTasks = LastCurrentViewName;
						}
					}
					else
					{
						MySettingsProperty.Settings.Views_CurrentViewNameContacts = LastCurrentViewName;
					}

					group.ItemLinks.SortByCaption();
					viewLst.Save();
					if (viewLst.ViewPath.Contains(LocalWorkingPath) && APIOI.APITyp == APIOI.ApiKind.API)
					{
						try
						{
							var result = APIOI.MoveToAPI(source: viewLst.ViewPath, destination: "{0}{1}{2}".FormatWith(OIConfig.ConfigPath.Substring(0, OIConfig.ConfigPath.LastIndexOf("/") + 1), "Views", viewLst.ViewPath.Substring(viewLst.ViewPath.LastIndexOf("\\"))));
							if (!result.Succsess)
							{
								Interaction.MsgBox(result.Errormsg);
							}
						}
						catch (Exception ex)
						{
							MiscellaneousExtension.Show(ex);
						}
					}
				}
			}
			catch (UnauthorizedAccessException ex)
			{
				ControlExtension.ShowMsgBox(ex.Message);
			}
			catch (Exception ex)
			{
				MiscellaneousExtension.Show(ex);
			}
		}
	}
}
