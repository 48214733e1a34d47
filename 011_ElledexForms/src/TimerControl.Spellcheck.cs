/*
 * Sets up spell checking on two editors of the timer control, and disposes the control's shared
 * disposables when the control is disposed. ScheduleSpellcheckInit checks a cancellation token and
 * that both editors still exist, then hands ApplySpellcheckSettings to RunInUIThread.
 */
using System;
using System.Reactive;
using System.Reactive.Disposables;
using System.Reactive.Linq;
using System.Reactive.Subjects;
using System.Windows.Forms;
using DevExpress.Utils.Menu;
using DevExpress.XtraEditors;
using DevExpress.XtraEditors.Controls;
using Elledex.Core;
using static Elledex.Core.Items.MasterData;
using SpellChecker = Elledex.Core.SpellChecker;

namespace Elledex.Forms;

public partial class TimerControl : XtraUserControl
{
  #region Methods / Functions

  private void TimerControl_Disposed(object sender, EventArgs e)
  {
    dispColl.Dispose();
  }

  private void ScheduleSpellcheckInit()
  {
    var ct = spellcheckerCTS!.Token;
    // A cancellation already requested surfaces here as an exception to the caller instead of a
    // silent skip.
    ct.ThrowIfCancellationRequested();

    // A null editor makes the comparison false, so null and disposed editors both skip setup.
    if (TerminTextMemoEdit?.IsDisposed == false && VorgangBetreffTextEdit?.IsDisposed == false)
      this.RunInUIThread(ApplySpellcheckSettings);
  }

  private void ApplySpellcheckSettings()
  {
    try
    {
      // Cancellation is checked again because it may arrive after scheduling; a null token source
      // counts as cancelled.
      if (spellcheckerCTS?.Token.IsCancellationRequested == false &&
          SpellChecker.SpellcheckerGlobal is { } scArgs)
      {
        scArgs.SetShowSpellCheckMenu(VorgangBetreffTextEdit, true);
        scArgs.SetSpellCheckerOptions(VorgangBetreffTextEdit, new DevExpress.XtraSpellChecker.OptionsSpelling());
        scArgs.InitCtrlWithSpellcheckerGlobal(VorgangBetreffTextEdit);
        scArgs.SetShowSpellCheckMenu(TerminTextMemoEdit, true);
        scArgs.SetSpellCheckerOptions(TerminTextMemoEdit, new DevExpress.XtraSpellChecker.OptionsSpelling());
        scArgs.InitCtrlWithSpellcheckerGlobal(TerminTextMemoEdit);
      }
    }
    catch (Exception ex)
    {
      // Exceptions are not rethrown.
      ex.SaveIfDebugmodus("");
    }
  }

  #endregion
}
