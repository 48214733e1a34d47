/*
 * Disables the timer control and cancels any pending spellcheck, runs the global spellchecker on
 * two text editors when F7 is pressed, and relabels the first discount field by its sign.
 * Exceptions are caught and not rethrown.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using DevExpress.XtraEditors;
using Elledex.Core;

namespace Elledex.Forms
{
	public partial class TimerControl : XtraUserControl
	{
		public void Deactivate()
		{
			try
			{
				if (Disposing || IsDisposed)
					return;
				Enabled = false;
				// Cancel and Dispose run only while no cancellation has been requested, so a
				// second Deactivate call skips them.
				if (spellcheckerCTS.IsNotNull() && !spellcheckerCTS.IsCancellationRequested && spellcheckerCTS.Token.IsNotNull())
				{
					if (!spellcheckerCTS.Token.IsCancellationRequested)
					{
						spellcheckerCTS.Cancel();
						spellcheckerCTS.Dispose();
					}
				}
			}
			catch (Exception ex)
			{
				// Exceptions during deactivation are saved only when the config flag is set;
				// otherwise they are swallowed.
				if (Common.OIConfig != null && Common.OIConfig.IsLizenzFSIntern)
				{
					ex.Save("");
				}
			}
		}

		private void TerminTextMemoEdit_KeyDown(object sender, KeyEventArgs e)
		{
			if (e.KeyCode == Keys.F7 && SpellChecker.SpellcheckerGlobal.IsNotNull())
			{
				try
				{
					SpellChecker.SpellcheckerGlobal?.Check(TerminTextMemoEdit);
				}
				catch (Exception ex)
				{
					ex.Save("");
				}
			}
		}

		private void VorgangBetreffTextEdit_KeyDown(object sender, KeyEventArgs e)
		{
			if (e.KeyCode == Keys.F7 && SpellChecker.SpellcheckerGlobal.IsNotNull())
			{
				try
				{
					SpellChecker.SpellcheckerGlobal?.Check(VorgangBetreffTextEdit);
				}
				catch (Exception ex)
				{
					ex.Save("");
				}
			}
		}

		private void SpinEditRabatt1_EditValueChanged(object sender, EventArgs e)
		{
			LayoutControlItemRabatt1.AppearanceItemCaption.BackColor = Color.Transparent;
			int rabatt;
			// A null or non-integer value leaves the caption text and BackColor2 as they were. For
			// example, -5 gives "Zuschlag" in light green, 5 gives "Rabatt" in orange-red, and 0
			// gives "Rabatt" with the default colour.
			if (int.TryParse(SpinEditRabatt1.EditValue?.ToString(), out rabatt))
			{
				if (rabatt < 0)
				{
					LayoutControlItemRabatt1.Text = "Zuschlag";
					LayoutControlItemRabatt1.AppearanceItemCaption.BackColor2 = Color.LightGreen;
				}
				else if (rabatt > 0)
				{
					LayoutControlItemRabatt1.Text = "Rabatt";
					LayoutControlItemRabatt1.AppearanceItemCaption.BackColor2 = Color.OrangeRed;
				}
				else
				{
					LayoutControlItemRabatt1.Text = "Rabatt";
					LayoutControlItemRabatt1.AppearanceItemCaption.BackColor2 = default(Color);
				}
			}
		}
	}
}
