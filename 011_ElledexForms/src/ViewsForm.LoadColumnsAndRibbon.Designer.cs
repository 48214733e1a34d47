using System;
using System.Linq;
using Elledex.Core;

namespace Elledex.Forms
{
    public partial class ViewsForm : DevExpress.XtraBars.Ribbon.RibbonForm
    {
        private void LoadColumns()
        {
            try
            {
                var UnitOfWork = (DevExpress.Xpo.Session)UnitOfWork1;
                DevExpress.Xpo.Metadata.XPClassInfo persistentClass;
                switch (FormViewType)
                {
                    case var @case when @case.ToString().Contains("Task"):
                        {
                            persistentClass = UnitOfWork.GetClassInfo<Elledex.Core.Items.XPOActivity>();
                            colIsConferenceMaster.OptionsColumn.ShowInCustomizationForm = Elledex.Core.Common.ModulSeminar;
                            break;
                        }

                    default:
                        {
                            persistentClass = UnitOfWork.GetClassInfo<Elledex.Core.Items.XPOContact>();
                            break;
                        }
                }

                persistentClass.Members.Where((x) => x is not null && !string.IsNullOrWhiteSpace(x.DisplayName)).ForEach((x) => RepositoryItemSearchControl1.EditMask = RepositoryItemSearchControl1.EditMask.WithAppendedMask(x));
                var members = persistentClass.Members.Where((x) => x is not null && !string.IsNullOrWhiteSpace(x.DisplayName));
                RepositoryItemSearchControl1.SearchByCaptions = members.Select((x) => x.DisplayName, true).OrderBy((x) => x).ConcatWith(";", "");
                RepositoryItemSearchControl1.SearchByMembers = members.OrderBy((x) => x.Name).ConcatWith(";", "");
                GridViewMain.Columns.Where((x) => (byte)x.ParentView.VisibleColumns.IndexOf(x) < byte.MaxValue).ForEach((x) => Columns.Add(CreateColumn(x, UnitOfWork, GridViewCategories, FormViewType)));
                colLastContactTime.OptionsColumn.ShowInCustomizationForm = false;
                colOIContactID.OptionsColumn.AllowEdit = true;
                colCustomerID.OptionsColumn.AllowEdit = true;
                colOITaskID.OptionsColumn.AllowEdit = true;
                Elledex.Core.GridViewExtensions.LoadIndexCaptions(this.GridViewMain);
                this.GridViewMain.LoadAdrFeldCaptions();
                this.GridViewMain.LoadFormatRules();
                this.colDueDate.Caption = string.Empty;
                this.colStartDate.Caption = string.Empty;
            }
            catch (Exception ex)
            {
                ex.Save("");
            }
        }

        private void LadeRibbon()
        {
            try
            {
                RibbonControl1.BeginInit();
                RibbonControl1.SetBarEditItemEditWidth();
                switch (FormViewType)
                {
                    case var case9 when case9 == ViewType.Contacts:
                    case var case10 when case10 == ViewType.ContactsFindContact:
                    case var case11 when case11 == ViewType.ContactsAddressBook:
                    case var case12 when case12 == ViewType.ContactsMailMerge:
                        {
                            this.RibbonPageGroupDataFilterTask.Visible = false;
                            this.RibbonPageGroupFilterTask.Visible = false;
                            this.RibbonPageGroupWV.Visible = false;
                            this.RibbonPageGroupDataWV.Visible = false;
                            // The activities' commands are not offered on contacts.
                            new[] { this.BarButtonItemChangeActivities, this.BarButtonItemAddEnriesToSelectedActivities, this.BarButtonItemSendStatusMails }.ForEach((item) => item.SetVisibility(false));
                            if (FormViewType == ViewType.ContactsFindContact)
                            {
                                this.BarButtonItemNewContact.SetVisibility(false);
                                this.RibbonPageGroupKommunikation.Visible = false;
                            }
                            break;
                        }
                    case var case7 when case7 == ViewType.Appointments:
                        {
                            break;
                        }
                    default:
                        {
                            try
                            {
                                this.colSubject.Caption = Elledex.Core.Common.OIConfig.Documents.Betreff;
                            }
                            catch (Exception ex)
                            {
                            }

                            this.Ribbon.Toolbar.ItemLinks.Remove(this.BarEditItemKategorien);
                            this.RibbonPageSeminar.Visible = Elledex.Core.Common.ModulSeminar;
                            this.BarButtonItemMailMerge.Links.ForEach((link) => link.Visible = false);
                            this.BarButtonItemChangeFilteredContacts.SetVisibility(false);
                            this.BarButtonItemShowActivities.SetVisibility(!(FormViewType == ViewType.Tasks));
                            this.BarButtonItemShowWV.SetVisibility(!(FormViewType == ViewType.TasksWV));
                            break;
                        }
                }

                this.RibbonPageOutlookSync.Visible = FormViewType == ViewType.Contacts;
                this.BarButtonItemShowOutlook.Glyph = PGK.Extensions.MiscellaneousExtension.GetApplicationIconByRegAppPaths(this.BarButtonItemShowOutlook.Glyph, "outlook.exe");
                this.BarButtonItemShowOutlook.LargeGlyph = this.BarButtonItemShowOutlook.Glyph;
                switch (FormViewType)
                {
                    case var case13 when case13 == ViewType.Tasks || case13 == ViewType.TasksWV:
                        {
                            this.BarButtonItemPrintActivities.Visibility = DevExpress.XtraBars.BarItemVisibility.Always;
                            if (Elledex.Core.Common.ModulElledexTime)
                            {
                                this.BarButtonItemAppointment.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown;
                                this.BarButtonItemAppointment.DropDownControl = this.PopupMenuAppointments;
                            }

                            break;
                        }

                    default:
                        {
                            this.BarButtonItemPrintActivities.Visibility = DevExpress.XtraBars.BarItemVisibility.Never;
                            break;
                        }
                }

                switch (FormViewType)
                {
                    case var case14 when case14 == ViewType.Tasks || case14 == ViewType.TasksWV:
                        {
                            this.BarButtonItemExportFiles.SetVisibility(true);
                            break;
                        }

                    default:
                        {
                            this.BarButtonItemExportFiles.SetVisibility(false);
                            this.RepositoryItemSearchControl1.Buttons.Cast<DevExpress.XtraEditors.Controls.EditorButton>().FirstOrDefault((x) => x.Tag is not null && x.Tag.ToStringNullSafe() == "Export").IfNotNull((x) => x.Visible = false);
                            break;
                        }
                }

                this.BarButtonItemMultiDocument.SetVisibility(MultiDocForm.IsInfoDocsActive());
                LadeIndexCaptions();
                if (!Ribbon.Toolbar.ItemLinks.Any((item) => item.Item.Name == RibbonControl1.SearchEditItem.Name))
                {
                    Ribbon.Toolbar.ItemLinks.Insert(0, this.BarEditItemSearch);
                }

                this.Ribbon.Toolbar.ItemLinks.Remove(this.BarEditItemFirmaAP);
                this.Ribbon.Toolbar.ItemLinks.Remove(this.BarEditItemBetreff);
            }
            catch (Exception ex)
            {
            }

            try
            {
                RibbonControl1.EndInit();
                RibbonControl1.ForceInitialize();
            }
            catch (Exception ex)
            {
            }

            Ribbon.LoadRibbonStyle();
        }

        private void RibbonControl1_CommandLayoutChanged(object sender, DevExpress.XtraBars.Ribbon.CommandLayoutChangedEventArgs e)
        {
            RibbonControl1.SaveRibbonStyle();
        }
    }
}
