// Stand-in for DevExpress XtraEditors (BaseEdit): validating an editor (Form.ValidateChildren, DoValidate) writes
// its bound value to the data source, as Windows Forms' Binding does on Validating; Mono's Binding does that only
// for DataSourceUpdateMode.OnValidation.
using System.ComponentModel;
using System.Windows.Forms;

namespace DevExpress.XtraEditors
{
    public partial class BaseEdit
    {
        protected override void OnValidating(CancelEventArgs e)
        {
            foreach (Binding binding in DataBindings)
                if (binding.DataSourceUpdateMode != DataSourceUpdateMode.Never)
                    try { binding.WriteValue(); }
                    // A value the source can't take (an empty editor's DBNull for a string) stays out of the source,
                    // as Windows Forms' validating goes on past it; Mono's Binding throws it.
                    catch (System.ArgumentException) { }
            base.OnValidating(e);
        }
    }
}
