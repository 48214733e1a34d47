// Stand-in for DevExpress.XtraLayout (DevExpress's layout control): members 011's ContactForm uses.
namespace DevExpress.XtraLayout
{
    public partial class LayoutControlItem
    {
        /// <summary>The item's indent from its group's edge, in pixels; kept only.</summary>
        public int Indentation { get; set; }
    }

    public partial class LayoutControlGroup
    {
        /// <summary>Adds the item to the group (as AddItem does).</summary>
        public BaseLayoutItem Add(BaseLayoutItem item) => AddItem(item);
    }
}
