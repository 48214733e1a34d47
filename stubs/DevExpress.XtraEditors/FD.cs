// Stand-in for DevExpress XtraEditors (see Repository.cs): an image combo box's items for an enum with
// descriptions that the caller gives.
using System;

namespace DevExpress.XtraEditors.Controls
{
    public partial class ImageComboBoxItemCollection
    {
        /// <summary>One item for each value of the enum, described by the converter.</summary>
        public void AddEnum<T>(Converter<T, string> displayTextConverter)
        {
            foreach (T v in Enum.GetValues(typeof(T))) items.Add(new ImageComboBoxItem(displayTextConverter(v), v));
        }
    }
}
