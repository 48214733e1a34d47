// Stands in for DevExpress XtraRichEdit (members the 011 preview control calls).
namespace DevExpress.XtraRichEdit
{
    public partial class SimpleView
    {
        /// <summary>Whether long lines wrap at the view's edge (a kept setting).</summary>
        public bool WordWrap { get; set; }
    }
}
