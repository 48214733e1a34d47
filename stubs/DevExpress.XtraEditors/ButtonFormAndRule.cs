// Stand-in for DevExpress.XtraEditors (DevExpress's editors): members that 011's contact screens use.
namespace DevExpress.XtraEditors
{
    public partial class SimpleButton
    {
        /// <summary>The layout control whose look the button takes; kept only.</summary>
        public object StyleController { get; set; }
    }

    public partial class XtraForm
    {
        /// <summary>The form's icon (an image or SVG image); the window shows the image where there is one.</summary>
        public DevExpress.Utils.ImageOptions IconOptions { get; } = new DevExpress.Utils.ImageOptions();
    }
}

namespace DevExpress.XtraEditors.DXErrorProvider
{
    public partial class ValidationRule
    {
        public ValidationRule() { }
        /// <summary>A rule known by a name.</summary>
        public ValidationRule(string name) { Name = name; }
        public string Name { get; set; } = "";
    }
}
