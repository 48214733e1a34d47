using DevExpress.XtraEditors;
using DevExpress.XtraEditors.Repository;
using System;
namespace Elledex.Forms
{
    public partial class FileCreationForm : XtraForm
    {
        private void OnOkButtonClicked(object a0, EventArgs a1)
        {
            SimpleButtonOK_Click();
        }


        [Serializable()]
        internal sealed class CachedLookUpActions
        {
            public readonly static CachedLookUpActions Instance = new CachedLookUpActions();
            public static Action<GridLookUpEdit> FilterSearchModeAction;
            public static Action<GridLookUpEdit> SuggestSearchModeAction;

            public CachedLookUpActions()
            {
            }

            internal void ApplyFilterSearchMode(GridLookUpEdit x)
            {
                x.Properties.SearchMode = GridLookUpSearchMode.AutoFilter;
            }

            internal void ApplySuggestSearchMode(GridLookUpEdit x)
            {
                x.Properties.SearchMode = GridLookUpSearchMode.AutoSuggest;
            }
        }
    }
}
