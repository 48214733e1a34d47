// Stand-in for DevExpress XtraScheduler: a resource's visibility, which 011's resource planning sets per user.
namespace DevExpress.XtraScheduler
{
    public partial class Resource
    {
        public bool Visible { get; set; } = true;
    }
}

namespace DevExpress.XtraScheduler.UI
{
    /// <summary>DurationChanged follows the edit value (011's TimerControl reads Duration in it).</summary>
    public partial class DurationEdit
    {
        public event System.EventHandler DurationChanged;

        protected override void OnEditValueChanged()
        {
            base.OnEditValueChanged();
            DurationChanged?.Invoke(this, System.EventArgs.Empty);
        }
    }
}
