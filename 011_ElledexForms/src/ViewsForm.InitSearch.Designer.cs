using System;
using System.Threading.Tasks;
using DevExpress.XtraBars.Docking;
using DevExpress.XtraBars.Ribbon;
using DevExpress.XtraGrid.Views.Base;
using Elledex.Core;
using Microsoft.VisualBasic.CompilerServices;

namespace Elledex.Forms
{
    public partial class ViewsForm : RibbonForm
    {
        private void InitSearch()
        {
            DockPanelSearch.Text = txtbtnSearch1;
            if (Elledex.Core.APIOI.SearchIsActive)
            {
                InitAPISearch();
            }
            // Arbeitet mit Windows Search
            else if ((Elledex.Core.Common.OIConfig.SearchAutoIndexDocFolders | Elledex.Core.Common.OIConfig.SearchRemote) | Elledex.Core.Common.OIConfigUser.SearchSettingsIndex != Elledex.Core.Configuration.UserConfig.SearchSettings.GlobalSettings)
            {
                try
                {
                    if (Conversions.ToBoolean(flagfirstStartSearch))
                    {
                        if (Elledex.SearchEngine.WindowsSearch.CheckWindowsSearchInstall() == false)
                        {
                            DockPanelSearch.Visibility = DockVisibility.AutoHide;
                            return;
                        }
                        string UNCPath = Elledex.SearchEngine.WindowsSearch.ConvertPathToUNCPath(Elledex.Core.Common.OIConfig.Outlook.Vorgang.DocPath);
                        bool remoteSearchActive = false;
                        var regAPI = Forms.My.MyProject.Computer.Registry.CurrentUser.OpenSubKey("Software\\Outlook Elledex");
                        try
                        {
                            if (regAPI != null)
                            {
                                remoteSearchActive = Conversions.ToBoolean(regAPI.GetValue("SearchRemote", false));
                            }
                            if (Operators.CompareString(Conversions.ToString(UNCPath[1]), ":", false) != 0)
                            {
                                if (Elledex.Core.Common.OIConfig.SearchRemote == false | remoteSearchActive == false)
                                {
                                    if (Elledex.SearchEngine.WindowsSearch.CheckWindowsSearchAddIn() == false)
                                    {
                                        DockPanelSearch.Visibility = DockVisibility.AutoHide;
                                        return;
                                    }
                                }
                            }
                        }
                        finally
                        {
                            if (regAPI != null)
                                ((IDisposable)regAPI).Dispose();
                        }
                        if (Elledex.Core.Common.OIConfig.SearchRemote == false && Elledex.Core.Common.OIConfigUser.SearchSettingsIndex == Elledex.Core.Configuration.UserConfig.SearchSettings.GlobalSettings || Elledex.Core.Common.OIConfigUser.SearchSettingsIndex == Elledex.Core.Configuration.UserConfig.SearchSettings.LocalIndex)
                        {
                            Elledex.SearchEngine.WindowsSearch.CheckIFilterMsg();
                            Elledex.Core.Common.MsgIFilterShown = true;
                        }
                        bool remoteSearchSetting = false;
                        var regKey = Forms.My.MyProject.Computer.Registry.CurrentUser.OpenSubKey("Software\\Outlook Elledex", true);
                        try
                        {
                            if (regKey != null)
                            {
                                remoteSearchSetting = Conversions.ToBoolean(regKey.GetValue("SearchRemote", false));
                            }
                            string ActualUncPath = Elledex.SearchEngine.WindowsSearch.ConvertPathToUNCPath(Elledex.Core.Common.OIConfig.Outlook.Vorgang.DocPath);
                            if (Elledex.Core.Common.OIConfig.SearchAutoIndexDocFolders && Elledex.SearchEngine.WindowsSearch.CheckWindowsSearchInstall(false) && Elledex.SearchEngine.WindowsSearch.CheckWindowsSearchAddIn(false) && !(Elledex.Core.Common.OIConfig.SearchRemote && remoteSearchSetting) || Operators.CompareString(Conversions.ToString(ActualUncPath[1]), ":", false) == 0)
                            {
                                try
                                {
                                    if (!string.IsNullOrEmpty(Elledex.Core.Common.OIConfig.Outlook.Vorgang.DocPath) & Elledex.Core.Common.OIConfig.SearchAutoIndexDocFolders)
                                    {
                                        Elledex.SearchEngine.WindowsSearch.AddIndexedPath(Elledex.Core.Common.OIConfig.Outlook.Vorgang.DocPath);
                                    }
                                    else if (!string.IsNullOrEmpty(Elledex.Core.Common.OIConfig.Outlook.Vorgang.DocPath) && Elledex.Core.Common.OIConfig.SearchRemote)
                                    {
                                        Elledex.SearchEngine.WindowsSearch.DelIndexedPath(Elledex.Core.Common.OIConfig.Outlook.Vorgang.DocPath);
                                    }
                                }
                                catch (Exception ex)
                                {
                                    ex.Save();
                                }

                                foreach (var service in Elledex.Core.Common.OIConfig.Outlook.VorgangArray)
                                {
                                    if (!string.IsNullOrEmpty(service.DocPath))
                                    {
                                        try
                                        {
                                            if (Elledex.Core.Common.OIConfig.SearchAutoIndexDocFolders)
                                            {
                                                Elledex.SearchEngine.WindowsSearch.AddIndexedPath(service.DocPath);
                                            }
                                            else
                                            {
                                                Elledex.SearchEngine.WindowsSearch.DelIndexedPath(Elledex.Core.Common.OIConfig.Outlook.Vorgang.DocPath);
                                            }
                                        }
                                        catch (Exception ex)
                                        {
                                            ex.Save();
                                        }
                                    }
                                }
                            }
                        }
                        finally
                        {
                            if (regKey != null)
                                ((IDisposable)regKey).Dispose();
                        }
                    }
                }
                catch (Exception ex)
                {
                    ex.Save();
                }
                try
                {
                    string filter = cboSearchPathFilter.Text;
                    if (!string.IsNullOrEmpty(filter))
                    {
                        search = new Elledex.SearchEngine.WindowsSearch(filter, cboSearchPathFilter.Properties.SeparatorChar);
                    }
                    else
                    {
                        search = new Elledex.SearchEngine.WindowsSearch();
                    }

                    search.StandardProperties.Add(Elledex.SearchEngine.WindowsSearch.StandardProperty.MetroKeywords);
                    search.StandardProperties.Add(Elledex.SearchEngine.WindowsSearch.StandardProperty.PKOKeywords);
                    search.StandardProperties.Add(Elledex.SearchEngine.WindowsSearch.StandardProperty.Comments);
                    search.StandardProperties.Add(Elledex.SearchEngine.WindowsSearch.StandardProperty.PGVOKeywords);
                    search.StandardProperties.Add(Elledex.SearchEngine.WindowsSearch.StandardProperty.PKMKeywords);
                    search.StandardProperties.Add(Elledex.SearchEngine.WindowsSearch.StandardProperty.RichComment);
                    search.StandardProperties.Add(Elledex.SearchEngine.WindowsSearch.StandardProperty.Title);
                    search.StandardProperties.Add(Elledex.SearchEngine.WindowsSearch.StandardProperty.PGJVKeywords);
                    search.StandardProperties.Add(Elledex.SearchEngine.WindowsSearch.StandardProperty.Subject);
                    search.MessageProperties.Add(Elledex.SearchEngine.WindowsSearch.MessageProperty.ConversationID);
                    search.MessageProperties.Add(Elledex.SearchEngine.WindowsSearch.MessageProperty.ConversationTopic);
                    search.MessageProperties.Add(Elledex.SearchEngine.WindowsSearch.MessageProperty.ReceivedTime);
                    search.MessageProperties.Add(Elledex.SearchEngine.WindowsSearch.MessageProperty.SenderName);
                    search.MessageProperties.Add(Elledex.SearchEngine.WindowsSearch.MessageProperty.SenderEmailAddress);
                    search.MessageProperties.Add(Elledex.SearchEngine.WindowsSearch.MessageProperty.SenderEmailType);
                    search.StandardPropertiesRequired.Add(Elledex.SearchEngine.WindowsSearch.StandardProperty.Comments);
                    search.PathCommentKeywordsSearchExclude = !CheckEditSearchAdditionalProterties.Checked;
                    search.OnlyOIDocs = CheckEditSearchOnlyOIDocs.Checked;
                    search.LocalSearchOnly = Elledex.Core.Common.OIConfig.SearchRemote == false;
                    if (Elledex.Core.Common.OIConfigUser.SearchSettingsIndex == Elledex.Core.Configuration.UserConfig.SearchSettings.LocalIndex)
                    {
                        search.LocalSearchOnly = true;
                    }
                    else if (Elledex.Core.Common.OIConfigUser.SearchSettingsIndex == Elledex.Core.Configuration.UserConfig.SearchSettings.RemoteIndex)
                    {
                        search.LocalSearchOnly = false;
                    }
                }
                catch (Exception ex)
                {
                    ex.Save();
                }
                flagSearchComplete = false;
            }
        }

        private void InitAPISearch()
        {
            if (Elledex.Core.APIOI.APITyp == Elledex.Core.APIOI.Typ.Elledex)
            {
                CheckEditSearchAdditionalProterties.Properties.Caption = "Indizes durchsuchen";
                ToolStripMenuItemOpenWithAPI.Text = "Mit Docview öffnen";
                ToolStripMenuItemOpenWithAPI.Visible = true;
            }
            else if (Elledex.Core.APIOI.APITyp == Elledex.Core.APIOI.Typ.PKom)
            {
                GridControlSearch.ContextMenuStrip = null;
                CheckEditSearchAdditionalProterties.Visible = false;
                CheckEditSearchOnlyOIDocs.Visible = true;
            }
            GridControlSearch.MainView = GridViewAPI;
            cboSearchPathFilter.Visible = false;
            LabelControlSearchPathFilter.Visible = false;
            CheckEditSearchFulltext.Visible = !(Elledex.Core.APIOI.APITyp == Elledex.Core.APIOI.Typ.PKom);
        }

        private void btnSearch_Click(object sender, EventArgs e)
        {
            if ((txtSearch.Text.IsEmptyOrWhiteSpace() | Operators.CompareString(txtSearch.Text, txtSearch.Properties.NullText, false) == 0))
            {
                this.ShowMsgBox("Bitte geben Sie einen Suchbegriff ein nach dem gesucht werden soll.");
            }
            else if (CheckEditSearchAdditionalProterties.Checked == false && CheckEditSearchFulltext.Checked == false)
            {
                this.ShowMsgBox("Bitte setzten Sie einen Hacken hinter Volltextsuche oder Erweitere Eigenschaften durchsuchen.");
            }
            else
            {
                flagSearchComplete = false;
                try
                {
                    if (GridControlSearch.MainView == GridViewAPI)
                    {
                        if (Operators.CompareString(btnSearch.Text, txtbtnSearch1, false) == 0)
                        {
                            UpdateSearchStatus(true);
                            Task.Run(delegate { ((ColumnView)GridViewAPI.GridControl.MainView).SearchGridAsync(txtSearch.Text); });
                        }
                        else
                        {
                            this.RunInUIThread(() => { ((ColumnView)GridViewAPI.GridControl.MainView).AbortSearch(); });
                        }
                    }
                    else if (Operators.CompareString(btnSearch.Text, txtbtnSearch1, false) == 0)
                    {
                        InitSearch();
                        search?.Search(txtSearch.Text);
                        UpdateSearchStatus(true);
                    }
                    else
                    {
                        Elledex.SearchEngine.WindowsSearch.AbortCurrentSearch = true;
                        UpdateSearchStatus(false);
                        this.RunInUIThread(() => { GridControlSearch.DataSource = null; });
                    }
                }
                catch (Exception ex)
                {
                    UpdateSearchStatus(false);
                    ex.Show();
                }
            }
        }
    }
}
