// Stand-in for DevExpress.XtraNavBar (DevExpress's navigation bar), members the views screens call beside
// the others: an item by its name, the links of a group sorted by caption, and a group's selected link.
using System;

namespace DevExpress.XtraNavBar
{
    public partial class NavBarItemCollection
    {
        /// <summary>The item of that name, or null.</summary>
        public NavBarItem this[string name] => Find(i => i.Name == name);
    }

    public partial class NavBarItemLinkCollection
    {
        public void SortByCaption() => Sort((a, b) => string.Compare(a.Caption, b.Caption, StringComparison.CurrentCulture));
    }

    public partial class NavBarGroup
    {
        int selectedLinkIndex = -1;
        /// <summary>The index of the group's selected link; setting it selects that link in the bar.</summary>
        public int SelectedLinkIndex
        {
            get => Owner?.SelectedLink != null && Owner.SelectedLink.Group == this ? ItemLinks.IndexOf(Owner.SelectedLink) : selectedLinkIndex;
            set { selectedLinkIndex = value; if (Owner != null && value >= 0 && value < ItemLinks.Count) Owner.SelectedLink = ItemLinks[value]; }
        }
    }
}
