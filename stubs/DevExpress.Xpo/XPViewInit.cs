// Stand-in for DevExpress XPO: the view's designer initialisation (011's resource planning places one on its form).
using System.ComponentModel;

namespace DevExpress.Xpo
{
    public partial class XPView : ISupportInitialize
    {
        public void BeginInit() { }
        public void EndInit() { }
    }
}
