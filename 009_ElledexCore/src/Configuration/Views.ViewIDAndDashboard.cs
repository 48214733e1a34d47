namespace Elledex.Core.Configuration
{
    public partial class Views
    {
        public partial class View
        {
            /// <summary>Tells two views of the same name apart (the views' save finds the one it loaded by name and ID).</summary>
            public string ID { get; set; }

            /// <summary>Whether the view is offered as a dashboard's data view.</summary>
            public bool Dashboard { get; set; }
        }
    }
}
