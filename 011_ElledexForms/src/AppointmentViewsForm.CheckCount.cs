namespace Elledex.Forms
{
    public partial class AppointmentViewsForm
    {
        /// <summary>How many appointments the opening list counted for its activities (0 when it did not check).</summary>
        public int CheckCount { get; set; }
    }
}
