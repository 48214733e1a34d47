using System.ComponentModel;
using DevExpress.XtraBars;

namespace Elledex.Forms
{
    /// <summary>The drop-down of Outlook folders behind a "new item" button; NewItemController fills it.</summary>
    public partial class PopupMenuOutlookFolderConfig : PopupMenu
    {
        public PopupMenuOutlookFolderConfig()
        {
        }

        public PopupMenuOutlookFolderConfig(IContainer container) : base(container)
        {
        }

        /// <summary>The image the folder entries show, by DevExpress image name.</summary>
        public string ImageUri { get; set; }

        public DevExpress.Utils.Svg.SvgImage SvgImage { get; set; }
    }
}
