using PGK.Extensions;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Reactive;
using System.Reactive.Disposables;
using System.Reactive.Linq;
using PostSharp;
using PostSharp.Patterns.Diagnostics;
using Elledex;
using Elledex.Core;
using Elledex.Core.Configuration;
using static Elledex.Core.Configuration.Config;
using OutlookData = Elledex.Core.Configuration.Config.OutlookConfig;
using Elledex.Core.Items;
using Elledex.SearchEngine;
using DevExpress.XtraBars.Docking;
using DevExpress.XtraLayout;
using DevExpress.XtraLayout.Utils;
using DevExpress.XtraBars.Ribbon;
using System.Windows.Forms;
using DevExpress.XtraSplashScreen;
using Elledex.Transfer;
using DevExpress.XtraGrid;
using Elledex.Forms;

namespace Elledex.Forms
{
    public partial class ContactForm : IValidateChildrenWorkaround
    {
        private void UpdateLayoutControlGroupAddress()
        {
            try
            {
                var scope = new AddressLayoutScope();
                scope.Group = LayoutControlGroupAddress;
                LayoutControlGroupAddress.Text = "Adressen (Auswahl Postanschrift)";
                LayoutControlGroupAddress.CustomizationFormText = "Adressen (Auswahl Postanschrift)";
                LayoutControlGroupAddress.LayoutMode = LayoutMode.Table;
                LayoutControlGroupAddress.OptionsTableLayoutGroup.ColumnDefinitions[0].SizeType = System.Windows.Forms.SizeType.AutoSize;
                LayoutControlGroupAddress.OptionsTableLayoutGroup.ColumnDefinitions[0].Width = 84;
                LayoutControlGroupAddress.OptionsTableLayoutGroup.ColumnDefinitions[1].SizeType = System.Windows.Forms.SizeType.AutoSize;
                LayoutControlGroupAddress.OptionsTableLayoutGroup.ColumnDefinitions[1].Width = 231;
                var positionColumn = new ItemPlacer<BaseLayoutItem, int, int>(scope.PositionColumn);
                positionColumn(LayoutControlItemCheckBusiness, 0, 0);
                positionColumn(LayoutControlItemBusinessAddr, 1, 0);
                positionColumn(LayoutControlItemCheckPrivate, 0, 1);
                positionColumn(LayoutControlItemPrivateAddr, 1, 1);
                positionColumn(LayoutControlItemCheckOther, 0, 2);
                positionColumn(LayoutControlItemOthherAddr, 1, 2);
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                ex.Show("");
                ProjectData.ClearProjectError();
            }
        }

        public void LoadMoveContact()
        {
            try
            {
                if (ContactItem.CanDelete && !Common.IsDocFolderOffline)
                {
                    IEnumerable<OutlookData.OLFolderConfig> workingFolders = Common.OIConfig.GetWorkingContactFolders().Take(1).Concat(Common.OIConfig.GetWorkingContactFolders().Skip(1).OrderBy(x => x.FolderDisplayName));
                    if (workingFolders.Count() > 1)
                    {
                        RibbonPageGroupMoveActivity.Visible = true;
                        ArchiveMoveContactPopupMenu.CreateButtons(workingFolders, ContactItem.FolderPath, "");
                        dispColl.Add(ArchiveMoveContactPopupMenu.ButtonClickEvents.Subscribe(new Action<OutlookData.OLFolderConfig>(fc => MoveContact(fc))));
                    }
                }
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                ex.Save("");
                ProjectData.ClearProjectError();
            }
        }

        private void MoveContact(OutlookData.OLFolderConfig fc)
        {
            try
            {
                if (ContactItem.State != Thinktecture.DataObjectModel.DataObjectStateType.Existing && !SaveItem())
                {
                    this.ShowMsgBox("Da der Kontakt nicht gespeichert werden konnte kann er auch nicht verschoben werden.");
                    return;
                }

                using (var mover = new ItemMover(fc.GetDocPath()))
                {
                    SplashScreenManager.ShowForm(this, typeof(ProgressWaitForm), false, true, false);
                    SplashScreenManager sm = SplashScreenManager.Default;
                    if (sm is null)
                    {
                    }
                    else
                    {
                        sm.SendCommand(ProgressWaitForm.WaitFormCommand.ChangeVisibilityProgressbar, false);
                    }

                    SplashScreenManager sm1 = SplashScreenManager.Default;
                    if (sm1 is null)
                    {
                    }
                    else
                    {
                        sm1.SendCommand(ProgressWaitForm.WaitFormCommand.SetCancelAction, new Action(mover.CancelRun));
                    }

                    SplashScreenManager sm2 = SplashScreenManager.Default;
                    if (sm2 is null)
                    {
                    }
                    else
                    {
                        sm2.SetWaitFormCaption("Kontakt wird verschoben...");
                    }

                    dispColl.Add(mover.GetMessages().Subscribe(new Action<string>(msg => SetMessage(msg))));
                    dispColl.Add(mover.GetProgress().Subscribe(new Action<string>(msg => ProgressString = msg)));
                    mover.Start(new[] { ContactItem.EntryID }, fc, true, this, true);
                    try
                    {
                        if (!Documents.GetDocumentRootPath(ContactItem.FolderPath).Contains("$") && !fc.GetDocPath().Contains("$"))
                        {
                            this.ShowMsgBox("{1}{0}{0}Der Kontakt wird nun geschlossen. Sie können ihn über die Kontakteübersicht erneut öffnen.".FormatWith("\r\n", System.IO.File.ReadAllText(mover.LogFilePath)));
                        }
                        else
                        {
                            this.ShowMsgBox("Der Kontakt wird nun geschlossen. Sie können ihn über die Kontakteübersicht erneut öffnen.");
                        }
                    }
                    catch (Exception ex)
                    {
                        ProjectData.SetProjectError(ex);
                        ProjectData.ClearProjectError();
                    }
                }

                Close();
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                ex.Show("");
                ProjectData.ClearProjectError();
            }

            finally
            {
                SplashScreenManager.CloseForm(false);
            }
        }

        private void LoadDashboardControl()
        {
            try
            {
                DashboardControl.Create(DockManager1, ContactItem.CustomerID, ContactItem.OIContactID);
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                ex.Save("");
                ProjectData.ClearProjectError();
            }
        }
    }
}
