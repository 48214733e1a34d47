// Stand-in for DevExpress's skin gallery items (008's MainForm, Appearance group): plain bar items; there is
// one look here, so they list no skins.
namespace DevExpress.XtraBars
{
    public class SkinDropDownButtonItem : BarButtonItem { }
    public class SkinPaletteRibbonGalleryBarItem : BarButtonItem { }
}

namespace DevExpress.XtraBars
{
    using System;
    using System.ComponentModel;
    using System.Linq;
    using System.Windows.Forms;

    /// <summary>Items bind to data as controls do (008's MainForm binds check and edit items to the user config).</summary>
    public partial class BarItem : IBindableComponent
    {
        ControlBindingsCollection dataBindings;
        BindingContext bindingContext = new BindingContext();
        public ControlBindingsCollection DataBindings
        {
            get { if (dataBindings == null) { dataBindings = new ControlBindingsCollection(this); OnDataBindingsCreated(); } return dataBindings; }
        }
        public BindingContext BindingContext { get => bindingContext; set => bindingContext = value; }
        internal virtual void OnDataBindingsCreated() { }
    }

    public partial class BarCheckItem
    {
        /// <summary>
        /// Raised with CheckedChanged, so a binding to BindableChecked writes back; then the binding source tells
        /// its listeners that the item changed, as DevExpress's items do (Mono's BindingSource doesn't by itself).
        /// A binding that puts its source's value into the item (the source set) writes nothing back.
        /// </summary>
        public event EventHandler BindableCheckedChanged;
        internal override void OnDataBindingsCreated() => CheckedChanged += (s, e) =>
        {
            if (DataBindings.Cast<Binding>().All(b => b.DataSource is BindingSource source && source.Current != null &&
                Equals(TypeDescriptor.GetProperties(source.Current).Find(b.BindingMemberInfo.BindingField, true)?.GetValue(source.Current), Checked)))
                return;
            BindableCheckedChanged?.Invoke(this, EventArgs.Empty);
            foreach (Binding binding in DataBindings)
                (binding.DataSource as BindingSource)?.ResetCurrentItem();
        };
    }
}
