// Stand-in for DevExpress.XtraLayout (DevExpress's layout control): members 011's ContactForm uses.
namespace DevExpress.XtraLayout
{
    public abstract partial class BaseLayoutItem
    {
        /// <summary>The item's cell where its group lays out as a table.</summary>
        public OptionsTableLayoutItem OptionsTableLayoutItem { get; } = new OptionsTableLayoutItem();
    }

    public class OptionsTableLayoutItem
    {
        public int ColumnIndex { get; set; }
        public int RowIndex { get; set; }
    }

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
