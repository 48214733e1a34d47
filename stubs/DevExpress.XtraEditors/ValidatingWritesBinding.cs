// Stand-in for DevExpress XtraEditors (BaseEdit): validating an editor (Form.ValidateChildren, DoValidate) writes
// its bound value to the data source, as Windows Forms' Binding does on Validating; Mono's Binding does that only
// for DataSourceUpdateMode.OnValidation, so the editors bound OnPropertyChanged that hold a value are written here.
// An empty value (DBNull) goes to a reference-type property as null, as there.
using System;
using System.ComponentModel;
using System.Windows.Forms;

namespace DevExpress.XtraEditors
{
    public partial class BaseEdit
    {
        protected override void OnValidating(CancelEventArgs e)
        {
            foreach (Binding binding in DataBindings)
                if (binding.DataSourceUpdateMode == DataSourceUpdateMode.OnPropertyChanged && EditValue != null)
                {
                    binding.Parse -= EmptyAsNull;
                    binding.Parse += EmptyAsNull;
                    binding.WriteValue();
                }
            base.OnValidating(e);
        }

        static void EmptyAsNull(object sender, ConvertEventArgs e)
        {
            if (e.Value is DBNull && !e.DesiredType.IsValueType) e.Value = null;
        }
    }
}
