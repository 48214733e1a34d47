namespace Elledex.Forms;

/// <summary>The view the grid shows, and whether an appointment changed since the grid was loaded.</summary>
public partial class AppointmentViewsForm
{
    private Elledex.Core.Configuration.Views.View currentView;

    private bool flagTerminHasChanged;
}
