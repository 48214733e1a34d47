using System;
using System.Collections.Generic;
using System.Diagnostics.CodeAnalysis;
using System.Linq;
using PGK.Extensions;
using Elledex.Core;
using DevExpress.XtraEditors;


namespace Elledex.Forms
{
    public partial class ContactForm : DevExpress.XtraBars.Ribbon.RibbonForm, IValidateChildrenWorkaround
    {
        private void RibbonControl_CommandLayoutChanged(object sender, DevExpress.XtraBars.Ribbon.CommandLayoutChangedEventArgs e)
        {
            // - jetzt SaveRibbonStyle durchführen
            ControlExtensions.SaveRibbonStyle(Ribbon);
        }

        private void LadeAdrFields()
        {
            try
            {
                var adrFeld = Elledex.Core.Common.OIConfig.AdrFeld;
                if (!adrFeld.SalutionCheck)
                {
                    var TitleComboBoxEdit = this.TitleComboBoxEdit;
                    TitleComboBoxEdit.Properties.AcceptEditorTextAsNewValue = DevExpress.Utils.DefaultBoolean.True;
                    // TitleComboBoxEdit.CloseUp
                    TitleComboBoxEdit.GetEventAsObservable<DevExpress.XtraEditors.Controls.CloseUpEventArgs>("CloseUp").Subscribe(_ =>
                        {
                            ContactItem.Title = TitleComboBoxEdit.EditValue?.ToString();
                        })
                        .AddToCompositeDisposable(dispColl);
                }

                if (!adrFeld.JobTitleCheck)
                {
                    var JobTitleComboBoxEdit = this.JobTitleComboBoxEdit;
                    JobTitleComboBoxEdit.Properties.AcceptEditorTextAsNewValue = DevExpress.Utils.DefaultBoolean.True;
                    // JobTitleComboBoxEdit.CloseUp
                    JobTitleComboBoxEdit.GetEventAsObservable<DevExpress.XtraEditors.Controls.CloseUpEventArgs>("CloseUp").Subscribe(_ =>
                        {
                            ContactItem.JobTitle = JobTitleComboBoxEdit.EditValue?.ToString();
                        })
                        .AddToCompositeDisposable(dispColl);
                }

                if (!adrFeld.ProfessionCheck)
                {
                    var ProfessionComboBoxEdit = this.ProfessionComboBoxEdit;
                    ProfessionComboBoxEdit.Properties.AcceptEditorTextAsNewValue = DevExpress.Utils.DefaultBoolean.True;
                    // ProfessionComboBoxEdit.CloseUp
                    ProfessionComboBoxEdit.GetEventAsObservable<DevExpress.XtraEditors.Controls.CloseUpEventArgs>("CloseUp").Subscribe(_ =>
                        {
                            ContactItem.Profession = ProfessionComboBoxEdit.EditValue?.ToString();
                        })
                        .AddToCompositeDisposable(dispColl);
                }

                if (!adrFeld.TitlePredicateCheck)
                {
                    var TitlePredicateGridLookUpEdit = this.TitlePredicateGridLookUpEdit;
                    TitlePredicateGridLookUpEdit.Properties.AcceptEditorTextAsNewValue = DevExpress.Utils.DefaultBoolean.True;
                    // TitlePredicateGridLookUpEdit.CloseUp
                    TitlePredicateGridLookUpEdit.GetEventAsObservable<DevExpress.XtraEditors.Controls.CloseUpEventArgs>("CloseUp").Subscribe(_ =>
                        {
                            ContactItem.TitlePredicate = TitlePredicateGridLookUpEdit.EditValue?.ToString();
                        })
                        .AddToCompositeDisposable(dispColl);
                }

                if (!adrFeld.TitleAcademicCheck)
                {
                    var TitleAcademicGridLookUpEdit = this.TitleAcademicGridLookUpEdit;
                    TitleAcademicGridLookUpEdit.Properties.AcceptEditorTextAsNewValue = DevExpress.Utils.DefaultBoolean.True;
                    // TitleAcademicGridLookUpEdit.CloseUp
                    TitleAcademicGridLookUpEdit.GetEventAsObservable<DevExpress.XtraEditors.Controls.CloseUpEventArgs>("CloseUp").Subscribe(_ =>
                        {
                            ContactItem.TitleAcademic = TitleAcademicGridLookUpEdit.EditValue?.ToString();
                        })
                        .AddToCompositeDisposable(dispColl);
                }

                if (!adrFeld.SuffixCheck)
                {
                    var SuffixComboBoxEdit = this.SuffixComboBoxEdit;
                    SuffixComboBoxEdit.Properties.AcceptEditorTextAsNewValue = DevExpress.Utils.DefaultBoolean.True;
                    // SuffixComboBoxEdit.CloseUp
                    SuffixComboBoxEdit.GetEventAsObservable<DevExpress.XtraEditors.Controls.CloseUpEventArgs>("CloseUp").Subscribe(_ =>
                        {
                            ContactItem.Suffix = SuffixComboBoxEdit.EditValue?.ToString();
                        })
                        .AddToCompositeDisposable(dispColl);
                }

                var adrLayoutControlItems = new List<DevExpress.XtraLayout.LayoutControlItem>();
                adrLayoutControlItems.Add(LayoutControlItemAdrField1);
                adrLayoutControlItems.Add(LayoutControlItemAdrField2);
                adrLayoutControlItems.Add(LayoutControlItemAdrField3);
                adrLayoutControlItems.Add(LayoutControlItemAdrField4);
                adrLayoutControlItems.Add(LayoutControlItemAdrField5);
                adrLayoutControlItems.Add(LayoutControlItemAdrField6);
                adrLayoutControlItems.Add(LayoutControlItemAdrField7);
                adrLayoutControlItems.Add(LayoutControlItemAdrField8);

                // Set all Ctrls Visibilities
                adrLayoutControlItems.ForEach(x => _ = x.Control.Parent.Controls.ExtractAll());

                foreach (var adrFeldBez in Elledex.Core.Common.OIConfig.AdrFeld.AdrFeldBez)
                {
                    var item = adrLayoutControlItems[adrFeldBez.Index - 1];
                    if (string.IsNullOrEmpty(adrFeldBez.Name))
                    {
                        item.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never;
                    }
                    else
                    {
                        item.Text = $"{adrFeldBez.Name}:";
                    }

                    if (adrFeldBez.Check == false)
                    {
                        (item.Control as GridLookUpEdit)?.IfNotNull(x => LookUpUtilities.PreprareLookupEdit(x));
                    }
                }

                adrLayoutControlItems.Clear();
                adrLayoutControlItems.Add(LayoutControlItemAdrUser1);
                adrLayoutControlItems.Add(LayoutControlItemAdrUser2);
                adrLayoutControlItems.Add(LayoutControlItemAdrUser3);
                adrLayoutControlItems.Add(LayoutControlItemAdrUser4);
                foreach (var adrUser in Elledex.Core.Common.OIConfig.AdrFeld.AdrUser)
                {
                    try
                    {
                        var item = adrLayoutControlItems[adrUser.Index - 1];
                        if (item.Text.Contains("AdrUser") &
                                StringExtensions.IsNotEmpty(adrUser.Name))
                        {
                            item.Text = $"{adrUser.Name}:";
                        }
                    }
                    catch (Exception ex)
                    {
                    }
                }
            }
            catch (Exception ex)
            {
                ex.Save();
            }
        }

        private void LadeIndex()
        {
            var layoutControlItemIndices = new List<DevExpress.XtraLayout.LayoutControlItem>();
            layoutControlItemIndices.Add(LayoutControlItemIndex1);
            layoutControlItemIndices.Add(LayoutControlItemIndex2);
            layoutControlItemIndices.Add(LayoutControlItemIndex3);
            layoutControlItemIndices.Add(LayoutControlItemIndex4);
            layoutControlItemIndices.Add(LayoutControlItemIndex5);
            layoutControlItemIndices.Add(LayoutControlItemIndex6);

            // Set all Ctrls Visibilities
            layoutControlItemIndices.ForEach(x => _ = x.Control.Parent.Controls.ExtractAll());

            foreach (var index in Elledex.Core.Common.OIConfig.Documents.Index)
            {
                var item = layoutControlItemIndices[index.Index - 1];
                if (string.IsNullOrEmpty(index.Name))
                {
                    item.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never;
                }
                else
                {
                    item.Text = $"{index.Name}:";

                    Utils.CheckIndexIsFirma(index, item);
                }
            }
        }
    }
}
