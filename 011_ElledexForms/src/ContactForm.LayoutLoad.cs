/*
 * Handles keyboard and ribbon events for the contact form, and adjusts saved layouts whose version
 * sorts before "2" around loading. Escape closes the form, F7 spell-checks the body editor, and a
 * ribbon button turns on automatic tab order.
 */
using PGK.Extensions;
using Microsoft.VisualBasic.CompilerServices;
using System;
using DevExpress.Utils;
using DevExpress.XtraBars.Ribbon;
using DevExpress.XtraBars;
using System.Windows.Forms;
using Elledex.Core;
namespace Elledex.Forms
{
	public partial class ContactForm : RibbonForm, IValidateChildrenWorkaround
	{
		private void RichEditControlBody_KeyDown(object sender, KeyEventArgs e)
		{
			if (e.KeyCode == Keys.Escape)
			{
				Close();
			}
			else if (e.KeyCode == Keys.F7)
			{
				try
				{
					// The null-conditional call skips the check when no global spell checker is
					// set.
					Elledex.Core.SpellChecker.SpellcheckerGlobal?.Check(RichEditControlBody);
				}
				catch (Exception ex)
				{
					// Errors go to SaveIfDebugmodus and are not rethrown, so a failed check stays
					// inside this handler.
					ex.SaveIfDebugmodus("");
				}
			}
		}

		private void BarButtonItemEnableAutoTabOrder_ItemClick(object sender, ItemClickEventArgs e)
		{
			ElledexItemFormLayoutControl.OptionsFocus.EnableAutoTabOrder = true;
		}

		private void ElledexItemFormLayoutControl_BeforeLoadLayout(object sender, LayoutAllowEventArgs e)
		{
			// Both tests are binary string comparisons; a stored version such as "1" differs from
			// the current one and sorts before "2", so the address group is cleared before
			// loading.
			if (Operators.CompareString(e.PreviousVersion, ElledexItemFormLayoutControl.LayoutVersion, false) != 0 && Operators.CompareString(e.PreviousVersion, "2", false) < 0)
			{
				LayoutControlGroupAddress.Clear();
			}
		}

		private void ElledexItemFormLayoutControl_LayoutUpgrade(object sender, LayoutUpgradeEventArgs e)
		{
			// The same old-version test rebuilds the address group once the upgrade runs.
			if (Operators.CompareString(e.PreviousVersion, ElledexItemFormLayoutControl.LayoutVersion, false) != 0 && Operators.CompareString(e.PreviousVersion, "2", false) < 0)
			{
				UpdateLayoutControlGroupAddress();
			}
		}
	}
}
