using Elledex.Core;
using PGK.Extensions;
using System;
using DevExpress.XtraBars;
using DevExpress.XtraBars.Ribbon;

namespace Elledex.Forms;

public partial class ContactForm : RibbonForm, IValidateChildrenWorkaround
{
    private void ElledexItemFormLayoutControl_HideCustomization(object sender, EventArgs e)
    {
        try
        {
            BarButtonItemdesignForm.Down = false;
        }
        catch (Exception ex)
        {
            throw;
        }
    }

    private void ElledexItemFormLayoutControl_ShowCustomization(object sender, EventArgs e)
    {
        try
        {
            BarButtonItemdesignForm.Down = true;
        }
        catch (Exception ex)
        {
            throw;
        }
    }

    private void BarButtonItemSaveAs_ItemClick(object sender, ItemClickEventArgs e)
    {
        try
        {
            Utils.SaveFormDesign(ElledexItemFormLayoutControl, Utils.FormDesignType.Contact, false);
        }
        catch (Exception ex)
        {
            throw;
        }
    }

    private void BarButtonItemLoadFormular_ItemClick(object sender, ItemClickEventArgs e)
    {
        try
        {
            Utils.LoadFormDesign(ElledexItemFormLayoutControl, Utils.FormDesignType.Contact);
        }
        catch (Exception ex)
        {
            throw;
        }
    }

    private void BarButtonItemCustomizeClose_ItemClick(object sender, ItemClickEventArgs e)
    {
        try
        {
            Close();
        }
        catch (Exception ex)
        {
            throw;
        }
    }
}
