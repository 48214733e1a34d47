// Stand-in for DevExpress.XtraEditors (DevExpress's editors): members that 011's ContactChangerForm sets.
namespace DevExpress.XtraEditors
{
    public partial class SimpleButton
    {
        /// <summary>The layout control whose look the button takes; kept only.</summary>
        public object StyleController { get; set; }
    }
}
