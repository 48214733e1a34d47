using PGK.Extensions;
using System.Windows.Forms;
using DevExpress.XtraLayout;
using DevExpress.XtraEditors;
using DevExpress.Xpo;
using System.Collections.Generic;
using System.Linq;
using Elledex.Core;
using ValidationRule = DevExpress.XtraEditors.DXErrorProvider.ValidationRuleBase;

namespace Elledex.Forms
{
    public partial class FileCreationForm : DevExpress.XtraEditors.XtraForm
    {
        private bool ValidateChildren()
        {
            isTemplateActivated = true;
            IEnumerable<GridLookUpEdit> gridLookUpEdits = ElledexItemFormLayoutControl.Controls.OfType<GridLookUpEdit>();
            gridLookUpEdits.ForEach(x => x.Properties.View.ViewRepository.TryGetValue("MetExcludeXmlTemplates", out var quickFilterRepositoryItem));
            var valid = base.ValidateChildren();
            isTemplateActivated = false;
            gridLookUpEdits.ForEach(x => x.Properties.View.ViewRepository.TryGetValue("MetExcludeXmlTemplates", out var quickFilterRepositoryItem));
            return valid;
        }

        private void XpInstantFeedbackSourceContact_DismissSession(object sender, DevExpress.Xpo.ResolveSessionEventArgs e)
        {
            if (!ReferenceEquals(e.Session, UnitOfWork1))
            {
                e.Session.Dispose();
            }
        }

        private void XpInstantFeedbackSourceContact_ResolveSession(object sender, DevExpress.Xpo.ResolveSessionEventArgs e)
        {
            e.Session = UnitOfWork1;
        }

        private void GridLookUpEdit_KeyUp(object sender, System.Windows.Forms.KeyEventArgs e)
        {
            if (e.KeyData == Keys.Escape)
            {
                this.DxValidationProvider1.SetValidationRule((Control)sender, (ValidationRule)null);
            }
        }
    }
}
