// Stand-in for DevExpress's DefaultLookAndFeel component (DevExpress.LookAndFeel), as 017's frmChangeRootPath
// places it on its form: a component in the form's container that hands on the default look and feel.
using System.ComponentModel;

namespace DevExpress.LookAndFeel
{
    public class DefaultLookAndFeel : Component
    {
        public DefaultLookAndFeel() { }
        public DefaultLookAndFeel(IContainer container) { container?.Add(this); }
        public UserLookAndFeel LookAndFeel => UserLookAndFeel.Default;
    }
}

namespace DevExpress.Utils
{
    public partial class ImageOptions
    {
        public int ImageToTextDistance { get; set; }
    }
}
