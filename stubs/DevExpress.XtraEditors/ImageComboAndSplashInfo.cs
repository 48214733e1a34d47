// Stand-in for DevExpress XtraEditors (see Repository.cs, XtraEditors.cs): an image combo box's items for an
// enum with descriptions that the caller gives; the kind and visibility of the splash form shown.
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

namespace DevExpress.XtraSplashScreen
{
    /// <summary>What a splash manager shows: a wait form, a splash screen or another form.</summary>
    public enum Mode { SplashScreen, WaitForm, Custom }

    /// <summary>The form a splash manager shows and its kind.</summary>
    public class TypeInfo
    {
        internal TypeInfo(System.Windows.Forms.Form form)
        {
            Type = form.GetType();
            Mode = form is DevExpress.XtraWaitForm.WaitForm ? Mode.WaitForm : Mode.Custom;
        }
        public System.Type Type { get; }
        public string TypeName => Type.FullName;
        public Mode Mode { get; }
    }

    public partial class SplashScreenManager
    {
        /// <summary>Whether its form is shown now.</summary>
        public bool IsSplashFormVisible => form != null && !form.IsDisposed && form.Visible;
    }
}
