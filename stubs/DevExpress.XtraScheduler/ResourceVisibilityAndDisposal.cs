// Stand-in for DevExpress XtraScheduler: a resource's visibility, which 011's resource planning sets per user.
namespace DevExpress.XtraScheduler
{
    public partial class Resource
    {
        bool visible = true;
        internal ResourceStorage Owner { get; set; }
        public bool Visible { get => visible; set { if (visible == value) return; visible = value; Owner?.OnChanged(); } }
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

namespace DevExpress.XtraScheduler
{
    // Appointments, resources and labels are disposable objects (011's resource planning gathers them to dispose
    // together); disposing one only marks it, the storage that holds it keeps its own list.
    public partial class Appointment : System.IDisposable
    {
        public bool IsDisposed { get; private set; }
        public void Dispose() => IsDisposed = true;
    }

    public partial class Resource : System.IDisposable
    {
        public bool IsDisposed { get; private set; }
        public void Dispose() => IsDisposed = true;
    }

    public partial class AppointmentLabel : System.IDisposable
    {
        public bool IsDisposed { get; private set; }
        public void Dispose() => IsDisposed = true;
    }
}
