using Elledex.Core.Items;

namespace Elledex.Core
{
    public partial class Documents
    {
        public partial class FileNameOptions
        {
            /// <summary>The contact picked for the company index (011's FileCreationForm).</summary>
            public ContactItem Contact { get; set; }

            /// <summary>Set once the user edits the file name: FileName is kept instead of being built anew.</summary>
            public bool UseExistingFileName { get; set; }
        }
    }
}
