using System.Collections.Generic;
using System.Data;
using System.Linq;
using Elledex.Core;
using static Elledex.Core.APIOI;
using PGK.Extensions;
using DevExpress.XtraBars;
using DevExpress.XtraBars.Ribbon;
using DevExpress.XtraBars.Ribbon.ViewInfo;
using DevExpress.XtraBars.ToastNotifications;
using DevExpress.XtraEditors;
using DevExpress.XtraEditors.Controls;
using DevExpress.XtraEditors.Repository;
using DevExpress.XtraGrid;
using DevExpress.XtraGrid.Views.Grid;
using System.Diagnostics.CodeAnalysis;
using PostSharp.Patterns.Diagnostics;

namespace Elledex.Forms
{
    public partial class SharepointPermissonForm : RibbonForm
    {
        private void GridViewMain_FocusedColumnChanged(object sender, DevExpress.XtraGrid.Views.Base.FocusedColumnChangedEventArgs e)
        {
            GridViewMain.ValidateEditor();
            ValidateAndCloseEditor();
        }

        public List<PermissionSharepoint> GetChangesPermissions()
        {
            var response = (List<PermissionSharepoint>)BindingSourcePerMissonsSharepoint?.DataSource;
            return response.Where(x1 => x1.Changed && x1.CanRead && x1.EMail.IsNotEmptyOrWhiteSpace()).ToList();
        }

        private void RepositoryItemSearchLookUpEditContact_Closed(object sender, ClosedEventArgs e)
        {
            ValidateAndCloseEditor();
        }
    }
}
