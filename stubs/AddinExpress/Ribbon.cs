// Stand-in for Add-in Express's ribbon and command bar components (AddinExpress.MSO.ADXRibbonTab, -Group,
// -Button, -Menu, -ContextMenu, -Separator, ADXCommandBarButton): plain components holding what the
// designer sets; a click raises OnClick / Click, opening a dynamic menu raises OnCreate.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace AddinExpress.MSO
{
    [Flags] public enum ADXRibbons { msrOutlookMailRead = 1, msrOutlookMailCompose = 2, msrOutlookExplorer = 0x200000 }
    public enum ADXRibbonXControlSize { Regular = 0, Large = 1 }
    public enum ADXMsoButtonStyle { adxMsoButtonAutomatic = 0, adxMsoButtonIcon = 1, adxMsoButtonCaption = 2, adxMsoButtonIconAndCaption = 3 }
    [Flags] public enum ADXOlExplorerItemTypes { olMailItem = 1, olAppointmentItem = 2, olContactItem = 4, olTaskItem = 8 }

    public interface IRibbonControl
    {
        string Id { get; }
        object Context { get; }
        object Tag { get; }
    }

    public delegate void ADXRibbonOnAction_EventHandler(object sender, IRibbonControl control, bool pressed);
    public delegate void ADXRibbonCreateMenu_EventHandler(object sender, ADXRibbonCreateMenuEventArgs e);
    public delegate void ADXClick_EventHandler(object sender);

    /// <summary>The controls of a tab, group or menu.</summary>
    public class ADXRibbonControls : IEnumerable
    {
        readonly List<ADXRibbonComponent> items = new List<ADXRibbonComponent>();
        public int Count => items.Count;
        public ADXRibbonComponent this[int index] => items[index];
        public void Add(ADXRibbonComponent control) => items.Add(control);
        public void Remove(ADXRibbonComponent control) => items.Remove(control);
        public void Clear() => items.Clear();
        public bool Contains(ADXRibbonComponent control) => items.Contains(control);
        public void BeginUpdate() { }
        public void EndUpdate() { }
        public IEnumerator GetEnumerator() => items.GetEnumerator();
    }

    public abstract class ADXRibbonComponent : Component, IRibbonControl
    {
        protected ADXRibbonComponent() { }
        protected ADXRibbonComponent(IContainer container) { container.Add(this); }
        public string Id { get; set; }
        public string IdMso { get; set; }
        public string Caption { get; set; }
        public string Description { get; set; }
        public string ScreenTip { get; set; }
        public string SuperTip { get; set; }
        public string KeyTip { get; set; }
        public string ImageMso { get; set; }
        public int Image { get; set; } = -1;
        public ImageList ImageList { get; set; }
        public Color ImageTransparentColor { get; set; }
        public Image Glyph { get; set; }
        public ADXRibbons Ribbons { get; set; }
        public ADXRibbonXControlSize Size { get; set; }
        public string InsertAfterIdMso { get; set; }
        public string InsertBeforeIdMso { get; set; }
        public string InsertBeforeId { get; set; }
        public bool Visible { get; set; } = true;
        public bool Enabled { get; set; } = true;
        public object Tag { get; set; }
        public object Context { get; protected set; }
        public ADXRibbonControls Controls { get; } = new ADXRibbonControls();
    }

    public class ADXRibbonTab : ADXRibbonComponent
    {
        public ADXRibbonTab() { }
        public ADXRibbonTab(IContainer container) : base(container) { }
        /// <summary>The contextual tab set the tab belongs to, e.g. "Outlook.TabComposeTools".</summary>
        public new string Context { get => (string)base.Context; set => base.Context = value; }
    }

    public class ADXRibbonGroup : ADXRibbonComponent
    {
        public ADXRibbonGroup() { }
        public ADXRibbonGroup(IContainer container) : base(container) { }
        public bool Shared { get; set; }
    }

    public class ADXRibbonSeparator : ADXRibbonComponent
    {
        public ADXRibbonSeparator() { }
        public ADXRibbonSeparator(IContainer container) : base(container) { }
    }

    public class ADXRibbonMenuSeparator : ADXRibbonComponent
    {
        public ADXRibbonMenuSeparator() { }
        public ADXRibbonMenuSeparator(IContainer container) : base(container) { }
    }

    public class ADXRibbonButton : ADXRibbonComponent
    {
        public ADXRibbonButton() { }
        public ADXRibbonButton(IContainer container) : base(container) { }
        public event ADXRibbonOnAction_EventHandler OnClick;

        /// <summary>The user clicks the button in the window given as context.</summary>
        public void PerformClick(object context = null)
        {
            Context = context;
            // The pressed argument is always false in this stub, whereas Add-in Express passes the
            // button's new pressed state when the button is a toggle button.
            OnClick?.Invoke(this, this, false);
        }
    }

    public class ADXRibbonCreateMenuEventArgs : EventArgs
    {
        readonly ADXRibbonMenu menu;
        public ADXRibbonCreateMenuEventArgs(ADXRibbonMenu menu) { this.menu = menu; }
        public bool Contains(ADXRibbonComponent control) => menu.Controls.Contains(control);
        public void AddControl(ADXRibbonComponent control) => menu.Controls.Add(control);
    }

    public class ADXRibbonMenu : ADXRibbonComponent
    {
        public ADXRibbonMenu() { }
        public ADXRibbonMenu(IContainer container) : base(container) { }
        public bool Dynamic { get; set; }
        public event ADXRibbonCreateMenu_EventHandler OnCreate;

        /// <summary>The user opens the menu; a dynamic menu is filled by its OnCreate handlers.</summary>
        public void PerformCreate()
        {
            if (Dynamic) OnCreate?.Invoke(this, new ADXRibbonCreateMenuEventArgs(this));
        }
    }

    public class ADXRibbonContextMenu : ADXRibbonComponent
    {
        public ADXRibbonContextMenu() { }
        public ADXRibbonContextMenu(IContainer container) : base(container) { }
        public StringCollection ContextMenuNames { get; } = new StringCollection();
    }

    /// <summary>A button on Outlook's classic command bars.</summary>
    public class ADXCommandBarButton : Component
    {
        public ADXCommandBarButton() { }
        public ADXCommandBarButton(IContainer container) { container.Add(this); }
        public string Caption { get; set; }
        public string ControlTag { get; set; }
        public string DescriptionText { get; set; }
        public string TooltipText { get; set; }
        public bool BeginGroup { get; set; }
        public int FaceID { get; set; }
        public int Image { get; set; } = -1;
        public ImageList ImageList { get; set; }
        public Color ImageTransparentColor { get; set; }
        public ADXMsoButtonStyle Style { get; set; }
        public ADXOlExplorerItemTypes OlExplorerItemTypes { get; set; }
        public int UpdateCounter { get; set; }
        public bool Visible { get; set; } = true;
        public event ADXClick_EventHandler Click;

        public void PerformClick() => Click?.Invoke(this);
    }
}
