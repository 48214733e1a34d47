using PGK.Extensions;
using System;
using System.Reactive;
using System.Reactive.Linq;
using System.Windows.Forms;
using DevExpress.Xpo;
using Microsoft.VisualBasic.CompilerServices;
using Elledex.Core;

namespace Elledex.Forms
{
    public partial class ContactLinkControl : DevExpress.XtraEditors.XtraUserControl
    {
        #region Events

        private void LoadEvents()
        {
            try
            {
                // Wenn das Formular vor dem schließen Informiert wird, löschen wir die CompositeDisposable welches alle IObservable enthält

                {
                    if ((FindForm()).IsNotNull())
                    {
                        dispColl.Add(ParentForm.GetEventAsObservable<FormClosingEventArgs>("FormClosing")
                            .Where((EventPattern<FormClosingEventArgs> e) => e.EventArgs.CloseReason == CloseReason.WindowsShutDown || e.EventArgs.CloseReason == CloseReason.UserClosing)
                            .Subscribe((EventPattern<FormClosingEventArgs> e) =>
                {
                    dispColl.Dispose();
                    dispColl.Clear();
                }));
                    }
                }
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                ex.Save("Fehler beim aufruf Formular LoadEvents()");
                ProjectData.ClearProjectError();
            }
        }
        /// <summary>
    /// Lädt und legt die Spalten fest
    /// </summary>
    private void LoadCollums()
        {
            try
            {
                {
                    // Index
                    if (Common.OIConfig.Documents.Index[0].Name.IsNotEmptyOrWhiteSpace())
                    {
                        this.colIndex1.Caption = Common.OIConfig.Documents.Index[0].Name;
                    }
                    else
                    {
                        this.colIndex1.OptionsColumn.AllowShowHide = false;
                    }

                    if (Common.OIConfig.Documents.Index[1].Name.IsNotEmptyOrWhiteSpace())
                    {
                        this.colIndex2.Caption = Common.OIConfig.Documents.Index[1].Name;
                    }
                    else
                    {
                        this.colIndex2.OptionsColumn.AllowShowHide = false;
                    }

                    if (Common.OIConfig.Documents.Index[2].Name.IsNotEmptyOrWhiteSpace())
                    {
                        this.colIndex3.Caption = Common.OIConfig.Documents.Index[2].Name;
                    }
                    else
                    {
                        this.colIndex3.OptionsColumn.AllowShowHide = false;
                    }

                    if (Common.OIConfig.Documents.Index[3].Name.IsNotEmptyOrWhiteSpace())
                    {
                        this.colIndex4.Caption = Common.OIConfig.Documents.Index[3].Name;
                    }
                    else
                    {
                        this.colIndex4.OptionsColumn.AllowShowHide = false;
                    }

                    if (Common.OIConfig.Documents.Index[4].Name.IsNotEmptyOrWhiteSpace())
                    {
                        this.colIndex5.Caption = Common.OIConfig.Documents.Index[4].Name;
                    }
                    else
                    {
                        this.colIndex5.OptionsColumn.AllowShowHide = false;
                    }

                    if (Common.OIConfig.Documents.Index[5].Name.IsNotEmptyOrWhiteSpace())
                    {
                        this.colIndex6.Caption = Common.OIConfig.Documents.Index[5].Name;
                    }
                    else
                    {
                        this.colIndex6.OptionsColumn.AllowShowHide = false;
                    }

                    // AdrFeld
                    if (Common.OIConfig.AdrFeld.AdrFeldBez[0].Name.IsNotEmptyOrWhiteSpace())
                    {
                        this.colAdrFeld11.Caption = Common.OIConfig.AdrFeld.AdrFeldBez[0].Name;
                    }
                    else
                    {
                        this.colAdrFeld11.OptionsColumn.AllowShowHide = false;
                        this.colAdrFeld11.Visible = false;
                    }

                    if (Common.OIConfig.AdrFeld.AdrFeldBez[1].Name.IsNotEmptyOrWhiteSpace())
                    {
                        this.colAdrFeld21.Caption = Common.OIConfig.AdrFeld.AdrFeldBez[1].Name;
                    }
                    else
                    {
                        this.colAdrFeld21.OptionsColumn.AllowShowHide = false;
                        this.colAdrFeld21.Visible = false;
                    }

                    if (Common.OIConfig.AdrFeld.AdrFeldBez[2].Name.IsNotEmptyOrWhiteSpace())
                    {
                        this.colAdrFeld31.Caption = Common.OIConfig.AdrFeld.AdrFeldBez[2].Name;
                    }
                    else
                    {
                        this.colAdrFeld31.OptionsColumn.AllowShowHide = false;
                        this.colAdrFeld31.Visible = false;
                    }

                    if (Common.OIConfig.AdrFeld.AdrFeldBez[3].Name.IsNotEmptyOrWhiteSpace())
                    {
                        this.colAdrFeld41.Caption = Common.OIConfig.AdrFeld.AdrFeldBez[3].Name;
                    }
                    else
                    {
                        this.colAdrFeld41.OptionsColumn.AllowShowHide = false;
                        this.colAdrFeld41.Visible = false;
                    }

                    if (Common.OIConfig.AdrFeld.AdrFeldBez[4].Name.IsNotEmptyOrWhiteSpace())
                    {
                        this.colAdrFeld51.Caption = Common.OIConfig.AdrFeld.AdrFeldBez[4].Name;
                    }
                    else
                    {
                        this.colAdrFeld51.OptionsColumn.AllowShowHide = false;
                        this.colAdrFeld51.Visible = false;
                    }

                    if (Common.OIConfig.AdrFeld.AdrFeldBez[5].Name.IsNotEmptyOrWhiteSpace())
                    {
                        this.colAdrFeld61.Caption = Common.OIConfig.AdrFeld.AdrFeldBez[5].Name;
                    }
                    else
                    {
                        this.colAdrFeld61.OptionsColumn.AllowShowHide = false;
                        this.colAdrFeld61.Visible = false;
                    }

                    if (Common.OIConfig.AdrFeld.AdrFeldBez[6].Name.IsNotEmptyOrWhiteSpace())
                    {
                        this.colAdrFeld71.Caption = Common.OIConfig.AdrFeld.AdrFeldBez[6].Name;
                    }
                    else
                    {
                        this.colAdrFeld71.OptionsColumn.AllowShowHide = false;
                        this.colAdrFeld71.Visible = false;
                    }

                    if (Common.OIConfig.AdrFeld.AdrFeldBez[7].Name.IsNotEmptyOrWhiteSpace())
                    {
                        this.colAdrFeld81.Caption = Common.OIConfig.AdrFeld.AdrFeldBez[7].Name;
                    }
                    else
                    {
                        this.colAdrFeld81.OptionsColumn.AllowShowHide = false;
                        this.colAdrFeld81.Visible = false;
                    }

                    // AdrUser
                    if (Common.OIConfig.AdrFeld.AdrUser[0].Name.IsNotEmptyOrWhiteSpace())
                    {
                        this.colUser1.Caption = Common.OIConfig.AdrFeld.AdrUser[0].Name;
                    }
                    else
                    {
                        this.colUser1.OptionsColumn.AllowShowHide = false;
                    }

                    if (Common.OIConfig.AdrFeld.AdrUser[1].Name.IsNotEmptyOrWhiteSpace())
                    {
                        this.colUser2.Caption = Common.OIConfig.AdrFeld.AdrUser[1].Name;
                    }
                    else
                    {
                        this.colUser2.OptionsColumn.AllowShowHide = false;
                    }

                    if (Common.OIConfig.AdrFeld.AdrUser[2].Name.IsNotEmptyOrWhiteSpace())
                    {
                        this.colUser3.Caption = Common.OIConfig.AdrFeld.AdrUser[2].Name;
                    }
                    else
                    {
                        this.colUser3.OptionsColumn.AllowShowHide = false;
                    }

                    if (Common.OIConfig.AdrFeld.AdrUser[3].Name.IsNotEmptyOrWhiteSpace())
                    {
                        this.colUser4.Caption = Common.OIConfig.AdrFeld.AdrUser[3].Name;
                    }
                    else
                    {
                        this.colUser4.OptionsColumn.AllowShowHide = false;
                    }
                }
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                ex.Save();
                ProjectData.ClearProjectError();
            }
        }

        private void XpInstantFeedbackSource1_ResolveSession(object sender, ResolveSessionEventArgs e)
        {
            e.Session = UnitOfWork1;
        }
        #endregion
    }
}
