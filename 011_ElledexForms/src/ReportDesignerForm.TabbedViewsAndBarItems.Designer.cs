using DevExpress.XtraBars.Helpers;
using DevExpress.XtraEditors;
using DevExpress.XtraReports.UserDesigner;
using Elledex.Forms;

namespace Elledex.Forms;

[global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated]
public partial class ReportDesignerForm : DevExpress.XtraBars.Ribbon.RibbonForm
{
    internal virtual DevExpress.XtraReports.UserDesigner.XRDesignRibbonController XrDesignRibbonController1 { get; set; }

    private DevExpress.XtraBars.Docking2010.Views.Tabbed.TabbedView _TabbedView11;

    internal virtual DevExpress.XtraBars.Docking2010.Views.Tabbed.TabbedView TabbedView11
    {
        get
        {
            return this._TabbedView11;
        }

        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
        set
        {
            this._TabbedView11 = value;
        }
    }

    private DevExpress.XtraBars.Docking2010.Views.Tabbed.TabbedView _TabbedView12;

    internal virtual DevExpress.XtraBars.Docking2010.Views.Tabbed.TabbedView TabbedView12
    {
        get
        {
            return this._TabbedView12;
        }

        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
        set
        {
            this._TabbedView12 = value;
        }
    }

    private DevExpress.XtraBars.BarButtonItem _BarButtonItemShowEMails;

    internal virtual DevExpress.XtraBars.BarButtonItem BarButtonItemShowEMails
    {
        get
        {
            return this._BarButtonItemShowEMails;
        }

        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
        set
        {
            this._BarButtonItemShowEMails = value;
        }
    }

    private DevExpress.XtraBars.Docking2010.Views.Tabbed.TabbedView _TabbedView13;

    internal virtual DevExpress.XtraBars.Docking2010.Views.Tabbed.TabbedView TabbedView13
    {
        get
        {
            return this._TabbedView13;
        }

        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
        set
        {
            this._TabbedView13 = value;
        }
    }

    private DevExpress.XtraBars.Docking2010.Views.Tabbed.TabbedView _TabbedView14;

    internal virtual DevExpress.XtraBars.Docking2010.Views.Tabbed.TabbedView TabbedView14
    {
        get
        {
            return this._TabbedView14;
        }

        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
        set
        {
            this._TabbedView14 = value;
        }
    }

    private DevExpress.XtraBars.Docking2010.Views.Tabbed.TabbedView _TabbedView15;

    internal virtual DevExpress.XtraBars.Docking2010.Views.Tabbed.TabbedView TabbedView15
    {
        get
        {
            return this._TabbedView15;
        }

        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
        set
        {
            this._TabbedView15 = value;
        }
    }

    private DevExpress.XtraBars.BarStaticItem _BarStaticItemMassenauswertung3;

    internal virtual DevExpress.XtraBars.BarStaticItem BarStaticItemMassenauswertung3
    {
        get
        {
            return this._BarStaticItemMassenauswertung3;
        }

        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
        set
        {
            this._BarStaticItemMassenauswertung3 = value;
        }
    }

    private DevExpress.XtraBars.BarStaticItem _BarStaticItemMassenauswertung2;

    internal virtual DevExpress.XtraBars.BarStaticItem BarStaticItemMassenauswertung2
    {
        get
        {
            return this._BarStaticItemMassenauswertung2;
        }

        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
        set
        {
            this._BarStaticItemMassenauswertung2 = value;
        }
    }

    private DevExpress.XtraBars.BarStaticItem _BarStaticItemMassenauswertung1;

    internal virtual DevExpress.XtraBars.BarStaticItem BarStaticItemMassenauswertung1
    {
        get
        {
            return this._BarStaticItemMassenauswertung1;
        }

        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
        set
        {
            this._BarStaticItemMassenauswertung1 = value;
        }
    }

    private DevExpress.XtraBars.Ribbon.RibbonPageGroup _RibbonPageGroupMassenauswertungInfo;

    internal virtual DevExpress.XtraBars.Ribbon.RibbonPageGroup RibbonPageGroupMassenauswertungInfo
    {
        get
        {
            return this._RibbonPageGroupMassenauswertungInfo;
        }

        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
        set
        {
            this._RibbonPageGroupMassenauswertungInfo = value;
        }
    }

    private DevExpress.XtraBars.Docking2010.Views.Tabbed.TabbedView _TabbedView16;

    internal virtual DevExpress.XtraBars.Docking2010.Views.Tabbed.TabbedView TabbedView16
    {
        get
        {
            return this._TabbedView16;
        }

        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
        set
        {
            this._TabbedView16 = value;
        }
    }

    private DevExpress.XtraBars.Docking2010.Views.Tabbed.TabbedView _TabbedView17;

    internal virtual DevExpress.XtraBars.Docking2010.Views.Tabbed.TabbedView TabbedView17
    {
        get
        {
            return this._TabbedView17;
        }

        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
        set
        {
            this._TabbedView17 = value;
        }
    }

    private DevExpress.XtraBars.Docking2010.Views.Tabbed.TabbedView _TabbedView18;

    internal virtual DevExpress.XtraBars.Docking2010.Views.Tabbed.TabbedView TabbedView18
    {
        get
        {
            return this._TabbedView18;
        }

        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
        set
        {
            this._TabbedView18 = value;
        }
    }

    private DevExpress.XtraBars.Docking2010.Views.Tabbed.TabbedView _TabbedView19;

    internal virtual DevExpress.XtraBars.Docking2010.Views.Tabbed.TabbedView TabbedView19
    {
        get
        {
            return this._TabbedView19;
        }

        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
        set
        {
            this._TabbedView19 = value;
        }
    }

    private DevExpress.XtraBars.Docking2010.Views.Tabbed.TabbedView _TabbedView20;

    internal virtual DevExpress.XtraBars.Docking2010.Views.Tabbed.TabbedView TabbedView20
    {
        get
        {
            return this._TabbedView20;
        }

        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
        set
        {
            this._TabbedView20 = value;
        }
    }

    private DevExpress.XtraBars.Docking2010.Views.Tabbed.TabbedView _TabbedView21;

    internal virtual DevExpress.XtraBars.Docking2010.Views.Tabbed.TabbedView TabbedView21
    {
        get
        {
            return this._TabbedView21;
        }

        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
        set
        {
            this._TabbedView21 = value;
        }
    }

    private DevExpress.XtraBars.Docking2010.Views.Tabbed.TabbedView _TabbedView22;

    internal virtual DevExpress.XtraBars.Docking2010.Views.Tabbed.TabbedView TabbedView22
    {
        get
        {
            return this._TabbedView22;
        }

        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
        set
        {
            this._TabbedView22 = value;
        }
    }
}
