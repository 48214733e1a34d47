using Microsoft.VisualBasic;
using System;
using System.Diagnostics.CodeAnalysis;
using System.Windows.Forms;
using DevExpress.XtraEditors;
using Elledex.Core;


namespace Elledex.Forms;

public partial class MasterDataForm : DevExpress.XtraBars.Ribbon.RibbonForm
{
    private void btnAdrField5_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
    {
        try
        {
            ValidateAndCloseEditor();
            MasterDataBindingSource.DataMember = "AdrField5";
            LoadLayout(ButtonSender.AdrField);

            SetFormText(e.Item.Name, e.Item.Caption);
        }
        catch (Exception)
        {
            // reraise
            throw;
        }
    }
    private void btnAdrField6_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
    {
        try
        {
            ValidateAndCloseEditor();
            MasterDataBindingSource.DataMember = "AdrField6";
            LoadLayout(ButtonSender.AdrField);

            SetFormText(e.Item.Name, e.Item.Caption);
        }
        catch (Exception)
        {
            // reraise
            throw;
        }
    }
    private void btnAdrField7_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
    {
        try
        {
            ValidateAndCloseEditor();
            MasterDataBindingSource.DataMember = "AdrField7";
            LoadLayout(ButtonSender.AdrField);

            SetFormText(e.Item.Name, e.Item.Caption);
        }
        catch (Exception)
        {
            // reraise
            throw;
        }
    }
    private void btnAdrField8_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
    {
        try
        {
            ValidateAndCloseEditor();
            MasterDataBindingSource.DataMember = "AdrField8";
            LoadLayout(ButtonSender.AdrField);

            SetFormText(e.Item.Name, e.Item.Caption);
        }
        catch (Exception)
        {
            // reraise
            throw;
        }
    }
}
