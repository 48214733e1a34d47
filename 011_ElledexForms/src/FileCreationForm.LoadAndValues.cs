/*
 * Loads the file-creation options into the form's editors when the form loads and writes them back
 * when it closes with valid input. InitValues binds the master data, copies Index1 to Index6, the
 * subject and the file name into editors, then sets validation rules that check an index only when
 * its layout item is shown. The file name's extension is kept in a field on load and appended
 * again on write, so the user edits only the base name.
 */
using Elledex.Core;
using PGK.Extensions;
using System;
using System.Windows.Forms;
using DevExpress.XtraEditors;
using DevExpress.XtraEditors.DXErrorProvider;
using DevExpress.XtraSplashScreen;
using static Elledex.Core.Documents;
using Elledex.Forms.ValidationRules;
using Microsoft.VisualBasic.CompilerServices;

namespace Elledex.Forms;

public partial class FileCreationForm : XtraForm
{
    /// <summary>
    /// Values are written whenever every editor passes validation, even on Cancel; invalid input
    /// keeps the form open unless the dialog result is Cancel, which closes it without writing.
    /// </summary>
    private void FileCreationForm_FormClosing(object sender, FormClosingEventArgs e)
    {
        if (ValidateChildren())
        {
            WriteValues();
        }
        else if (DialogResult != DialogResult.Cancel)
        {
            e.Cancel = true;
        }
    }

    private void FileCreationForm_Load(object sender, EventArgs e)
    {
        // Any exception is recorded and cleared at once, so the form still opens, but the steps
        // after the throwing one are skipped.
        try
        {
            LoadFormSize();
            InitValues();
            StartPosition = FormStartPosition.CenterParent;
        }
        catch (Exception ex)
        {
            ProjectData.SetProjectError(ex);
            ProjectData.ClearProjectError();
        }
    }

    private void FileCreationForm_Shown(object sender, EventArgs e)
    {
        try
        {
            flagShown = true;
        }
        catch (Exception ex)
        {
            ProjectData.SetProjectError(ex);
            ProjectData.ClearProjectError();
        }
        finally
        {
            // Runs even if setting the flag throws, keeping the form on top and sending the splash
            // wait form ChangeTopLevel with false.
            TopMost = true;
            SplashScreenManager.Default?.SendCommand(ProgressWaitForm.WaitFormCommand.ChangeTopLevel, false);
        }
    }

    private void SetFileName()
    {
        string fileName;
        // The name editor is filled only when the name is shown: under IgnoreConfig unless
        // HideFileNameAndSubject is set, otherwise unless ShowDocSubjectOnly is set.
        if (IgnoreConfig && !HideFileNameAndSubject || !IgnoreConfig && !ShowDocSubjectOnly)
        {
            if (FileNameOptions.UseExistingFileName)
            {
                fileName = FileNameOptions.FileName;
            }
            else
            {
                fileName = FileNameOptions.CreateFileName();
            }
            // For example, report.pdf leaves .pdf in extension and report in the editor.
            extension = System.IO.Path.GetExtension(fileName);
            TextEditFileName.Text = System.IO.Path.GetFileNameWithoutExtension(fileName);
            FileNameOptions.FileName = fileName;
        }
    }

    private void SetValidationRules()
    {
        DxValidationProvider1.SetValidationRule(TextEditFileName, ValidationRulesController.GetValidationRuleNotEmpty());
        DxValidationProvider1.SetValidationRule(TextEditSubject, ValidationRulesController.GetValidationRuleNotEmpty());
        AddValidationRuleNotEmpty(Index1GridLookUpEdit);
        AddValidationRuleNotEmpty(Index2GridLookUpEdit);
        AddValidationRuleNotEmpty(Index3GridLookUpEdit);
        AddValidationRuleNotEmpty(Index4GridLookUpEdit);
        AddValidationRuleNotEmpty(Index5GridLookUpEdit);
        AddValidationRuleNotEmpty(Index6GridLookUpEdit);
    }

    /// <summary>Shows the master data's index values and the options' index values, subject and file name.</summary>
    private void InitValues()
    {
        MasterDataBindingSource.DataSource = Elledex.Core.Common.MDB;
        if (FileNameOptions == null)
            FileNameOptions = new FileNameOptions();
        // Properties Index1 to Index6 are looked up by name through reflection, so each must exist
        // on FileNameOptions.
        for (int i = 1; i <= 6; i++)
            IndexEdit(i).EditValue = Conversions.ToString(FileNameOptions.GetType().GetProperty("Index" + i).GetValue(FileNameOptions));
        TextEditSubject.Text = FileNameOptions.DocumentSubject;
        SetFileName();
        SetValidationRules();
    }

    /// <summary>Writes the index values, subject and file name entered back into the options.</summary>
    private void WriteValues()
    {
        if (FileNameOptions == null)
            return;
        for (int i = 1; i <= 6; i++)
            FileNameOptions.GetType().GetProperty("Index" + i).SetValue(FileNameOptions, IndexEdit(i).Text ?? "");
        FileNameOptions.DocumentSubject = TextEditSubject.Text;
        // A blank name leaves FileName as SetFileName stored it.
        if (TextEditFileName.Text.IsNotEmptyOrWhiteSpace())
            FileNameOptions.FileName = TextEditFileName.Text + extension;
    }

    /// <summary>The editor of an index: the company picker for the company index, else its lookup.</summary>
    private BaseEdit IndexEdit(int index) =>
        index == Elledex.Core.Common.OIConfig.Documents.IndexIsFirma
            ? IndexIsFirmaPopupContainerEdit
            : (BaseEdit)ElledexItemFormLayoutControl.Controls.Find("Index" + index + "GridLookUpEdit", true)[0];

    /// <summary>A shown index must be filled; a hidden one is not checked.</summary>
    private void AddValidationRuleNotEmpty(GridLookUpEdit edit)
    {
        // Takes the single digit after Index in the control name, for example 3 from
        // Index3GridLookUpEdit.
        var index = Conversions.ToInteger(edit.Name.Substring(5, 1));
        var item = ElledexItemFormLayoutControl.GetItemByControl(index == Elledex.Core.Common.OIConfig.Documents.IndexIsFirma ? IndexIsFirmaPopupContainerEdit : edit);
        // An item that is missing or set to Never counts as hidden and gets no rule; for the
        // company index the popup editor replaces the lookup both for visibility and for the rule.
        var shown = item != null && item.Visibility != DevExpress.XtraLayout.Utils.LayoutVisibility.Never;
        DxValidationProvider1.SetValidationRule(index == Elledex.Core.Common.OIConfig.Documents.IndexIsFirma ? IndexIsFirmaPopupContainerEdit : edit,
            shown ? ValidationRulesController.GetValidationRuleNotEmpty() : ValidationRulesController.GetValidationRuleNone());
    }
}
