// Stand-in for DevExpress.XtraNavBar (DevExpress's navigation bar): its groups are captions, each with its
// item links below as Windows Forms link labels; a click selects the link and raises LinkClicked.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using DevExpress.Utils;

namespace DevExpress.XtraNavBar
{
    public enum LinkSelectionModeType { None, OneInGroup, OneInControl }
    public enum NavBarGroupStyle { Default, LargeIconsText, SmallIconsText, LargeIconsList, SmallIconsList, ControlContainer }
    public enum NavBarViewKind { Default, ExplorerBar, NavigationPane, SideBar }

    public class NavBarControl : FlowLayoutPanel, ISupportInitialize
    {
        bool built;
        public NavBarControl()
        {
            FlowDirection = FlowDirection.TopDown;
            WrapContents = false;
            AutoScroll = true;
            // A group added belongs to the bar at once: its new items are the bar's items (found by name).
            Groups.Changed += (s, e) => { foreach (var g in Groups) g.Owner = this; Rebuild(); };
        }
        public NavBarGroupCollection Groups { get; } = new NavBarGroupCollection();
        public NavBarItemCollection Items { get; } = new NavBarItemCollection();
        public NavBarItemLink SelectedLink { get; set; }
        public NavBarGroup ActiveGroup { get; set; }
        public LinkSelectionModeType LinkSelectionMode { get; set; }
        /// <summary>
        /// In this stub PaintStyleKind, OptionsNavPane and both image lists are only stored and
        /// never read; the real bar draws in the chosen view with the items' icons, while here
        /// every style gives the same column of captions and links.
        /// </summary>
        public NavBarViewKind PaintStyleKind { get; set; }
        public NavBarOptionsNavPane OptionsNavPane { get; } = new NavBarOptionsNavPane();
        public object SmallImages { get; set; }
        public object LargeImages { get; set; }
        public bool AllowSelectedLink { get; set; } = true;
        public string ContentButtonHint { get; set; }
        public void BeginUpdate() => SuspendLayout();
        public void EndUpdate() { ResumeLayout(); Rebuild(); }
        public void BeginInit() { }
        public void EndInit() => Rebuild();
        protected override void OnHandleCreated(EventArgs e) { base.OnHandleCreated(e); built = true; Rebuild(); }

        /// <summary>Shows each visible group's caption and links (or its control container).</summary>
        internal void Rebuild()
        {
            if (!built) return;
            SuspendLayout();
            Controls.Clear();
            foreach (var g in Groups.Where(g => g.Visible))
            {
                g.Owner = this;
                Controls.Add(new Label { Text = g.Caption, Font = new Font(Font, FontStyle.Bold), AutoSize = true, Margin = new Padding(3, 8, 3, 3) });
                if (g.GroupStyle == NavBarGroupStyle.ControlContainer && g.ControlContainer != null)
                {
                    g.ControlContainer.Width = Math.Max(100, ClientSize.Width - 8);
                    Controls.Add(g.ControlContainer);
                    continue;
                }
                // Expanded is never read, so a collapsed group still shows its links here, unlike
                // the real bar, which hides them.
                foreach (var link in g.ItemLinks.Where(l => l.Item.Visible))
                {
                    // Item.Enabled is not read, so a disabled item still gets a live link that can
                    // be clicked, unlike the real bar.
                    var label = new LinkLabel { Text = link.Item.Caption, AutoSize = true, Tag = link, Margin = new Padding(12, 2, 3, 2) };
                    label.LinkClicked += (s, e) => ClickLink(link);
                    Controls.Add(label);
                }
            }
            ResumeLayout();
        }

        internal void ClickLink(NavBarItemLink link)
        {
            if (LinkSelectionMode != LinkSelectionModeType.None) SelectedLink = link;
            var e = new NavBarLinkEventArgs(link);
            link.Item.RaiseLinkClicked(e);
            LinkClicked?.Invoke(this, e);
            SelectedLinkChanged?.Invoke(this, EventArgs.Empty);
        }

        public event NavBarLinkEventHandler LinkClicked;
        public event EventHandler SelectedLinkChanged;
    }

    public class NavBarOptionsNavPane { public bool ShowOverflowButton { get; set; } = true; public bool ShowOverflowPanel { get; set; } = true; public bool ShowExpandButton { get; set; } = true; public int ExpandedWidth { get; set; } }

    public class NavBarGroupCollection : List<NavBarGroup>
    {
        internal event EventHandler Changed;
        public new NavBarGroup Add(NavBarGroup group) { base.Add(group); Changed?.Invoke(this, EventArgs.Empty); return group; }
        public NavBarGroup Add() => Add(new NavBarGroup());
        public void AddRange(NavBarGroup[] groups) { base.AddRange(groups); Changed?.Invoke(this, EventArgs.Empty); }
        public new void Remove(NavBarGroup group) { base.Remove(group); Changed?.Invoke(this, EventArgs.Empty); }
        public new void Clear() { base.Clear(); Changed?.Invoke(this, EventArgs.Empty); }
    }

    public partial class NavBarItemCollection : List<NavBarItem>
    {
        /// <summary>
        /// Adding an item here does not rebuild the bar, while a group change does, so a new item
        /// appears only after the next group change, EndUpdate, EndInit or handle creation.
        /// </summary>
        public new NavBarItem Add(NavBarItem item) { base.Add(item); return item; }
        public NavBarItem Add() => Add(new NavBarItem());
        public void AddRange(NavBarItem[] items) => base.AddRange(items);
    }

    public partial class NavBarGroup : Component
    {
        public NavBarGroup() { ItemLinks = new NavBarItemLinkCollection { Owner = this }; }
        public NavBarGroup(string caption) : this() { Caption = caption; }
        internal NavBarControl Owner;
        public string Name { get; set; } = "";
        public string Caption { get; set; } = "";
        public bool Visible { get; set; } = true;
        public bool Expanded { get; set; } = true;
        public object Tag { get; set; }
        public NavBarGroupStyle GroupStyle { get; set; }
        public int GroupClientHeight { get; set; }
        public SuperToolTip SuperTip { get; set; }
        public NavBarGroupControlContainer ControlContainer { get; set; }
        public ImageOptions ImageOptions { get; } = new ImageOptions();
        public NavBarItemLinkCollection ItemLinks { get; }
        public NavBarItemLink AddItem() { var i = new NavBarItem(); Owner?.Items.Add(i); return ItemLinks.Add(i); }
        public NavBarControl NavBar => Owner;
    }

    public class NavBarGroupControlContainer : Panel
    {
        public NavBarControl OwnerBar { get; set; }
    }

    /// <summary>An item of the bar; its links stand in groups.</summary>
    public class NavBarItem : Component
    {
        public NavBarItem() { }
        public NavBarItem(string caption) { Caption = caption; }
        public string Name { get; set; } = "";
        public string Caption { get; set; } = "";
        public string Hint { get; set; }
        public bool Visible { get; set; } = true;
        public bool Enabled { get; set; } = true;
        public object Tag { get; set; }
        public ImageOptions ImageOptions { get; } = new ImageOptions();
        public SuperToolTip SuperTip { get; set; }
        public List<NavBarItemLink> Links { get; } = new List<NavBarItemLink>();
        internal void RaiseLinkClicked(NavBarLinkEventArgs e) => LinkClicked?.Invoke(this, e);
        public event NavBarLinkEventHandler LinkClicked;
    }

    public class NavBarItemLink
    {
        public NavBarItemLink(NavBarItem item) { Item = item; item.Links.Add(this); }
        public NavBarItem Item { get; }
        public NavBarGroup Group { get; internal set; }
        public string Caption => Item.Caption;
        public string ItemName => Item.Name;
        public bool Visible => Item.Visible;
        /// <summary>Clicks the link as the user would.</summary>
        public void PerformClick() => (Group?.NavBar)?.ClickLink(this);
    }

    public partial class NavBarItemLinkCollection : List<NavBarItemLink>
    {
        internal NavBarGroup Owner;
        public NavBarItemLink Add(NavBarItem item) { var l = new NavBarItemLink(item) { Group = Owner }; Add(l); return l; }
        public void AddRange(NavBarItemLink[] links) => base.AddRange(links);
    }

    public class NavBarLinkEventArgs : EventArgs
    {
        public NavBarLinkEventArgs(NavBarItemLink link) { Link = link; }
        public NavBarItemLink Link { get; }
    }
    public delegate void NavBarLinkEventHandler(object sender, NavBarLinkEventArgs e);
}
