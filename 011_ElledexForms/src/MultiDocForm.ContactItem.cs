namespace Elledex.Forms
{
    public partial class MultiDocForm
    {
        /// <summary>The contact whose documents the form shows (the views hand it the focused row's contact).</summary>
        public Core.Items.ContactItem ContactItem { get => _ContactItem; set => _ContactItem = value; }
    }
}
