// Stand-in for DevExpress XtraNavBar: a group's selected link and links sorted by caption (011's appointment views).
namespace DevExpress.XtraNavBar
{
    public partial class NavBarGroup
    {
        /// <summary>The index of the selected link in ItemLinks (-1: none).</summary>
        public int SelectedLinkIndex { get; set; } = -1;
        public NavBarItemLink SelectedLink => SelectedLinkIndex >= 0 && SelectedLinkIndex < ItemLinks.Count ? ItemLinks[SelectedLinkIndex] : null;
    }

    public partial class NavBarItemLinkCollection
    {
        public void SortByCaption() => Sort((a, b) => string.Compare(a.Caption, b.Caption, System.StringComparison.CurrentCulture));
    }

    public partial class NavBarItemCollection
    {
        /// <summary>The item of this name; null where there is none.</summary>
        public NavBarItem this[string name] => Find(i => i.Name == name);
    }
}
